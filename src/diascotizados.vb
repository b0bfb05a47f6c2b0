' Lets a user pick a delegation and a client, optionally narrowed to one of the client's
' sub-centres and split by job category. For each worker it counts the distinct days covered by
' that client's contracts in each year of a fixed range and shows one row per worker in a grid,
' which can be exported to a new Excel sheet. A client is chosen either by typing a code and
' pressing Enter, or by typing more than two characters of a name, which fills ListBox3z, and then
' clicking an entry. Only the click path loads the sub-centre combo, whose selected value is kept
' in DptoSel for the search. Each querying handler maps the delegation combo to a centre code
' again, except ListBox3_Click, which reuses the code last stored in valorCentroVPPz.
Imports System.Data.SqlClient


Public Class diascotizados
    Dim USUARIOTXTd
    Dim USUARIOTXT2d
    Dim dtLimpia As New DataTable
    ''' <summary>
    ''' Both connections are shared by the lookup handlers, which never open them explicitly;
    ''' SqlDataAdapter.Fill opens a closed connection for the duration of the call and closes it
    ''' again.
    ''' </summary>
    Dim ConexionPrivavia As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
    Dim ConexionSYDANIA As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
    ''' <summary>
    ''' Centre code, held as a string and concatenated into the queries. The search button, the
    ''' Enter handler and the name-search handler write it from the delegation combo, while
    ''' ListBox3_Click only reads it, so that handler uses whichever delegation was mapped last.
    ''' </summary>
    Dim valorCentroVPPz = ""
    ''' <summary>
    ''' Client code from the last Enter lookup or list click; in the click handler it holds
    ''' ListBox3z.SelectedValue, which is CLCODIGO.
    ''' </summary>
    Dim cliz = ""
    Dim SubCliz = ""
    ''' <summary>
    ''' Sub-centre value copied from ComboBoxDPTODZ.SelectedValue, so it is untyped and may be
    ''' Nothing; it is emptied whenever a new client code is resolved with Enter.
    ''' </summary>
    Dim DptoSel = ""
    ''' <summary>
    ''' The entries must match the Case strings in the three handlers that map the delegation to a
    ''' centre code. Text that matches none of them, including an empty combo, falls back to code
    ''' "1".
    ''' </summary>
    Private Sub diascotizados_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ComboBoxdelcz.Items.Clear()
        ComboBoxdelcz.Items.Add("Madrid")
        ComboBoxdelcz.Items.Add("Malaga")
        ComboBoxdelcz.Items.Add("Sevilla")
        ComboBoxdelcz.Items.Add("Guadalajara")
        ComboBoxdelcz.Items.Add("Barcelona")
        ComboBoxdelcz.Items.Add("Servicios internos")

    End Sub

    ''' <summary>
    ''' Runs the day count for the client code in TextBox11PPz, restricted to the mapped centre and,
    ''' when the sub-centre combo has text, to DptoSel, and binds the pivoted result to
    ''' DataGridViewdiastra. On a query error the grid stays empty.
    ''' </summary>
    Private Sub Buttonbusdias_Click(sender As Object, e As EventArgs) Handles Buttonbusdias.Click

        ' Only the code box is checked, because the query filters on @cliente; a name alone is not
        ' enough.
        If TextBox11PPz.Text = "" Then

            MsgBox("Falta poner el cliente")

            Exit Sub

        End If

        ProgressBarcx1.Value = 0

        DataGridViewdiastra.DataSource = Nothing

        ListBox3z.Visible = False

        ' Example: "Guadalajara" gives "19", while an empty or unlisted text gives "1", so a
        ' search without a delegation runs against that centre.
        Select Case ComboBoxdelcz.Text
            Case "Madrid"
                valorCentroVPPz = "1"
            Case "Malaga"
                valorCentroVPPz = "2"
            Case "Sevilla"
                valorCentroVPPz = "3"
            Case "Guadalajara"
                valorCentroVPPz = "19"
            Case "Barcelona"
                valorCentroVPPz = "8"
            Case "Servicios internos"
                valorCentroVPPz = "99"
            Case Else
                valorCentroVPPz = "1"
        End Select
        If Checkvercatego.Checked = True Then


        End If
        Me.Cursor = Cursors.WaitCursor

        ' From here on ConexionSYDANIA means this local connection, not the field. It is opened here
        ' and closed after the grid is filled.
        Dim ConexionSYDANIA As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
        ConexionSYDANIA.Open()

        dtLimpia = DataGridViewdiastra.DataSource
        If dtLimpia IsNot Nothing Then
            dtLimpia.Rows.Clear()
        End If

        Dim campodepartamento As String = ""
        Dim innerdepartamento As String = ""
        Dim grupodepartamento As String = ""
        Dim aliasdepartamento As String = ""
        Dim campocategoria As String = ""
        Dim innercategoria As String = ""
        Dim grupocategoria As String = ""
        Dim aliascategoria As String = ""
        Dim filtrodepartamento As String = ""

        ' Each optional fragment carries its own commas, so the select lists and both GROUP BY
        ' clauses stay valid whether it is empty or filled. campodepartamento, grupodepartamento and
        ' aliasdepartamento must be set together, or the grouping no longer matches the selected columns.
        If ComboBoxDPTODZ.Text <> "" Then
            ' The filter compares against DptoSel, not the combo text, so the text only decides
            ' whether the filter and the Departamento column are added. Because cclnombre joins
            ' the grouping, a worker with contracts in two sub-centres gets two rows, and the
            ' INNER JOIN drops contracts without a matching cencli row.
            filtrodepartamento = " and c.ctcencli = @dpto"
            campodepartamento = ",ccl.cclnombre"
            innerdepartamento = " INNER JOIN no3001.dbo.cencli ccl
        ON cl.clempresa = ccl.cclempresa 
        AND cl.clcentro = ccl.cclcentro 
        AND cl.clcodigo = ccl.cclcodigo
		and c.ctcencli = ccl.cclcentrocliente"
            grupodepartamento = "cclnombre,"
            aliasdepartamento = "cclnombre as Departamento,"
        End If
        If Checkvercatego.Checked = True Then

            ' Adding the category splits a worker into one row per category found in their
            ' contracts, since canombre joins both groupings; the INNER JOIN drops contracts whose
            ' category code has no match in catego.
            campocategoria = ",cat.canombre"
            innercategoria = " INNER JOIN no3001.dbo.catego cat
        ON c.ctcatepuesto = cat.cacodigo"
            grupocategoria = "canombre,"
            aliascategoria = "canombre as Categoría,"


        End If
        DataGridViewdiastra.DataSource = Nothing

        ' The statement is fixed text plus the optional fragments above. The client code and
        ' sub-centre are passed as parameters, while the centre code is concatenated. RangoAños
        ' lists eight calendar years; DiasUnicos turns each contract into one row per day inside
        ' both the contract and a year; DiasTrabajados counts those days per worker and year; the
        ' final SELECT pivots each year into three columns.
        Dim sql003 As Object

        ' Each day is the clipped start (the later of the contract start and the year start) plus
        ' n, where n numbers rows of sys.all_objects from 0; the WHERE drops days past the year
        ' end. The count is DISTINCT, so overlapping contracts are not counted twice: a 30-day
        ' contract and a 20-day contract sharing 10 days give 40. A contract with neither
        ' ctfechafinreal nor ctfechafinprev fails the year join and contributes nothing. In the
        ' pivot, MAX picks the single row per year, and years without days stay NULL.
        sql003 = "WITH RangoAños AS (
    -- Genera un rango de años con fechas de inicio y fin de cada año
    SELECT 2023 AS Año, CAST('2023-01-01' AS DATE) AS FechaInicioAnual, CAST('2023-12-31' AS DATE) AS FechaFinAnual
    UNION ALL SELECT 2024, CAST('2024-01-01' AS DATE), CAST('2024-12-31' AS DATE)
    UNION ALL SELECT 2025, CAST('2025-01-01' AS DATE), CAST('2025-12-31' AS DATE)
    UNION ALL SELECT 2026, CAST('2026-01-01' AS DATE), CAST('2026-12-31' AS DATE)
    UNION ALL SELECT 2027, CAST('2027-01-01' AS DATE), CAST('2027-12-31' AS DATE)
    UNION ALL SELECT 2028, CAST('2028-01-01' AS DATE), CAST('2028-12-31' AS DATE)
    UNION ALL SELECT 2029, CAST('2029-01-01' AS DATE), CAST('2029-12-31' AS DATE)
    UNION ALL SELECT 2030, CAST('2030-01-01' AS DATE), CAST('2030-12-31' AS DATE)
),
DiasUnicos AS (
    -- Expande cada contrato en días individuales y cuenta solo los días trabajados únicos dentro del año para el cliente 267
    SELECT 
        t.trtrabajador AS TrabajadorID,
        t.trnombrecompleto AS Nombre,
        y.Año,
        d.FechaTrabajo,
        cl.clnombre
        " & campodepartamento & "
		" & campocategoria & "
    FROM contra c
    INNER JOIN no3001.dbo.trabajador t 
        ON c.cttrabajador = t.trtrabajador 
        AND c.ctempresa = t.trempresa
         INNER JOIN no3001.dbo.clientes cl
        ON c.ctempresa = cl.clempresa 
        AND c.ctcentro = cl.clcentro 
        AND c.ctcliente = cl.clcodigo
        " & innerdepartamento & "
		" & innercategoria & "
        
    INNER JOIN RangoAños y 
        ON c.ctfechaini <= y.FechaFinAnual
        AND ISNULL(c.ctfechafinreal, c.ctfechafinprev) >= y.FechaInicioAnual
    CROSS APPLY (
        -- Genera cada día individualmente entre la fecha de inicio y la fecha de fin del contrato
        SELECT DATEADD(DAY, n, CASE WHEN c.ctfechaini > y.FechaInicioAnual THEN c.ctfechaini ELSE y.FechaInicioAnual END) AS FechaTrabajo
        FROM (SELECT TOP (DATEDIFF(DAY, CASE WHEN c.ctfechaini > y.FechaInicioAnual THEN c.ctfechaini ELSE y.FechaInicioAnual END, ISNULL(c.ctfechafinreal, c.ctfechafinprev)) + 1) 
                     ROW_NUMBER() OVER (ORDER BY (SELECT NULL)) - 1 AS n
              FROM sys.all_objects) AS x
        WHERE DATEADD(DAY, n, CASE WHEN c.ctfechaini > y.FechaInicioAnual THEN c.ctfechaini ELSE y.FechaInicioAnual END) BETWEEN y.FechaInicioAnual AND y.FechaFinAnual
    ) AS d
    WHERE c.ctempresa = 1 " & filtrodepartamento & "
     and c.ctcentro = '" & valorCentroVPPz & "' and c.ctcliente = @cliente  -- Filtro para el cliente específico
),
DiasTrabajados AS (
    -- Agrupa los días únicos por trabajador y año
    SELECT 
        TrabajadorID,
        Nombre,
        Año,
        clnombre,
        " & grupodepartamento & "
		" & grupocategoria & "
        MIN(FechaTrabajo) AS Primer_Contrato,  -- Fecha de inicio del primer día trabajado en el año
        MAX(FechaTrabajo) AS Ultimo_Contrato,     -- Fecha de fin del último día trabajado en el año
        COUNT(DISTINCT FechaTrabajo) AS Dias_Trabajados -- Cuenta días únicos trabajados
    FROM DiasUnicos
    GROUP BY TrabajadorID, Nombre, Año," & grupodepartamento & " " & grupocategoria & " clnombre
)

-- Pivote para mostrar los resultados por año
SELECT 
    TrabajadorID,
    Nombre,
    clnombre as Cliente,
    " & aliasdepartamento & "
	" & aliascategoria & "
    MAX(CASE WHEN Año = 2023 THEN Dias_Trabajados ELSE NULL END) AS Dias_Trabajados_2023,
    MAX(CASE WHEN Año = 2023 THEN Primer_Contrato ELSE NULL END) AS Primer_Contrato_2023,
    MAX(CASE WHEN Año = 2023 THEN Ultimo_Contrato ELSE NULL END) AS Ultimo_Contrato_2023,
    MAX(CASE WHEN Año = 2024 THEN Dias_Trabajados ELSE NULL END) AS Dias_Trabajados_2024,
    MAX(CASE WHEN Año = 2024 THEN Primer_Contrato ELSE NULL END) AS Primer_Contrato_2024,
    MAX(CASE WHEN Año = 2024 THEN Ultimo_Contrato ELSE NULL END) AS Ultimo_Contrato_2024,
    MAX(CASE WHEN Año = 2025 THEN Dias_Trabajados ELSE NULL END) AS Dias_Trabajados_2025,
    MAX(CASE WHEN Año = 2025 THEN Primer_Contrato ELSE NULL END) AS Primer_Contrato_2025,
    MAX(CASE WHEN Año = 2025 THEN Ultimo_Contrato ELSE NULL END) AS Ultimo_Contrato_2025,
    MAX(CASE WHEN Año = 2026 THEN Dias_Trabajados ELSE NULL END) AS Dias_Trabajados_2026,
    MAX(CASE WHEN Año = 2026 THEN Primer_Contrato ELSE NULL END) AS Primer_Contrato_2026,
    MAX(CASE WHEN Año = 2026 THEN Ultimo_Contrato ELSE NULL END) AS Ultimo_Contrato_2026,
    MAX(CASE WHEN Año = 2027 THEN Dias_Trabajados ELSE NULL END) AS Dias_Trabajados_2027,
    MAX(CASE WHEN Año = 2027 THEN Primer_Contrato ELSE NULL END) AS Primer_Contrato_2027,
    MAX(CASE WHEN Año = 2027 THEN Ultimo_Contrato ELSE NULL END) AS Ultimo_Contrato_2027,
    MAX(CASE WHEN Año = 2028 THEN Dias_Trabajados ELSE NULL END) AS Dias_Trabajados_2028,
    MAX(CASE WHEN Año = 2028 THEN Primer_Contrato ELSE NULL END) AS Primer_Contrato_2028,
    MAX(CASE WHEN Año = 2028 THEN Ultimo_Contrato ELSE NULL END) AS Ultimo_Contrato_2028,
    MAX(CASE WHEN Año = 2029 THEN Dias_Trabajados ELSE NULL END) AS Dias_Trabajados_2029,
    MAX(CASE WHEN Año = 2029 THEN Primer_Contrato ELSE NULL END) AS Primer_Contrato_2029,
    MAX(CASE WHEN Año = 2029 THEN Ultimo_Contrato ELSE NULL END) AS Ultimo_Contrato_2029,
    MAX(CASE WHEN Año = 2030 THEN Dias_Trabajados ELSE NULL END) AS Dias_Trabajados_2030,
    MAX(CASE WHEN Año = 2030 THEN Primer_Contrato ELSE NULL END) AS Primer_Contrato_2030,
    MAX(CASE WHEN Año = 2030 THEN Ultimo_Contrato ELSE NULL END) AS Ultimo_Contrato_2030
FROM DiasTrabajados
GROUP BY TrabajadorID, Nombre, " & grupodepartamento & " " & grupocategoria & " clnombre
ORDER BY Nombre"
        Dim SqlCommand01 As New SqlCommand(sql003, ConexionSYDANIA)
        ' Trim removes spaces around the typed code; the Enter lookup passes the text untrimmed.
        SqlCommand01.Parameters.AddWithValue("@cliente", TextBox11PPz.Text.Trim())
        ' @dpto is supplied on every run but is only referenced when the sub-centre filter was
        ' added. Convert.ToString turns a Nothing DptoSel into an empty string.
        SqlCommand01.Parameters.AddWithValue("@dpto", Convert.ToString(DptoSel))
        Dim DaContratos01 As New SqlDataAdapter(SqlCommand01)
        Dim DtContrato01 As New DataTable
        ' On failure the local connection is closed and the cursor restored before leaving, so the
        ' grid keeps the Nothing source set above.
        Try
            DaContratos01.Fill(DtContrato01)
        Catch ex As Exception
            MsgBox("Error al buscar los dias de los trabajadores", MsgBoxStyle.Critical)
            ConexionSYDANIA.Close()
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try


        ' The column aliases of the final SELECT become the grid headers, which the export copies
        ' to the sheet.
        DataGridViewdiastra.DataSource = DtContrato01

        ConexionSYDANIA.Close()
        Me.Cursor = Cursors.Default

    End Sub


    ''' <summary>
    ''' This builds a new workbook from whatever the grid shows, with the logo inserted from a file
    ''' written into the temporary folder on each export.
    ''' </summary>
    Private Sub PictureBox2expy_Click(sender As Object, e As EventArgs) Handles PictureBox2expy.Click

        Me.Cursor = Cursors.WaitCursor

        ' A new Excel instance is started on each click. The workbook is shown at the end without
        ' being saved, and the references are dropped by setting them to Nothing.
        Dim oExcel As New Microsoft.Office.Interop.Excel.Application
        Dim oBook As Microsoft.Office.Interop.Excel.Workbook
        Dim oSheet As Microsoft.Office.Interop.Excel.Worksheet
        oBook = oExcel.Workbooks.Add
        oSheet = oBook.Worksheets.Add

        Dim NumeroColumnas As Integer
        Dim NumeroFilas As Integer
        Dim J As Integer
        Dim K As Integer


        NumeroColumnas = Me.DataGridViewdiastra.ColumnCount
        NumeroFilas = Me.DataGridViewdiastra.RowCount
        J = 1

        ' Headers go to row 7 and data starts at row 8, leaving the rows above for the title and
        ' logo. J advances only for visible columns, so hidden grid columns leave no gap: with A
        ' visible, B hidden and C visible, C lands in sheet column 2.
        For diasncon As Integer = 1 To NumeroColumnas

            If DataGridViewdiastra.Columns(diasncon - 1).Visible = True Then
                oSheet.Cells.Item(7, J) = Me.DataGridViewdiastra.Columns(diasncon - 1).HeaderText.ToString()
                oSheet.Cells.Item(7, J).Interior.Color = System.Drawing.ColorTranslator.ToOle(Color.LightSeaGreen)
                oSheet.Cells.Item(7, J).Font.Bold = True
                J += 1
            End If

        Next


        J = 1
        ' Grid row FI goes to sheet row FI + 8. J is reset for each row so cells follow the same
        ' visible-column mapping as the headers.
        For FI As Integer = 0 To NumeroFilas - 1

            For FC As Integer = 0 To NumeroColumnas - 1

                If DataGridViewdiastra.Columns.Item(FC).Visible = True Then
                    oSheet.Cells.Item(FI + 8, J) = Me.DataGridViewdiastra.Rows(FI).Cells(FC).Value
                    J += 1


                End If
            Next
            J = 1

        Next
        oSheet.Rows(7).Font.Bold = 1
        oSheet.Rows(7).HorizontalAlignment = 3

        ' AutoFit runs before the title is written to D3, so the large title does not widen column
        ' D.
        oSheet.Columns.AutoFit()
        Dim vv As Object = oSheet.Cells(1, 1)
        Dim ancho As Double = vv.Offset(0, 1).Left - vv.Left
        Dim col As Single = vv.Left + (ancho / 2) - 120
        If col < 1 Then col = 1
        Dim alto As Double = vv.Offset(1, 0).Top - vv.Top
        Dim row As Single = vv.Top + (alto / 2) - 77.5
        If row < 1 Then row = 1

        With oSheet.Cells(3, 4)
            .Font.Bold = True
            .Font.Size = 24
            .WrapText = False
        End With

        oSheet.Cells(3, 4).value = "Días cotizados"



        ' Ruta donde se guardará temporalmente la imagen
        Dim tempPath As String = IO.Path.Combine(IO.Path.GetTempPath(), "logopegatina2.PNG")

        ' Guardamos el logo en la ruta temporal
        My.Resources.logopegatina2.Save(tempPath)

        ' Insertamos la imagen desde la ruta temporal
        oSheet.Shapes.AddPicture(tempPath, Microsoft.Office.Core.MsoTriState.msoCTrue,
                       Microsoft.Office.Core.MsoTriState.msoCTrue,
                       5, 5, 100, 50)

        ' Making Excel visible hands the workbook over to the user; nothing is closed or saved
        ' here.
        oExcel.Application.Visible = True
        oExcel = Nothing
        oBook = Nothing
        oSheet = Nothing
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' CheckBoxp1 and CheckBoxp2 form a pair in which exactly one is checked. Changing one sets the
    ''' other to the opposite state, whose own handler then sets this one to the value it already
    ''' has. The cycle stops because CheckedChanged only fires on an actual change.
    ''' </summary>
    Private Sub CheckBoxp1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxp1.CheckedChanged
        If CheckBoxp1.Checked = True Then
            CheckBoxp2.Checked = False
        Else
            CheckBoxp2.Checked = True
        End If
    End Sub

    Private Sub CheckBoxp2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxp2.CheckedChanged
        If CheckBoxp2.Checked = True Then
            CheckBoxp1.Checked = False
        Else
            CheckBoxp1.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Enter in the code box resolves the code to a name among unblocked clients of company 1 in
    ''' the mapped centre. Enter on an empty box moves focus to the name box for a name search
    ''' instead.
    ''' </summary>
    Private Sub TextBox11PP_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11PPz.KeyPress
        If e.KeyChar = Chr(13) Then
            Me.Cursor = Cursors.WaitCursor
            If TextBox11PPz.Text = "" Then
                e.Handled = True
                Me.ActiveControl = TextBox8PPz
            Else

                ' Same mapping as in the search button, recomputed so the lookup follows the
                ' current delegation.
                Select Case ComboBoxdelcz.Text
                    Case "Madrid"
                        valorCentroVPPz = "1"
                    Case "Malaga"
                        valorCentroVPPz = "2"
                    Case "Sevilla"
                        valorCentroVPPz = "3"
                    Case "Guadalajara"
                        valorCentroVPPz = "19"
                    Case "Barcelona"
                        valorCentroVPPz = "8"
                    Case "Servicios internos"
                        valorCentroVPPz = "99"
                    Case Else
                        valorCentroVPPz = "1"
                End Select
                Try


                    ' Blocked clients are excluded by CLBLOQUEADO = 'N', so a blocked code returns
                    ' no rows, just like an unknown one.
                    Dim sq005 = "SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = 1 AND CLCENTRO = '" & valorCentroVPPz & "' 
                                    AND CLCODIGO = @codigo "

                    Dim SqlCommand05 As New SqlCommand(sq005, ConexionSYDANIA)
                    SqlCommand05.Parameters.AddWithValue("@codigo", TextBox11PPz.Text)
                    Dim DtContrato01 As New DataTable
                    Dim DaContratos01 As New SqlDataAdapter(SqlCommand05)
                    Try
                        ' Fill opens and closes ConexionSYDANIA itself when it is closed, so the field
                        ' is not opened here.
                        DaContratos01.Fill(DtContrato01)
                    Catch ex As Exception
                        MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try
                    ' With no matching row, Rows(0) throws and the outer Catch reports the client
                    ' as blocked or missing. Writing TextBox8PPz.Text raises
                    ' TextBox8PPz_TextChanged, which for names longer than two characters runs the
                    ' name search and shows ListBox3z.
                    TextBox8PPz.Text = Convert.ToString(DtContrato01.Rows(0).Item("CLNOMBRE"))
                    cliz = Convert.ToString(DtContrato01.Rows(0).Item("CLCODIGO"))
                    ' The sub-centre list belongs to the previous client, so it is unbound and
                    ' DptoSel cleared. This path does not reload sub-centres; only ListBox3_Click
                    ' does.
                    ComboBoxDPTODZ.DataSource = Nothing
                    ComboBoxDPTODZ.Items.Clear()
                    ComboBoxDPTODZ.Text = ""
                    DptoSel = ""


                Catch ex As Exception
                    MsgBox("Cliente bloqueado o no existe", MsgBoxStyle.Information)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try

                Me.Cursor = Cursors.Default
                e.Handled = True
                ' Focus moves to ListBox3z, which the TextChanged search may just have filled and
                ' shown.
                Me.ActiveControl = ListBox3z
            End If
        End If

        ' Reached on every key press, so the cursor is reset even when the key was not Enter.
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Clicking a suggestion takes its CLCODIGO as the client, fills both boxes and then loads that
    ''' client's sub-centres into ComboBoxDPTODZ. The delegation is not remapped here, so the
    ''' queries use the centre from the name search that filled the list.
    ''' </summary>
    Private Sub ListBox3_Click(sender As Object, e As EventArgs) Handles ListBox3z.Click

        cliz = ListBox3z.SelectedValue
        Me.Cursor = Cursors.WaitCursor

        ' The LEFT JOIN to cencli can return one row per sub-centre; only the first row's name and
        ' code are used.
        Dim SqlCommand = New SqlCommand("select clcodigo,cclcentrocliente, CLNOMBRE,CLEMPRESA,CLCENTRO from no3001.dbo.clientes
                left join no3001.dbo.cencli on clEMPRESA = cclempresa and clcodigo = cclcodigo 
                where  clcodigo = @cliz and CLEMPRESA = 1 AND CLCENTRO = '" & valorCentroVPPz & "'", ConexionPrivavia)
        SqlCommand.Parameters.AddWithValue("@cliz", Convert.ToString(cliz))
        Dim da As SqlDataAdapter = New SqlDataAdapter(SqlCommand)
        Dim DataTable = New DataTable()
        Try
            da.Fill(DataTable)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' An empty result leaves the boxes, the list and the sub-centre combo as they were.
        If DataTable.Rows.Count = 0 Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Setting TextBox8PPz.Text raises TextBox8PPz_TextChanged, which shows and refills
        ' ListBox3z for names over two characters. Hiding the list must therefore come after these
        ' lines, or it reappears.
        TextBox8PPz.Text = Convert.ToString(DataTable.Rows(0).Item("CLNOMBRE"))
        TextBox11PPz.Text = Convert.ToString(DataTable.Rows(0).Item("CLCODIGO"))

        ListBox3z.Visible = False
        Me.Cursor = Cursors.Default

        'Monto SubCentro
        '------------------------------------------------------


        Dim Sq005 = "SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @cliz) AND ( CLEMPRESA = 1 AND CLCENTRO = '" & valorCentroVPPz & "' )  AND 
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.' order by cencli.cclnombre"

        ' The query drops blocked sub-centres, treating a null cclbloqueado as not blocked. It
        ' also drops those whose name equals one of the listed placeholder values or contains the
        ' listed markers, and sorts the rest by name.
        Dim SqlCommand05 = New SqlCommand(Sq005, ConexionSYDANIA)
        SqlCommand05.Parameters.AddWithValue("@cliz", Convert.ToString(cliz))
        Dim DaSubCliente = New SqlDataAdapter(SqlCommand05)
        Dim DtSubCliente = New DataTable
        Try
            DaSubCliente.Fill(DtSubCliente)
        Catch ex As Exception

            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default

            Exit Sub

        End Try
        ' Unbinding must come before Items.Clear, since Items cannot be cleared while a DataSource
        ' is set. Using cclCENTROCLIENTE as ValueMember makes SelectedValue, and so DptoSel,
        ' comparable with c.ctcencli in the search.
        ComboBoxDPTODZ.DataSource = Nothing
        ComboBoxDPTODZ.Items.Clear()
        With ComboBoxDPTODZ
            .DataSource = DtSubCliente
            .DisplayMember = "CCLNOMBRE"
            .ValueMember = "cclCENTROCLIENTE"
            .Text = ""
        End With
        '-----------------------------
        Me.Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Each change to the name box with more than two characters searches for clients whose name
    ''' contains the text and binds the matches to ListBox3z, which is shown while the form is kept
    ''' on top. Which clients are listed depends on AsignacionVariables.varAutorizado.
    ''' </summary>
    Private Sub TextBox8PPz_TextChanged(sender As Object, e As EventArgs) Handles TextBox8PPz.TextChanged
        Dim cent As Integer

        Dim cdfm As String
        Dim empresazpp As Integer

        ' Example: typing "ab" does nothing, the third character starts a query, and every further
        ' keystroke repeats it.
        If Len(TextBox8PPz.Text) > 2 Then
            Me.Cursor = Cursors.Default
            ListBox3z.Visible = True
            Me.TopMost = True


            Select Case ComboBoxdelcz.Text
                Case "Madrid"
                    valorCentroVPPz = "1"
                Case "Malaga"
                    valorCentroVPPz = "2"
                Case "Sevilla"
                    valorCentroVPPz = "3"
                Case "Guadalajara"
                    valorCentroVPPz = "19"
                Case "Barcelona"
                    valorCentroVPPz = "8"
                Case "Servicios internos"
                    valorCentroVPPz = "99"
                Case Else
                    valorCentroVPPz = "1"
            End Select

            ' AsignacionVariables.valorEmpresaVPP is set to 1 here and is later concatenated into
            ' the restricted client query.
            empresazpp = 1
            AsignacionVariables.valorEmpresaVPP = 1

            Dim aux3z As Integer = 0
            Dim AUXi2z As String = ""
            Dim ActivoEnEmpresazvpp As Integer = 1
            Dim sq001 As String = ""
            ' Only "N" reads the centres linked to the user's department, excluding access levels
            ' 700 and 7. Any other value, "S" included, lists every centre that has a
            ' DETALLECENTROS row for company 1.
            If AsignacionVariables.varAutorizado = "N" Then

                sq001 = "Select DETALLEEMPLEADOS.empresa,DETALLEEMPLEADOS.CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = DETALLEEMPLEADOS.CENTRO
        inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO
        where DETALLEEMPLEADOS.EMPRESA in (1) and DPTO = '" & Trim(AsignacionVariables.VarIDDPTOUsuario) & "' AND (NivelAcceso <> 700 AND NivelAcceso <> 7)
        group by DETALLEEMPLEADOS.empresa, DETALLEEMPLEADOS.CENTRO, ctrcentro order by ctrcentro desc"
            Else


                sq001 = "SELECT ctrid as CENTRO,ctrcentro FROM  centro 
        inner join DETALLECENTROS ON DETCCENTRO = ctrid
        where DETCEMPRESA in (" & empresazpp & ") 
        group by ctrid,ctrcentro order by ctrcentro desc"

            End If
            Dim SqlCommand001 = New SqlCommand(sq001, ConexionPrivavia)
            Dim Datatable001 = New DataTable()
            Dim DataAdapter001 = New SqlDataAdapter(SqlCommand001)
            Try
                DataAdapter001.Fill(Datatable001)
            Catch ex As Exception
                MsgBox("No se ha podido ver a que centros tienes acceso", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try


            ' Vende001 is used from index 1 in both dimensions, with column 1 holding the company
            ' and column 2 the centre. It is filled only when varAutorizado is "N" and more than
            ' one centre row came back, so with a single row contarzvpp stays 0.
            Dim Vende001(Datatable001.Rows.Count, 10)
            Dim vendedoresVP8 As String = ""

            Dim contarzvpp = 0
            Dim auxzvpp = 0

            If AsignacionVariables.varAutorizado = "N" Then

                If Datatable001.Rows.Count > 1 Then
                    For Cvpp = 0 To Datatable001.Rows.Count - 1
                        contarzvpp += 1
                        auxzvpp = 1
                        Vende001(contarzvpp, auxzvpp) = Convert.ToString(Datatable001.Rows(Cvpp).Item("EMPRESA"))
                        Vende001(contarzvpp, auxzvpp + 1) = Convert.ToString(Datatable001.Rows(Cvpp).Item("CENTRO"))

                    Next
                End If

            End If

            ' Builds an OR list of (idempleado, centro, empresa) conditions for the current
            ' employee, one per filled row. Two rows give "(…) or (…)", which is finally wrapped
            ' in " AND (…)".
            For conteopzp = 1 To contarzvpp
                If Vende001(conteopzp, 1) <> "" Then
                    If vendedoresVP8 = "" Then
                        vendedoresVP8 = " (idempleado = '" & AsignacionVariables.IDEmpleado & "' and centro = '" & Vende001(conteopzp, 2) & "' and empresa = '" & Vende001(conteopzp, 1) & "')"
                    Else
                        vendedoresVP8 = vendedoresVP8 & " or (idempleado = '" & AsignacionVariables.IDEmpleado & "' and centro = '" & Vende001(conteopzp, 2) & "' and empresa = '" & Vende001(conteopzp, 1) & "')"
                    End If
                End If
            Next

            vendedoresVP8 = " AND (" & vendedoresVP8 & ")"

            ' Only "S" gets the unrestricted search on ConexionSYDANIA; any other value, "N"
            ' included, takes the Else branch limited to the user's department.
            If AsignacionVariables.varAutorizado = "S" Then

                cent = 1

                Dim Strempresa As String = ""
                Dim cadenainner As String = "inner join PRIVAVIA.dbo.DETALLEEMPLEADOS on clempresa = EMPRESA and clcentro = CENTRO and clcodigo = IDCLIENTE"
                Strempresa = "AND clcentro = '" & valorCentroVPPz & "' and clempresa = 1"
                ' cadenainner is emptied, so the query has no join and lists every unblocked
                ' client of the centre whose name contains the text.
                cadenainner = ""

                Dim sq = "SELECT distinct CLCODIGO, CLNOMBRE FROM CLIENTES 
                                " & cadenainner & "
                                WHERE  (clientes.clbloqueado = N'N') AND CLEMPRESA = 1 AND CLCENTRO = '" & valorCentroVPPz & "' 
                                AND CLNOMBRE  LIKE '%' + @nombre + '%' ORDER BY CLNOMBRE"


                ' This branch reads from ConexionSYDANIA, while the restricted branch reads from
                ' ConexionPrivavia.
                Dim SqlCommand = New SqlCommand(sq, ConexionSYDANIA)
                ' LIKE '%' + @nombre + '%' matches the typed text anywhere in CLNOMBRE.
                SqlCommand.Parameters.AddWithValue("@nombre", TextBox8PPz.Text)
                Dim Datatable = New DataTable()
                Dim da = New SqlDataAdapter(SqlCommand)
                Try
                    da.Fill(Datatable)
                Catch ex As Exception
                    MsgBox("Error al buscar el cliente", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
                With ListBox3z
                    .DataSource = Datatable
                    .DisplayMember = "CLNOMBRE"
                    .ValueMember = "CLCODIGO"
                End With
            Else
                ' The restricted search joins clients to DETALLEEMPLEADOS and EMPLEADO, keeping
                ' only rows that match the user's DPTO. A client is therefore listed only when a
                ' DETALLEEMPLEADOS row links it, in that company and centre, to an employee record
                ' passing that filter.
                Dim sq = ""
                Dim Strempresa As String = ""
                Dim cadenainner As String = "inner join PRIVAVIA.dbo.DETALLEEMPLEADOS on clempresa = EMPRESA and clcentro = CENTRO and clcodigo = IDCLIENTE"
                Dim innerempleado As String = "inner join PRIVAVIA.dbo.EMPLEADOS on IDEMPLEADO = ID"
                Dim filtrodptousuario As String = ""
                Dim wheredptousuario As String = ""
                innerempleado = ""
                wheredptousuario = ""
                sq = vendedoresVP8
                filtrodptousuario = " and DPTO = '" & Trim(AsignacionVariables.VarIDDPTOUsuario) & "'"
                wheredptousuario = "where DPTO = '" & Trim(AsignacionVariables.VarIDDPTOUsuario) & "'"

                ' Company and centre are fixed by the WHERE, so DISTINCT still yields one row per
                ' client even though those columns are selected.
                Dim sq005 = "SELECT distinct CLCODIGO, CLNOMBRE, DETALLEEMPLEADOS.empresa, DETALLEEMPLEADOS.centro from no3001.dbo.clientes 
                    inner join PRIVAVIA.dbo.DETALLEEMPLEADOS On EMPRESA = clempresa And IDCLIENTE = clcodigo And clcentro = DETALLEEMPLEADOS.CENTRO
                    inner join PRIVAVIA.dbo.EMPLEADO on IDEMPLEADO = ID
                    WHERE (clientes.clbloqueado = N'N') AND CLEMPRESA = '" & AsignacionVariables.valorEmpresaVPP & "' AND CLCENTRO = '" & valorCentroVPPz & "' 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' " & filtrodptousuario & " ORDER BY CLNOMBRE"

                Dim SqlCommand005 = New SqlCommand(sq005, ConexionPrivavia)
                SqlCommand005.Parameters.AddWithValue("@nombre", TextBox8PPz.Text)
                Dim Datatable005 = New DataTable()
                Dim DTAdapterVP = New SqlDataAdapter(SqlCommand005)
                Try
                    DTAdapterVP.Fill(Datatable005)
                Catch ex As Exception
                    ' Any failure of this query, including a connection error, shows this message.
                    MsgBox("No tienes autorizacion para gestionar a este cliente", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try

                ' The ValueMember CLCODIGO is what ListBox3_Click reads as the client code.
                With ListBox3z
                    .DataSource = Datatable005
                    .DisplayMember = "CLNOMBRE"
                    .ValueMember = "CLCODIGO"
                End With
            End If


            Me.Cursor = Cursors.Default

        End If
    End Sub


    ''' <summary>
    ''' The search applies this value only when the combo shows text, because the filter is added
    ''' based on ComboBoxDPTODZ.Text rather than on DptoSel.
    ''' </summary>
    Private Sub ComboBoxDPTODZ_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxDPTODZ.SelectedIndexChanged

        DptoSel = ComboBoxDPTODZ.SelectedValue


    End Sub

End Class
