' Lists open judicial garnishments with the amount retained so far and the amount still pending,
' and lets the user narrow, inspect and export them. Two queries fill the shared table dt52emb1
' behind the main grid: one filters by a start-date range, the other keeps garnishments whose
' worker has a contract starting or ending in a chosen month. Five text boxes rebuild a RowFilter
' on that table's default view, so filtering happens in memory without querying again. Clicking a
' row header loads that garnishment's monthly deductions into the detail grid, and the picture
' button copies the main grid's visible columns into a new Excel sheet.
Imports BelteLio.AsignacionVariables
Imports System.Data.SqlClient
Imports System.IO
Imports System.Drawing.Printing
Imports System.Security.Cryptography
Imports System.Windows
Imports System.IO.Compression
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports Excel = Microsoft.Office.Interop.Excel
Imports Newtonsoft.Json
Imports Microsoft.Office.Core

Public Class ControlEmbargos
    Dim USUARIOTXTgeb
    Dim USUARIOTXT2geb
    ''' <summary>
    ''' The one table behind the main grid. Both loading queries fill it, and every filter handler
    ''' sets RowFilter on its DefaultView. Because the grid shows that view, filters also decide
    ''' which rows the Excel export sees.
    ''' </summary>
    Dim dt52emb1 As New DataTable
    ''' <summary>
    ''' Takes the grid's current DataSource only so its rows can be cleared before a new load. After
    ''' the first load it is the same object as dt52emb1.
    ''' </summary>
    Dim dtLimpia As New DataTable

    ''' <summary>
    ''' Shows or hides the panel with the loading controls.
    ''' </summary>
    Private Sub Buttonembm_Click(sender As Object, e As EventArgs) Handles Buttonembm.Click
        If Me.Panelemb1.Visible = True Then
            Me.Panelemb1.Visible = False
        Else
            Me.Panelemb1.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Shows or hides the panel with the filter text boxes.
    ''' </summary>
    Private Sub Buttonembf_Click(sender As Object, e As EventArgs) Handles Buttonembf.Click
        If Me.Panelfiltroeb.Visible = True Then
            Me.Panelfiltroeb.Visible = False
        Else
            Me.Panelfiltroeb.Visible = True
        End If
    End Sub

    Private Sub Buttonagact_Click(sender As Object, e As EventArgs) Handles Buttonagact.Click
        USUARIOTXTgeb = ""
        ' Takes the first ten characters of the date's text form in the current culture. This
        ' keeps only the date part when the short date is ten characters long. The string goes to
        ' SQL Server as it is.
        USUARIOTXTgeb = Mid(DateTimePicker1AG2.Value, 1, 10)

        USUARIOTXT2geb = ""
        USUARIOTXT2geb = Mid(DateTimePicker2AG2.Value, 1, 10)

        Dim fechasok

        ' When CheckBoxembf is checked, the date-range clause is left out. The @fechaini and
        ' @fechafin parameters are still added, but nothing refers to them.
        If CheckBoxembf.Checked = False Then
            fechasok = " and (rttfechaini >= @fechaini and rttfechaini <= @fechafin)"
        Else
            fechasok = ""
        End If

        Dim checkbuscaaset As String
        checkbuscaaset = ""
        ' When CheckBoxIGFechas is checked, a HAVING clause keeps only garnishments whose amount
        ' is above what has been retained.
        If CheckBoxIGFechas.Checked = False Then
            checkbuscaaset = ""
        Else
            checkbuscaaset = " having (rttimporte - sum(isnull(rrimporte,0))) > 0"
        End If

        Using conbaspre As New SqlConnection(CadenaConexionSYDANIA)
        conbaspre.Open()
        If conbaspre.State = ConnectionState.Open Then
            ' After a successful open, the cursor is set back to default.
            Me.Cursor = Cursors.Default
        Else
            MsgBox("No se ha podido conectar al servidor", vbCritical)
        End If
        'Limpiar grid
        dtLimpia = DataGridViewembargos.DataSource
        ' Fill adds rows to whatever the table already holds. Clearing first keeps a second load
        ' from duplicating the rows of the first. On the very first load the grid has no source,
        ' so there is nothing to clear.
        If Not dtLimpia Is Nothing Then
            dtLimpia.Rows.Clear()
        End If

        ' The left join to remret, limited to rrretjud='T' rows, keeps garnishments with no
        ' deductions yet. For them isnull turns the sum into 0, so retenido is 0 and pendiente
        ' equals rttimporte. Only garnishments with a positive amount and no end date are
        ' returned.
        Dim cmdaspre As New SqlCommand("SELECT rttempresa,rtttrabajador,trnombrecompleto ,rttnombretitular,rttexpediente,rttfechaini,rttimporte
        ,sum(isnull(rrimporte,0)) as retenido,rttimporte - sum(isnull(rrimporte,0)) as pendiente,rttnumret
        FROM no3001.dbo.retjudtrab LEFT OUTER JOIN no3001.dbo.remret ON rrempresa=rttempresa and rrtrabajador=rtttrabajador and rrnumret=rttnumret and rrretjud='T'
        inner join no3001.dbo.trabajador on trempresa = rttempresa and rtttrabajador = trtrabajador
        WHERE  rttimporte is not null and rttimporte > 0 and rttfechafin is null 
         " & fechasok & "
        GROUP BY  rttempresa,rtttrabajador,trnombrecompleto,rttnombretitular,rttexpediente,rttimporte,rttfechaini,rttfechafin,rttnumret
        " & checkbuscaaset & "
        ORDER BY trnombrecompleto,rttfechaini", conbaspre)
        cmdaspre.Parameters.AddWithValue("@fechaini", USUARIOTXTgeb)
        cmdaspre.Parameters.AddWithValue("@fechafin", USUARIOTXT2geb)

        Dim dataadapt As New SqlDataAdapter(cmdaspre)

        ' The table is a field, so the filter handlers and the export work on these same rows
        ' after this method returns.
        dataadapt.Fill(dt52emb1)

        ' The count covers every loaded row, not the rows left after a filter.
        labelagcant.Text = dt52emb1.Rows.Count

        DataGridViewembargos.DataSource = dt52emb1

        ' Columns are set by position, so this relies on the SELECT list order: company, worker
        ' code, name, holder, file, start, amount, retained, pending, number.
        DataGridViewembargos.Columns(0).HeaderText = "Emp"
        DataGridViewembargos.Columns(0).Width = 30
        DataGridViewembargos.Columns(1).HeaderText = "SYDANIA"
        DataGridViewembargos.Columns(1).Width = 65
        DataGridViewembargos.Columns(2).HeaderText = "Trabajador"
        DataGridViewembargos.Columns(2).Width = 200
        DataGridViewembargos.Columns(3).HeaderText = "Organismo"
        DataGridViewembargos.Columns(3).Width = 165
        DataGridViewembargos.Columns(4).HeaderText = "Expediente"
        DataGridViewembargos.Columns(4).Width = 100
        DataGridViewembargos.Columns(5).HeaderText = "Inicio"
        DataGridViewembargos.Columns(5).Width = 80
        DataGridViewembargos.Columns(6).HeaderText = "Importe"
        DataGridViewembargos.Columns(6).Width = 60
        DataGridViewembargos.Columns(7).HeaderText = "Pagado"
        DataGridViewembargos.Columns(7).Width = 60
        DataGridViewembargos.Columns(8).HeaderText = "Pendiente"
        DataGridViewembargos.Columns(8).Width = 60

        ' rttnumret stays hidden, but the row-header handler reads it from the grid to load the
        ' deduction detail.
        DataGridViewembargos.Columns(9).Visible = False

        For j As Integer = 0 To 9
            DataGridViewembargos.Columns(j).HeaderCell.Style.BackColor = Color.Orange
        Next

        End Using
    End Sub

    Private Sub DataGridViewembargos_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridViewembargos.RowHeaderMouseClick
        ' Reads the three keys of the garnishment by column name from the current row. The hidden
        ' rttnumret column is among them.
        Dim rrnumret = Trim(Convert.ToString(DataGridViewembargos.CurrentRow.Cells("rttnumret").Value))
        Dim rrtrabajador = Trim(Convert.ToString(DataGridViewembargos.CurrentRow.Cells("rtttrabajador").Value))
        Dim rrempresa = Trim(Convert.ToString(DataGridViewembargos.CurrentRow.Cells("rttempresa").Value))

        Using conbaspre As New SqlConnection(CadenaConexionSYDANIA)
        conbaspre.Open()
        If conbaspre.State = ConnectionState.Open Then
            Me.Cursor = Cursors.Default
        Else
            MsgBox("No se ha podido conectar al servidor", vbCritical)
        End If
        ' Groups the deductions of that single garnishment by payroll month and year. The result
        ' is one summed amount per month, ordered by year and then month.
        Dim cmdaspre As New SqlCommand("Select rrmesliq,rranyoliq,SUM(rrimporte) as importe  from no3001.dbo.remret
        Where rrempresa= @rrempresa and rrtrabajador= @rrtrabajador and rrnumret= @rrnumret and rrretjud='T'
        group by rrnumret,rranyoliq,rrtrabajador,rrempresa,rrmesliq order by rranyoliq,rrmesliq", conbaspre)
        cmdaspre.Parameters.AddWithValue("@rrempresa", rrempresa)
        cmdaspre.Parameters.AddWithValue("@rrtrabajador", rrtrabajador)
        cmdaspre.Parameters.AddWithValue("@rrnumret", rrnumret)

        Dim dttbaspre As New DataTable
        Dim dataadapt As New SqlDataAdapter(cmdaspre)
        ' Unlike the main grid, the detail grid gets a new table on each click, so there is
        ' nothing to clear first.
        dataadapt.Fill(dttbaspre)
        Labeldetcan.Text = dttbaspre.Rows.Count
        DataGridViewembdet.DataSource = dttbaspre

        ' Positions follow the SELECT order: month, year, summed amount.
        DataGridViewembdet.Columns(0).HeaderText = "Mes"
        DataGridViewembdet.Columns(0).Width = 30
        DataGridViewembdet.Columns(1).HeaderText = "Año"
        DataGridViewembdet.Columns(1).Width = 65
        DataGridViewembdet.Columns(2).HeaderText = "Importe"
        DataGridViewembdet.Columns(2).Width = 80

        For j As Integer = 0 To 2
            DataGridViewembdet.Columns(j).HeaderCell.Style.BackColor = Color.Orange
        Next
        End Using


    End Sub

    ''' <summary>
    ''' Each box puts its own clause first and appends the other non-empty boxes. The four other
    ''' handlers repeat this with a different leading clause; an empty company or worker box adds
    ''' no clause. Text is placed into the RowFilter expression as typed, with apostrophes doubled
    ''' in the name, organism and file boxes. If the expression cannot be parsed, the exception is
    ''' swallowed and the previous filter remains.
    ''' </summary>
    Private Sub TextBoxemp_TextChanged(sender As Object, e As EventArgs) Handles TextBoxemp.TextChanged
        ' Gathers the clauses of the other four boxes. Each one starts with a five-character " and
        ' " or " And " so that the prefix can be cut off by position.
        Dim vfter As String = ""
        If TextBoxftti.Text <> "" Then
            vfter = vfter & " and rtttrabajador = '" & Trim(TextBoxftti.Text) & "'"
        End If
        If TextBoxftra.Text <> "" Then
            vfter = vfter & " And trnombrecompleto LIKE '%" & TextBoxftra.Text.Replace("'", "''") & "%'"
        End If
        If TextBoxforg.Text <> "" Then
            vfter = vfter & " And rttnombretitular Like '%" & TextBoxforg.Text.Replace("'", "''") & "%'"
        End If
        If TextBoxfexp.Text <> "" Then
            vfter = vfter & " and rttexpediente Like '%" & TextBoxfexp.Text.Replace("'", "''") & "%'"
        End If
        Try
            ' When this box is empty, only the other boxes' clauses apply. For the LIKE
            ' boxes, empty text gives '%%', which keeps every non-null value.
            If TextBoxemp.Text = "" Then
                ' Mid from position 6 removes the leading " and ". For example, " and
                ' rtttrabajador = '12'" becomes "rtttrabajador = '12'". When every box is empty,
                ' the result is empty and the filter is removed.
                dt52emb1.DefaultView.RowFilter = Mid(vfter, 6)
            Else
                dt52emb1.DefaultView.RowFilter = "rttempresa = '" & Trim(TextBoxemp.Text) & "'" & vfter
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same pattern, with the worker-code clause first. The code is trimmed and compared as text,
    ''' not as a number.
    ''' </summary>
    Private Sub TextBoxftti_TextChanged(sender As Object, e As EventArgs) Handles TextBoxftti.TextChanged
        Dim vfter As String = ""
        If TextBoxemp.Text <> "" Then
            vfter = vfter & " and rttempresa = '" & Trim(TextBoxemp.Text) & "'"
        End If

        If TextBoxftra.Text <> "" Then
            vfter = vfter & " And trnombrecompleto LIKE '%" & TextBoxftra.Text.Replace("'", "''") & "%'"
        End If
        If TextBoxforg.Text <> "" Then
            vfter = vfter & " And rttnombretitular Like '%" & TextBoxforg.Text.Replace("'", "''") & "%'"
        End If
        If TextBoxfexp.Text <> "" Then
            vfter = vfter & " and rttexpediente Like '%" & TextBoxfexp.Text.Replace("'", "''") & "%'"
        End If
        Try
            ' An empty worker box falls back to the other boxes' clauses alone, as the company
            ' handler does.
            If TextBoxftti.Text = "" Then
                dt52emb1.DefaultView.RowFilter = Mid(vfter, 6)
            Else
                dt52emb1.DefaultView.RowFilter = "rtttrabajador = '" & Trim(TextBoxftti.Text) & "'" & vfter
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same pattern, led by the name clause. This handler has no empty-box branch, so the name
    ''' clause is always included.
    ''' </summary>
    Private Sub TextBoxftra_TextChanged(sender As Object, e As EventArgs) Handles TextBoxftra.TextChanged
        Dim vfter As String = ""
        If TextBoxemp.Text <> "" Then
            vfter = vfter & " and rttempresa = '" & Trim(TextBoxemp.Text) & "'"
        End If

        If TextBoxftti.Text <> "" Then
            vfter = vfter & " And rtttrabajador = '" & Trim(TextBoxftti.Text) & "'"
        End If

        If TextBoxforg.Text <> "" Then
            vfter = vfter & " And rttnombretitular Like '%" & TextBoxforg.Text.Replace("'", "''") & "%'"
        End If
        If TextBoxfexp.Text <> "" Then
            vfter = vfter & " and rttexpediente Like '%" & TextBoxfexp.Text.Replace("'", "''") & "%'"
        End If
        Try
            ' With the LIKE pattern wrapped in %, the typed text matches anywhere inside the full
            ' name.
            dt52emb1.DefaultView.RowFilter = "trnombrecompleto LIKE '%" & TextBoxftra.Text.Replace("'", "''") & "%'" & vfter

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same pattern, led by the holder (organism) clause, which is always included.
    ''' </summary>
    Private Sub TextBoxforg_TextChanged(sender As Object, e As EventArgs) Handles TextBoxforg.TextChanged

        Dim vfter As String = ""
        If TextBoxemp.Text <> "" Then
            vfter = vfter & " and rttempresa = '" & Trim(TextBoxemp.Text) & "'"
        End If

        If TextBoxftti.Text <> "" Then
            vfter = vfter & " And rtttrabajador = '" & Trim(TextBoxftti.Text) & "'"
        End If

        If TextBoxftra.Text <> "" Then
            vfter = vfter & " And trnombrecompleto Like '%" & TextBoxftra.Text.Replace("'", "''") & "%'"
        End If


        If TextBoxfexp.Text <> "" Then
            vfter = vfter & " and rttexpediente Like '%" & TextBoxfexp.Text.Replace("'", "''") & "%'"
        End If
        Try
            ' Apostrophes are doubled so that the text stays inside the quoted literal of the
            ' filter expression.
            dt52emb1.DefaultView.RowFilter = "rttnombretitular LIKE '%" & TextBoxforg.Text.Replace("'", "''") & "%'" & vfter

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same pattern, led by the file-number clause, which is always included.
    ''' </summary>
    Private Sub TextBoxfexp_TextChanged(sender As Object, e As EventArgs) Handles TextBoxfexp.TextChanged
        Dim vfter As String = ""
        If TextBoxemp.Text <> "" Then
            vfter = vfter & " and rttempresa = '" & Trim(TextBoxemp.Text) & "'"
        End If

        If TextBoxftti.Text <> "" Then
            vfter = vfter & " And rtttrabajador = '" & Trim(TextBoxftti.Text) & "'"
        End If

        If TextBoxftra.Text <> "" Then
            vfter = vfter & " And trnombrecompleto Like '%" & TextBoxftra.Text.Replace("'", "''") & "%'"
        End If


        If TextBoxforg.Text <> "" Then
            vfter = vfter & " and rttnombretitular Like '%" & TextBoxforg.Text.Replace("'", "''") & "%'"
        End If
        Try
            ' Setting RowFilter refreshes the bound grid immediately, so results narrow on each
            ' keystroke.
            dt52emb1.DefaultView.RowFilter = "rttexpediente LIKE '%" & TextBoxfexp.Text.Replace("'", "''") & "%'" & vfter

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds the sheet in a new, hidden Excel instance and shows it only after the rows, title and
    ''' logo are in place.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        Me.Cursor = Cursors.WaitCursor

        Dim xlApp As New Excel.Application()
        Try
        Dim xlBk As Excel.Workbook = xlApp.Workbooks.Add
        ' Adds a new worksheet to the new workbook, and all output goes to it.
        Dim xlSheet As Excel.Worksheet = xlBk.Worksheets.Add()

        Dim contc As Integer
        Dim contr As Integer
        '''''''''''''''''''''''''''''nombre columnas
        contc = DataGridViewembargos.ColumnCount
        ' Counts rows from the grid, not the table. Rows hidden by the current RowFilter are
        ' therefore not exported.
        contr = DataGridViewembargos.RowCount
        ' Separate column counter for the sheet. Hidden grid columns are skipped without leaving
        ' blank sheet columns, so the nine visible columns land in A to I.
        Dim contcsi As Integer = 1
        For co As Integer = 1 To contc
            If DataGridViewembargos.Columns(co - 1).Visible = True Then
                ' Headers go in row 7, which leaves rows 1 to 6 for the logo and the title.
                xlSheet.Cells(7, contcsi) = DataGridViewembargos.Columns(co - 1).HeaderText.ToString
                With xlSheet.Cells(7, contcsi).Interior
                    .Color = Color.LightSeaGreen
                End With
                With xlSheet.Cells(7, contcsi).Font
                    .Bold = True
                End With
                contcsi = contcsi + 1
            End If
        Next
        Dim contrs As Integer
        contrs = 1
        For co As Integer = 0 To contr - 1
            For x As Integer = 0 To contc - 1
                If DataGridViewembargos.Columns(x).Visible = True Then
                    ' Grid row co goes to sheet row co + 8, placing data directly under the header
                    ' row. contrs, like contcsi, moves only for visible columns.
                    xlSheet.Cells(co + 8, contrs) = DataGridViewembargos.Rows(co).Cells(x).Value
                    contrs = contrs + 1
                End If
            Next
            ' Resets to the first sheet column for the next row.
            contrs = 1
        Next
        xlSheet.Rows(7).Font.Bold = 1
        xlSheet.Rows(7).HorizontalAlignment = 3

        ' AutoFit runs after all the data is written, so widths follow the longest value in each
        ' column.
        xlSheet.Columns.AutoFit()

        Dim ancho As Object = xlSheet.Cells(1, 1)
        Dim acthur As Double = ancho.Offset(0, 1).Left - ancho.Left
        Dim anchop As Single = ancho.Left + (acthur / 2) + 120
        If anchop < 1 Then
            anchop = 1
        End If
        Dim altu As Double = ancho.Offset(1, 0).Top - ancho.Top
        Dim anchopa As Single = ancho.Top + (altu / 2) + 77.5
        If anchopa < 1 Then
            anchopa = 1
        End If
        With xlSheet.Cells(3, 4)
            .Font.Bold = True
            .Font.Size = 24
            .WrapText = False
        End With
        ' The title goes in D3, to the right of the logo at the top left.
        xlSheet.Cells(3, 4).value = "Embargos"
        'Procesar pegatina logo
        Dim strTemporaryFolder As String
        Dim strDataAddress As String
        ' AddPicture needs a file path, so the embedded logo is written in the temporary folder
        ' first and overwritten on every export.
        strTemporaryFolder = Path.Combine(IO.Path.GetTempPath(), "logopegatina2.PNG")
        My.Resources.logopegatina2.Save(strTemporaryFolder)
        strDataAddress = strTemporaryFolder
        ' The picture is placed 5 points from the top left corner and sized to 100 by 50 points.
        ' It is both linked to the temporary file and saved with the workbook.
        xlSheet.Shapes.AddPicture(strDataAddress, MsoTriState.msoCTrue, MsoTriState.msoCTrue, 5, 5, 100, 50)

        ' On success Excel stays open and visible for the user. The method only drops its own
        ' references and does not close the workbook.
        xlApp.Application.Visible = True
        xlSheet = Nothing
        xlBk = Nothing
        Catch
            ' On any failure, Excel is closed without prompts and its COM object is released
            ' before the exception is rethrown, so no hidden instance is left running.
            xlApp.DisplayAlerts = False
            xlApp.Quit()
            System.Runtime.InteropServices.Marshal.ReleaseComObject(xlApp)
            Throw
        End Try
        xlApp = Nothing
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Dim fchagaha1
        ' Turns the Spanish month name into its number. Any other text shows a warning and stops
        ' before anything is queried.
        Select Case ComboBoxmesemb.Text
            Case "ENERO" : fchagaha1 = "1"
            Case "FEBRERO" : fchagaha1 = "2"
            Case "MARZO" : fchagaha1 = "3"
            Case "ABRIL" : fchagaha1 = "4"
            Case "MAYO" : fchagaha1 = "5"
            Case "JUNIO" : fchagaha1 = "6"
            Case "JULIO" : fchagaha1 = "7"
            Case "AGOSTO" : fchagaha1 = "8"
            Case "SEPTIEMBRE" : fchagaha1 = "9"
            Case "OCTUBRE" : fchagaha1 = "10"
            Case "NOVIEMBRE" : fchagaha1 = "11"
            Case "DICIEMBRE" : fchagaha1 = "12"
            Case Else : MsgBox("Seleccione un mes", vbExclamation) : Exit Sub
        End Select
        '''sacar ultimofecfinmes 
        Dim fecha As Date
        Dim fecha2 As Date

        ' The year text is converted implicitly. fecha is the first day of the month and fecha2
        ' the last: for ABRIL, adding one month and subtracting one day gives day 30, and for
        ' FEBRERO in a leap year it gives day 29.
        fecha = New Date(ComboBoxanoemb.Text, fchagaha1, 1)
        fecha2 = fecha.AddMonths(1).AddDays(-1)

        Using conbaspre As New SqlConnection(CadenaConexionSYDANIA)
        conbaspre.Open()
        If conbaspre.State = ConnectionState.Open Then
            ' Unlike the date-range load, this sets the wait cursor during the query and restores
            ' it after the Using block.
            Me.Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", vbCritical)
        End If
        'Limpiar grid
        dtLimpia = DataGridViewembargos.DataSource
        ' Cleared for the same reason as in the date-range load: Fill appends to the shared table.
        If Not dtLimpia Is Nothing Then
            dtLimpia.Rows.Clear()
        End If

        ' The EXISTS is tied to the garnishment's company and worker, so one with no deduction
        ' rows can still match. Its contract end is the real end date, or the expected end when there is
        ' none. A contract that spans the whole month without starting or ending in it does not
        ' count. The pending-above-zero condition always applies here.
        Dim cmdaspre As New SqlCommand("SELECT  rttempresa,rtttrabajador,trnombrecompleto ,rttnombretitular,rttexpediente,rttfechaini,rttimporte     
        ,sum(isnull(rrimporte,0)) as retenido,rttimporte - sum(isnull(rrimporte,0)) as pendiente,rttnumret       
        FROM no3001.dbo.retjudtrab 
        LEFT OUTER JOIN no3001.dbo.remret rr ON rrempresa=rttempresa and rrtrabajador=rtttrabajador and rrnumret=rttnumret and rrretjud='T'  
        inner join no3001.dbo.trabajador on trempresa = rttempresa and rtttrabajador = trtrabajador    
        WHERE  rttimporte is not null and rttimporte > 0 and rttfechafin is null   
        and EXISTS (select * from no3001.dbo.contra where ((ctfechaini BETWEEN @fiinm and @ffinm ) or (ISNULL( ctfechafinreal,ctfechafinprev) BETWEEN @fiinm and @ffinm))
        and ctempresa = rttempresa and cttrabajador = rtttrabajador)

        GROUP BY  rttempresa,rtttrabajador,trnombrecompleto,rttnombretitular,rttexpediente,rttimporte,rttfechaini,rttfechafin,rttnumret  
        having (rttimporte - sum(isnull(rrimporte,0))) > 0
        ORDER BY trnombrecompleto,rttfechaini", conbaspre)
        ' The month bounds are sent as text in the current culture's date format, not as date
        ' values.
        cmdaspre.Parameters.AddWithValue("@fiinm", CStr(fecha))
        cmdaspre.Parameters.AddWithValue("@ffinm", CStr(fecha2))

        Dim dataadapt As New SqlDataAdapter(cmdaspre)

        dataadapt.Fill(dt52emb1)

        labelagcant.Text = dt52emb1.Rows.Count

        ' Puts the same shared table back on the grid. Filters already typed into the boxes stay
        ' on its view until a box changes.
        DataGridViewembargos.DataSource = dt52emb1

        DataGridViewembargos.Columns(0).HeaderText = "Emp"
        DataGridViewembargos.Columns(0).Width = 30
        DataGridViewembargos.Columns(1).HeaderText = "SYDANIA"
        DataGridViewembargos.Columns(1).Width = 65
        DataGridViewembargos.Columns(2).HeaderText = "Trabajador"
        DataGridViewembargos.Columns(2).Width = 200
        DataGridViewembargos.Columns(3).HeaderText = "Organismo"
        DataGridViewembargos.Columns(3).Width = 165
        DataGridViewembargos.Columns(4).HeaderText = "Expediente"
        DataGridViewembargos.Columns(4).Width = 100
        DataGridViewembargos.Columns(5).HeaderText = "Inicio"
        DataGridViewembargos.Columns(5).Width = 80
        DataGridViewembargos.Columns(6).HeaderText = "Importe"
        DataGridViewembargos.Columns(6).Width = 60
        DataGridViewembargos.Columns(7).HeaderText = "Pagado"
        DataGridViewembargos.Columns(7).Width = 60
        DataGridViewembargos.Columns(8).HeaderText = "Pendiente"
        DataGridViewembargos.Columns(8).Width = 60

        ' Hidden again, because the row-header detail still reads it.
        DataGridViewembargos.Columns(9).Visible = False

        For j As Integer = 0 To 9
            DataGridViewembargos.Columns(j).HeaderCell.Style.BackColor = Color.Orange
        Next

        End Using
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Nothing is loaded when the form opens, so the grids stay empty until one of the load buttons
    ''' is pressed.
    ''' </summary>
    Private Sub ControlEmbargos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub
End Class
