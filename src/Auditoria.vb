' Builds yearly hours and room-count listings from the RESTAURACION data in the Privavia database,
' shows them in a grid and exports that grid to a new Excel workbook. Button1_Click maps the
' chosen company name to a code and turns the include and exclude text boxes into SQL list
' fragments through ListaSegura. It then assembles one of two query texts, picked by the listing
' checkboxes, and fills DataGridViewListotl. The export handler reads the grid as it stands, so it
' shows whatever the last listing produced. The three checkbox handlers keep at most one listing
' type checked.
Imports System.IO
Imports System.Data.SqlClient
Public Class Auditoria
    Dim ConexionSYDANIA As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
    Dim ConexionPrivavia As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
    Dim cadenacandi

    ''' <summary>
    ''' Splits comma-separated input, trims spaces and single quotes from each item, and emits
    ''' integers bare and everything else quoted with inner quotes doubled. For example, "12, 'A'B'
    ''' ,x" becomes "12,'A''B','x'", and "1,,2" yields a quoted empty item in the middle.
    ''' </summary>
    Private Function ListaSegura(texto As String) As String
        Dim partes As New List(Of String)
        For Each parte As String In texto.Split(","c)
            Dim valor As String = parte.Trim.Trim("'"c)
            Dim numero As Long
            ' Long.TryParse also accepts signs and leading zeros, so "-5" stays -5 and "007" is
            ' emitted as 7.
            If Long.TryParse(valor, numero) Then
                partes.Add(numero.ToString)
            Else
                partes.Add("'" & valor.Replace("'", "''") & "'")
            End If
        Next
        Return String.Join(",", partes)
    End Function

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Dim emp As String = ""

        ' Text outside these five cases leaves emp as an empty string, and that string is still
        ' spliced into every WHERE clause.
        Select Case ComboBoxempList.Text
            Case "ETT"
                emp = "1"
            Case "OUTSOURCING"
                emp = "3"
            Case "ALDETALLE"
                emp = "5"
            Case "RIARYS"
                emp = "6"
            Case "HORECA"
                emp = "9"
        End Select

        Dim UNEntrada As String = ""
        Dim UNEntrada2 As String = ""
        ' Exclusions apply to IDCLIENTE for rows of the selected company and, in the room listing
        ' only, to ZONA characters 2 to 4 for EMPRESA 1 rows whose zone starts with the company
        ' code.
        If TextBoxsinc.Text.Trim <> "" Then
            UNEntrada = " AND  IDCLIENTE not in (" & ListaSegura(TextBoxsinc.Text.Trim) & ")"
            ' SUBSTRING(ZONA,2,3) takes three characters starting at the second, so a zone "5123"
            ' is compared as "123".
            UNEntrada2 = " AND SUBSTRING(ZONA,2,3) not in (" & ListaSegura(TextBoxsinc.Text.Trim) & ") "
        End If

        Dim UNEntrada1 As String = ""
        Dim UNEntrada3 As String = ""
        If TextBoxbuscli.Text.Trim <> "" Then
            UNEntrada1 = " AND  IDCLIENTE in (" & ListaSegura(TextBoxbuscli.Text.Trim) & ")"
            UNEntrada3 = "  AND SUBSTRING(ZONA,2,3) in (" & ListaSegura(TextBoxbuscli.Text.Trim) & ") "
        End If

        ' Only the client and room checkboxes set a query. With neither checked, cadAGrupar stays
        ' empty and the Fill below fails into the error message.
        Dim conn As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        conn.Open()

        Dim cadAGrupar As String = ""
        ' col1 adds the worker column, col2 adds an empty worker column for branches that do not
        ' group by worker so UNION ALL column counts match, and col3 adds the worker to GROUP BY
        ' and ORDER BY. Checking CheckBoxsintrab blanks all three together, so every branch keeps
        ' the same column count.
        Dim col1 As String = ", TRABAJADOR as Trabajador"
        Dim col2 As String = ", '' as Trabajador"
        Dim col3 As String = " ,TRABAJADOR"

        If CheckBoxsintrab.Checked Then
            col1 = ""
            col2 = ""
            col3 = ""
        End If

        ' Client listing: normal hours from horas2, plus a night complement of N1+N2+N3 kept only
        ' where positive, per client, category and month. Both branches use the same year,
        ' contract type and ESTADO filters.
        If CheckBoxlistcli.Checked Then
            ' The final ORDER BY sorts the whole UNION ALL result, not just the second branch.
            cadAGrupar = "select CLIENTE as Cliente,CATEGORIA as Categoría,'Horas normales' as concepto " & col1 & ",SUM(horas2) as Horas, MONTH(fechainicio) as Mes
        from RESTAURACION
        where EMPRESA = '" & emp & "' " & UNEntrada1 & " " & UNEntrada & " and
        year(FECHAINICIO) = @anio
        and TIPOCONTRATO = 'DIARIO DE CONTRATO'
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
        group by CLIENTE ,CATEGORIA " & col3 & " , MONTH(fechainicio) 

        union all

        select CLIENTE as Cliente,CATEGORIA as Categoría,'Complemento Horas nocturnas' as concepto" & col1 & ",SUM(N1) + SUM(N2)+ SUM(N3) as Horas, MONTH(fechainicio) as Mes
        from RESTAURACION
        where EMPRESA = '" & emp & "' " & UNEntrada1 & " " & UNEntrada & " and
        year(FECHAINICIO) = @anio
        and TIPOCONTRATO = 'DIARIO DE CONTRATO'
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
        group by CLIENTE ,CATEGORIA " & col3 & " , MONTH(fechainicio) 
        having (SUM(N1) + SUM(N2)+ SUM(N3)) > 0
        order by CLIENTE ,CATEGORIA " & col3 & ", MONTH(fechainicio) "
        End If

        ' Room listing has four branches. Labour codes 700-799 sum PISOS.HABITACIONES and 600-699
        ' sum HORASTOTAL. Each range is read once for the selected company and once for EMPRESA 1
        ' rows whose zone starts with the company code.
        If CheckBoxlisthab.Checked Then
            ' The EMPRESA 1 branches group without col3 and select col2, so their worker column is
            ' always blank.
            cadAGrupar = "SELECT CLIENTE as Cliente,subcliente as Departamento,vunombre as concepto" & col1 & ",SUM(pisos.HABITACIONES) as 'Horas/Habitaciones', MONTH(fechainicio) as Mes
		 FROM Restauracion 
		 inner join PISOS on ID=IDPETICION
		 inner join no3001.dbo.valuni on PISOS.IDLABOR = vucodigo
         where EMPRESA = '" & emp & "' " & UNEntrada1 & " " & UNEntrada & " and
         year(FECHAINICIO) = @anio and (PISOS.IDLABOR >= 700 and PISOS.IDLABOR <= 799)
        and TIPOCONTRATO = 'DIARIO DE CONTRATO'
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
        group by CLIENTE ,subcliente" & col3 & " , MONTH(fechainicio) ,vunombre
        having SUM(pisos.HABITACIONES) > 0

        union all

        SELECT CLIENTE as Cliente,subcliente as Departamento,vunombre as concepto" & col2 & ",SUM(pisos.HABITACIONES) as 'Horas/Habitaciones', MONTH(fechainicio) as Mes
		 FROM Restauracion 
		 inner join PISOS on ID=IDPETICION
		 inner join no3001.dbo.valuni on PISOS.IDLABOR = vucodigo
         where SUBSTRING(ZONA,1,1) = '" & emp & "' " & UNEntrada3 & " " & UNEntrada2 & " and EMPRESA = 1 and
        year(FECHAINICIO) = @anio and (PISOS.IDLABOR >= 700 and PISOS.IDLABOR <= 799)
        and TIPOCONTRATO = 'DIARIO DE CONTRATO'
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
        group by CLIENTE ,subcliente, MONTH(fechainicio) ,vunombre
        having SUM(pisos.HABITACIONES) > 0
                
        union all

        SELECT CLIENTE as Cliente,subcliente as Departamento,vunombre as concepto" & col1 & ",SUM(HORASTOTAL) as 'Horas/Habitaciones', MONTH(fechainicio) as Mes
		 FROM Restauracion 
		 inner join PISOS on ID=IDPETICION
		 inner join no3001.dbo.valuni on PISOS.IDLABOR = vucodigo
         where EMPRESA = '" & emp & "' " & UNEntrada1 & " " & UNEntrada & " and
         year(FECHAINICIO) = @anio and (PISOS.IDLABOR >= 600 and PISOS.IDLABOR <= 699)
        and TIPOCONTRATO = 'DIARIO DE CONTRATO'
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
        group by CLIENTE ,subcliente" & col3 & " , MONTH(fechainicio) ,vunombre
        having SUM(HORASTOTAL) > 0

        union all

        SELECT CLIENTE as Cliente,subcliente as Departamento,vunombre as concepto" & col2 & ",SUM(HORASTOTAL) as 'Horas/Habitaciones', MONTH(fechainicio) as Mes
		 FROM Restauracion 
		 inner join PISOS on ID=IDPETICION
		 inner join no3001.dbo.valuni on PISOS.IDLABOR = vucodigo
         where SUBSTRING(ZONA,1,1) = '" & emp & "' " & UNEntrada3 & " " & UNEntrada2 & " and EMPRESA = 1 and
        year(FECHAINICIO) = @anio and (PISOS.IDLABOR >= 600 and PISOS.IDLABOR <= 699)
        and TIPOCONTRATO = 'DIARIO DE CONTRATO'
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
        group by CLIENTE ,subcliente, MONTH(fechainicio) ,vunombre
        having SUM(HORASTOTAL) > 0
        order by CLIENTE ,subcliente " & col3 & ", MONTH(fechainicio) ,vunombre"
        End If

        Dim command As SqlCommand = New SqlCommand(cadAGrupar, conn)
        ' The year is bound as a parameter from the combo text rather than concatenated, so its
        ' text never becomes part of the SQL.
        command.Parameters.AddWithValue("@anio", ComboBoxañolis.Text.Trim)
        Dim da As New SqlDataAdapter(command)
        Dim dt1 As New DataTable
        Try
            ' Any failure, including an empty query, shows the message, resets the cursor and
            ' closes the connection before leaving.
            da.Fill(dt1)
        Catch ex As Exception
            MsgBox("Error al crear los Listados", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            conn.Close()
            Exit Sub
        End Try

        DataGridViewListotl.DataSource = dt1
        Me.Cursor = Cursors.Default
        conn.Close()
    End Sub

    Private Sub PictureBox2expy_Click(sender As Object, e As EventArgs) Handles PictureBox2expy.Click
        Me.Cursor = Cursors.WaitCursor
        Dim PP As New Microsoft.Office.Interop.Excel.Application
        Dim HH As Microsoft.Office.Interop.Excel.Workbook
        Dim Hoja As Microsoft.Office.Interop.Excel.Worksheet

        ' Value is set to i, at most nRow-1, so the bar stops one step short of Maximum.
        ProgressBarlist.Maximum = DataGridViewListotl.RowCount
        ProgressBarlist.Visible = True
        ProgressBarlist.Value = 0

        ' Worksheets.Add inserts a fresh sheet into the new workbook, and all output goes to that
        ' sheet.
        HH = PP.Workbooks.Add
        Hoja = HH.Worksheets.Add


        Dim nColum As Integer = DataGridViewListotl.ColumnCount
        Dim nRow As Integer = DataGridViewListotl.RowCount
        Dim j, k As Integer

        j = 1

        ' Headers go in row 7, and j advances only for visible columns, so hidden grid columns
        ' leave no gap in the sheet. Rows 1 to 6 hold the title and logo.
        For k = 1 To nColum
            If DataGridViewListotl.Columns(k - 1).Visible = True Then
                Hoja.Cells(7, j) = DataGridViewListotl.Columns(k - 1).HeaderText.ToString
                Hoja.Cells(7, j).Interior.Color = System.Drawing.ColorTranslator.ToOle(Color.LightSeaGreen)
                Hoja.Cells(7, j).Font.Bold = True
                j = j + 1
            End If
        Next

        Dim w As Integer
        w = 1
        ' Grid row i lands on sheet row i+8, directly under the header row, with w reset per row
        ' so visible cells are packed from column 1.
        For i As Integer = 0 To nRow - 1
            For m As Integer = 0 To nColum - 1
                If DataGridViewListotl.Columns(m).Visible = True Then
                    Hoja.Cells(i + 8, w) = DataGridViewListotl.Rows(i).Cells(m).Value
                    w = w + 1
                End If
            Next
            w = 1
            ProgressBarlist.Value = i
            ' Lets the progress bar repaint during the cell-by-cell Excel writes, which otherwise
            ' block the UI thread.
            Application.DoEvents()
        Next

        Hoja.Rows(7).Font.Bold = 1
        Hoja.Rows(7).HorizontalAlignment = 3

        Hoja.Columns.AutoFit()

        Dim rng = Hoja.Cells(1, 1)
        Dim ww As Double

        ww = rng.Offset(0, 1).Left - rng.Left
        Dim IzquierdaPicture As Single = rng.Left + ww / 2 - 120
        If IzquierdaPicture < 1 Then IzquierdaPicture = 1
        Dim altoCelda As Double
        altoCelda = rng.Offset(1, 0).Top - rng.Top

        Dim TopPicture As Single = rng.Top + altoCelda / 2 - 77.5
        If TopPicture < 1 Then TopPicture = 1

        With Hoja.Cells(3, 2)
            .Font.Bold = True
            .Font.Size = 24
            .WrapText = False
        End With

        ' The title is the caption of the checked listing checkbox. Later checks override earlier
        ' ones, and it stays empty when none is checked.
        Dim LISTADO As String = ""

        If CheckBoxlistcli.Checked = True Then LISTADO = CheckBoxlistcli.Text
        If CheckBoxlisthab.Checked = True Then LISTADO = CheckBoxlisthab.Text
        If CheckBoxlistnoc.Checked = True Then LISTADO = CheckBoxlistnoc.Text

        Hoja.Cells(3, 2).value = LISTADO

        Dim carpeta As String = Path.Combine(IO.Path.GetTempPath(), "logopegatina2.PNG")
        ' The resource is written to disk first because AddPicture takes a file path. The PNG in
        ' the temporary folder is rewritten on every export.
        My.Resources.logopegatina2.Save(carpeta)
        ' The logo is placed at a fixed 5,5 points with a 100 by 50 size, with both link and
        ' save-with-document flags set to true.
        Hoja.Shapes.AddPicture(carpeta, Microsoft.Office.Core.MsoTriState.msoCTrue,
                                         Microsoft.Office.Core.MsoTriState.msoCTrue,
                                         5, 5, 100, 50)

        ' Excel is shown with the workbook open and unsaved; the variables are only cleared, not
        ' closed, so the user keeps working in it.
        PP.Application.Visible = True
        Hoja = Nothing
        HH = Nothing
        PP = Nothing
        ProgressBarlist.Visible = False
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Unchecking the other boxes raises their CheckedChanged events, but those handlers act only
    ''' when their own box becomes checked, so there is no loop. Unchecking a box leaves none
    ''' selected.
    ''' </summary>
    Private Sub CheckBoxlistcli_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxlistcli.CheckedChanged
        If CheckBoxlistcli.Checked = True Then
            CheckBoxlisthab.Checked = False
            CheckBoxlistnoc.Checked = False
        End If
    End Sub

    Private Sub CheckBoxlisthab_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxlisthab.CheckedChanged
        If CheckBoxlisthab.Checked = True Then
            CheckBoxlistcli.Checked = False
            CheckBoxlistnoc.Checked = False
        End If
    End Sub

    Private Sub CheckBoxlistnoc_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxlistnoc.CheckedChanged
        If CheckBoxlistnoc.Checked = True Then
            CheckBoxlistcli.Checked = False
            CheckBoxlisthab.Checked = False
        End If
    End Sub

End Class
