' Counts, per worker, the contract days that fall between two picked dates, and splits them into
' days before and days from the date one year after the start date. Typing in the name box fills a
' list of matching workers. Clicking one writes that worker's id and name back, and the id then
' limits the search unless all workers are asked for. The search button loads contracts into the
' contracts grid, clamps each one to the picked range and marks rows whose dates fall inside an
' earlier row of the same worker as not valid. It then sums the valid rows per worker into the
' result grid and the two total labels. The export picture copies the result grid into a new Excel
' sheet with a title and a logo, and two check boxes choose the search mode by unchecking each
' other.
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.IO


''' <summary>
''' The handlers share the two worker boxes: TextBox1VPETTcz carries the worker id used by the
''' search, and TextBox2VPETTcz the name, typed or written back by the list. The search reads only
''' the id box.
''' </summary>
Public Class DiasCotizadosDesdeHasta
    ''' <summary>
    ''' Receives whichever DataTable a grid is bound to just before that grid is cleared, so its
    ''' rows can be emptied; it is overwritten at each clear and read nowhere else.
    ''' </summary>
    Private dtLimpia As New DataTable
    Dim ConexionPrivavia As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
    ''' <summary>
    ''' Used by the name search and the id lookup. SqlDataAdapter.Fill opens it when it is closed
    ''' and closes it again afterwards, so those handlers never call Open or Close on it.
    ''' </summary>
    Dim ConexionSYDANIA As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
    ''' <summary>
    ''' Centre code set from the combo text at each search and spliced into the contract query text,
    ''' so it must only ever receive one of the fixed codes chosen in Buttonbusdias_Click.
    ''' </summary>
    Dim valorCentroVPPcz As Object = ""
    ''' <summary>
    ''' Live name search. From the fourth character on, each change queries company 1's unblocked
    ''' workers whose full name contains the text, and binds the list with the name shown and the
    ''' worker id as value. Shorter text runs nothing and leaves the list as it was.
    ''' </summary>
    Private Sub TextBox2VPETTcz_TextChanged(sender As Object, e As EventArgs) Handles TextBox2VPETTcz.TextChanged
        Me.TopMost = True
        ' Len counts spaces, so four characters including spaces already start a query, while the
        ' search term itself is trimmed.
        If Len(TextBox2VPETTcz.Text) > 3 Then
            ListBox1VPETTcz.Visible = True
            Me.Cursor = Cursors.WaitCursor
            ' Structure rows ('S'), rows with no worker id and blocked workers are left out; a
            ' null trestructura or trbloqueado counts as allowed.
            Dim sqlc05a2 As New SqlCommand("SELECT TRNOMBRECOMPLETO, TRTRABAJADOR FROM TRABAJADOR WHERE (trestructura <> 'S' or trestructura is null) AND 
            (trTRABAJADOR is NOT null) AND (trbloqueado = 'N' or trbloqueado is null) and 
            (trabajador.trnombrecompleto like @nombre) and trempresa = '1' 
            ORDER BY TRNOMBRECOMPLETO", ConexionSYDANIA)
            ' The trimmed text is wrapped in wildcards, so typing 'MART' becomes '%MART%' and
            ' matches that text anywhere in the name.
            sqlc05a2.Parameters.AddWithValue("@nombre", "%" & TextBox2VPETTcz.Text.Trim & "%")
            Dim dtC05a2 As New DataTable
            Dim daC05a2 As New SqlDataAdapter(sqlc05a2)
            Try
                daC05a2.Fill(dtC05a2)
            Catch ex As Exception
                ' A failed query leaves the list bound to its previous results; only the cursor is
                ' restored.
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            ' ListBox1VPETTcz_Click reads SelectedValue as the worker id, so ValueMember must stay
            ' the TRTRABAJADOR column and DisplayMember the name column of this select.
            With ListBox1VPETTcz
                .DataSource = dtC05a2
                .DisplayMember = "TRNOMBRECOMPLETO"
                .ValueMember = "TRTRABAJADOR"
                .Text = "Selecciona Trabajador"
            End With
            Me.Cursor = Cursors.Default
        End If


    End Sub

    ''' <summary>
    ''' Copies the picked worker id into the id box, reloads that worker by id within company 1, and
    ''' writes the stored name and id back into the two boxes.
    ''' </summary>
    Private Sub ListBox1VPETTcz_Click(sender As Object, e As EventArgs) Handles ListBox1VPETTcz.Click
        TextBox1VPETTcz.Text = ListBox1VPETTcz.SelectedValue
        Me.Cursor = Cursors.WaitCursor
        ' When the selected id returns no row the click stops before Rows(0) is read.
        Dim sqlc05onz As New SqlCommand("SELECT TRNUMSS,trtrabajador,TRNOMBRECOMPLETO FROM dbo.Trabajador WHERE TRTRABAJADOR = @trabajador 
        and trEMPRESA = '1'", ConexionSYDANIA)
        ' The id box text is also what the search button binds as @trabajador, so whatever is
        ' written here drives the next search.
        sqlc05onz.Parameters.AddWithValue("@trabajador", TextBox1VPETTcz.Text.Trim)
        Dim dtc05onz As New DataTable
        Dim dac05onzC As New SqlDataAdapter(sqlc05onz)
        Try
            dac05onzC.Fill(dtc05onz)
        Catch ex As Exception
            MsgBox("No se ha podido obtener los datos del trabajador", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        If dtc05onz.Rows.Count = 0 Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        TextBox2VPETTcz.Text = Convert.ToString(dtc05onz.Rows(0).Item("TRNOMBRECOMPLETO"))
        ' The id comes from the fetched row, so it is unaffected by the list being rebound when
        ' the name is written just above.
        TextBox1VPETTcz.Text = Convert.ToString(dtc05onz.Rows(0).Item("trtrabajador"))
        ' Hidden only after the name is written, because writing it raises
        ' TextBox2VPETTcz_TextChanged, which reruns the name search and makes the list visible
        ' again.
        ListBox1VPETTcz.Visible = False
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Runs one of two searches. With CheckBoxvtotz checked, it takes the chosen centre's contracts
    ''' of the typed contract types that touch the picked range. Otherwise it takes type 399 or 300
    ''' contracts of workers whose trfijodiscontinuo is 'S', placed relative to each worker's first
    ''' contract with client 999999. Both modes then clamp every row to the picked dates and mark
    ''' repeated rows N. They write one result row per worker with its days before (A1) and from
    ''' (A2) the date one year after the start date, and add both sums to the labels.
    ''' </summary>
    Private Sub Buttonbusdias_Click(sender As Object, e As EventArgs) Handles Buttonbusdias.Click
        '**************************************************************************************
        '******************************  VER SOLO TOTALES  ************************************
        '**************************************************************************************
        If CheckBoxvtotz.Checked = True Then
            ' Only CheckBoxvtotz picks this mode, so with both mode boxes unchecked the all-days
            ' branch runs and CheckBoxvcliz has no effect here. The labels restart at "0" because
            ' each result row's sums are added onto their text further down.
            Labeltotlis.Text = "0"
            Labelzcuantos.Text = "0"
            DataGridViewdiastra.DataSource = Nothing

            ListBox1VPETTcz.Visible = False

            '***************************** Delegacion  ******************************************************
            'para el centro
            Select Case ComboBoxdelcz.Text
                Case "Madrid"
                    valorCentroVPPcz = "1"
                Case "Guadalajara"
                    valorCentroVPPcz = "19"
                Case "Malaga"
                    valorCentroVPPcz = "2"
                Case "Sevilla"
                    valorCentroVPPcz = "3"
                Case "Servicios internos"
                    valorCentroVPPcz = "99"
                ' Empty or unknown combo text lands here, so a search with no centre picked runs
                ' for code "1"; the other cases map the combo texts to their codes.
                Case Else
                    valorCentroVPPcz = "1"
            End Select
            '*****************************************************************************************************
            '*
            Dim delegacion As String = ""
            Dim strFiltro As String = ""
            '****  Solo un trabajador ******************
            Dim unsoltrab As String = ""
            ' A non-empty id box, filled from the list or typed by hand, limits the query to that
            ' one worker; an empty box leaves all workers of the centre.
            If TextBox1VPETTcz.Text.Trim <> "" Then
                unsoltrab = " and trtrabajador = @trabajador"
                delegacion = ""
            Else
                unsoltrab = ""
            End If

            '*************************************************

            Dim campoclientes As String = ""
            Dim innerclientes As String = ""
            Dim datosinner As String = ""
            ' Example: "300, 399" splits into "300" and " 399". These become the placeholders
            ' @tipo0 and @tipo1 here and are trimmed when bound after the command is built, giving
            ' 'cttipcon in (@tipo0,@tipo1)'. The split runs before the blank check, but a blank
            ' box leaves before the array is used.
            Dim tiposContrato As String() = TextBoxdctipcont.Text.Trim.Split(","c)
            If TextBoxdctipcont.Text.Trim <> "" Then
                Dim nombresTipos As New List(Of String)
                For t As Integer = 0 To tiposContrato.Length - 1
                    nombresTipos.Add("@tipo" & t)
                Next
                strFiltro = " and cttipcon in (" & String.Join(",", nombresTipos) & ")"
            Else
                ' Leaves after the labels were reset and the contracts grid unbound above; the
                ' result grid keeps its previous content.
                MsgBox("Hay que poner al menos un tipo de contrato")
                Exit Sub
            End If
            campoclientes = " ,clcodigo, clnombre, cclnumss"
            innerclientes = " inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente inner join cencli on cclempresa = ctempresa and ctcentro = cclcentro and cclcodigo = ctcliente"


            Dim fechas As String = ""
            ' The dates go into the SQL as text: Mid(Value, 1, 10) takes the first ten characters
            ' of the current-culture date string. SQL Server parses them with its own date
            ' settings. A contract is kept when its start, or its end (real, else planned), lies
            ' in the range, or when it starts before desde and ends after hasta.
            fechas = " AND ((ctfechaini between '" & Mid(DateTimePickerfechaD.Value, 1, 10) & "' and '" & Mid(DateTimePickerfechah.Value, 1, 10) & "') 
            or ((ISNULL(ctfechafinreal,ctfechafinprev)) between '" & Mid(DateTimePickerfechaD.Value, 1, 10) & "' and '" & Mid(DateTimePickerfechah.Value, 1, 10) & "') or (ctfechaini < @desde and ISNULL(ctfechafinreal,ctfechafinprev) > @hasta))"

            Me.Cursor = Cursors.WaitCursor
            '************* Reviso contratos  ************************************************************
            Dim ConexionTTIx As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
            ' A fresh connection is opened for the contract query and closed in the Finally of the
            ' fill, whether the fill succeeds or fails.
            ConexionTTIx.Open()
            '*********************************  Vacio la datagrid de datos *********************


            dtLimpia = DirectCast(DataGridViewdiastra.DataSource, DataTable)
            If dtLimpia IsNot Nothing Then
                dtLimpia.Rows.Clear()
            End If
            DataGridViewdiastra.DataSource = Nothing
            '************************************************************************************
            Dim todosdatostriz As String = ""
            ' Client columns come back empty and fecha_origen/fecha_fin carry the picked dates as
            ' text. This gives the select the same twelve columns, in the same order, as the
            ' all-days queries, so one layout serves both. Ordering by worker, then start, then
            ' end descending puts each contract ahead of the later rows of the same worker that
            ' the forward scan below compares with it.
            todosdatostriz = "select distinct cttrabajador, trnombrecompleto,'' as clcodigo,'' as clcentro, '' as clnombre, ctfechaini,ISNULL(ctfechafinreal,ctfechafinprev) as fechafin,0 as dias,'S' as valido 
            ,'" & Mid(DateTimePickerfechaD.Value, 1, 10) & "' as fecha_origen,'" & Mid(DateTimePickerfechah.Value, 1, 10) & "' as fecha_fin,'' as cclnumss
            from contra inner join no3001.dbo.trabajador on trempresa = ctempresa and cttrabajador = trtrabajador
		    WHERE ctempresa = 1 " & strFiltro & "
		    and ctcentro = '" & valorCentroVPPcz & "' " & unsoltrab & " and ctcliente <> 999999 
		    " & fechas & "
            ORDER BY cttrabajador,ctfechaini,ISNULL(ctfechafinreal,ctfechafinprev) desc"

            Dim cx0 As New SqlCommand(todosdatostriz, ConexionTTIx)
            ' @trabajador is bound even when the id box is empty and the query text never refers
            ' to it; the type values are bound in the same index order as their placeholders.
            cx0.Parameters.AddWithValue("@trabajador", TextBox1VPETTcz.Text.Trim)
            ' @desde and @hasta carry only the date part of the pickers, while the other bounds in
            ' fechas are spliced in as text.
            cx0.Parameters.AddWithValue("@desde", DateTimePickerfechaD.Value.Date)
            cx0.Parameters.AddWithValue("@hasta", DateTimePickerfechah.Value.Date)
            For t As Integer = 0 To tiposContrato.Length - 1
                cx0.Parameters.AddWithValue("@tipo" & t, tiposContrato(t).Trim)
            Next
            Dim dac05x As New SqlDataAdapter(cx0)
            Dim dtc5x As New DataTable
            Try
                dac05x.Fill(dtc5x)
            Catch ex As Exception
                MsgBox("Error al buscar los dias de los trabajadores" & vbLf & ex.Message, MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            Finally
                ConexionTTIx.Close()
            End Try
            ' Binding builds the columns from the DataTable in select order, and the index-based
            ' headers below assume it: 0 worker id, 1 name, 2 to 4 client fields, 5 start, 6 end,
            ' 7 days, 8 valid flag, 9 and 10 origin dates, 11 hidden. Reordering the select breaks
            ' this block.
            DataGridViewdiastra.DataSource = dtc5x
            DataGridViewdiastra.Columns(0).HeaderText = "SYDANIA"
            DataGridViewdiastra.Columns(0).Width = 60
            DataGridViewdiastra.Columns(1).HeaderText = "Trabajador"
            DataGridViewdiastra.Columns(1).Width = 250
            DataGridViewdiastra.Columns(2).HeaderText = "Cent"
            DataGridViewdiastra.Columns(2).Width = 35
            DataGridViewdiastra.Columns(3).HeaderText = "Cli"
            DataGridViewdiastra.Columns(3).Width = 50
            DataGridViewdiastra.Columns(4).HeaderText = "Cliente"
            DataGridViewdiastra.Columns(4).Width = 150
            DataGridViewdiastra.Columns(5).HeaderText = "Inicio"
            DataGridViewdiastra.Columns(5).Width = 80
            DataGridViewdiastra.Columns(6).HeaderText = "fin"
            DataGridViewdiastra.Columns(6).Width = 80
            DataGridViewdiastra.Columns(7).HeaderText = "Días"
            DataGridViewdiastra.Columns(7).Width = 50
            DataGridViewdiastra.Columns(8).HeaderText = "VL"
            DataGridViewdiastra.Columns(8).Width = 30
            DataGridViewdiastra.Columns(9).HeaderText = "Origen"
            DataGridViewdiastra.Columns(9).Width = 80
            DataGridViewdiastra.Columns(10).HeaderText = "Origen fin"
            DataGridViewdiastra.Columns(10).Width = 80
            DataGridViewdiastra.Columns(11).Visible = False
            For i As Integer = 0 To 10
                DataGridViewdiastra.Columns(i).HeaderCell.Style.BackColor = Color.Orange
            Next
            '************************************************************************************
            Dim entrod1 As Date
            Dim entrod2 As Date
            Dim dias As Integer = 0
            Dim actos As Integer = 0
            Dim totallis As Integer = 0
            Dim tra As String = ""
            Dim clien As String = ""
            Dim traant As Integer = 0
            Dim ictrab As Integer = 0
            '*************************************************************************************
            ProgressBarcx1.Maximum = DataGridViewdiastra.Rows.Count
            ' First pass: each row takes the desde date as its origin, its start and end are
            ' clamped to the picked range, and its inclusive day count is stored in dias. Example:
            ' desde 1 March and a contract from 15 February to 10 March give start 1 March and
            ' dias = 9 + 1 = 10.
            For Each dgvrz As DataGridViewRow In DataGridViewdiastra.Rows
                dgvrz.Cells("fecha_origen").Value = Mid(DateTimePickerfechaD.Value, 1, 10)
                ' Mid(…, 1, 10) keeps the first ten characters of the value's text, which is the
                ' date alone only when the current culture writes dates in a ten-character form
                ' such as dd/MM/yyyy.
                Dim fecini As Date = Mid(dgvrz.Cells("ctfechaini").Value, 1, 10)
                Dim fecdesde As Date = Mid(DateTimePickerfechaD.Value, 1, 10)
                Dim fecfin As Date = Mid(dgvrz.Cells("fechafin").Value, 1, 10)
                Dim fechahasta As Date = Mid(DateTimePickerfechah.Value, 1, 10)
                If fecini < fecdesde Then
                    dgvrz.Cells("ctfechaini").Value = Mid(DateTimePickerfechaD.Value, 1, 10)
                End If
                If fecfin > fechahasta Then
                    dgvrz.Cells("fechafin").Value = Mid(DateTimePickerfechah.Value, 1, 10)
                End If

                Dim entrad1 As Date
                Dim entrad2 As Date
                Dim entrado As Date
                entrad1 = dgvrz.Cells("ctfechaini").Value
                entrad2 = dgvrz.Cells("fechafin").Value
                entrado = dgvrz.Cells("fecha_origen").Value
                ' The worker id must convert to Integer; the scan below compares the ids of the
                ' following rows with it.
                Dim entrot As Integer = dgvrz.Cells("cttrabajador").Value

                dgvrz.Cells("dias").Value = DateDiff(DateInterval.Day, entrad1, entrad2) + 1

                entrad1 = dgvrz.Cells("ctfechaini").Value
                entrad2 = dgvrz.Cells("fechafin").Value
                entrado = dgvrz.Cells("fecha_origen").Value
                entrot = dgvrz.Cells("cttrabajador").Value
                ' ictrab counts the rows seen so far, so after this step it is the index of the
                ' row just after dgvrz, where the forward scan starts.
                ictrab = ictrab + 1
                dgvrz.Cells("dias").Value = DateDiff(DateInterval.Day, entrad1, entrad2) + 1
                If ProgressBarcx1.Value < DataGridViewdiastra.Rows.Count Then
                    ProgressBarcx1.Value += 1
                Else
                    ProgressBarcx1.Value = DataGridViewdiastra.Rows.Count
                End If
                actos += dgvrz.Cells("dias").Value
                '********************* Poner rojo los que hay dias seguidos del mismo contrato
                For i = 0 To DataGridViewdiastra.Rows.Count - 1


                    ' Forward scan over the rows after dgvrz, at index ictrab + i. Rows are
                    ' ordered by worker id and the ids are compared as numbers, so a lower id is
                    ' skipped and a higher one ends the scan. A later row of the same worker that
                    ' lies wholly inside dgvrz's clamped range, and is still S, is painted red in
                    ' its day, date, id and name cells and set to N. dgvrz marks others whatever
                    ' its own flag.
                    If ictrab + i >= DataGridViewdiastra.Rows.Count Then
                        Exit For
                    End If
                    If Convert.ToString(DataGridViewdiastra.Rows(ictrab + i).Cells("cttrabajador").Value) < entrot Then
                        Continue For
                    ElseIf Convert.ToString(DataGridViewdiastra.Rows(ictrab + i).Cells("cttrabajador").Value) > entrot Then
                        Exit For
                    End If
                    ' Example: one worker's rows cover 1 to 31 March and 10 to 20 March. While
                    ' dgvrz is the first, the second lies wholly inside it, so it turns red and N
                    ' and is left out of the sums below.
                    If CDate(Mid(Convert.ToString(DataGridViewdiastra.Rows(ictrab + i).Cells("ctfechaini").Value), 1, 10)) >= entrad1 And CDate(Mid(Convert.ToString(DataGridViewdiastra.Rows(ictrab + i).Cells("fechafin").Value), 1, 10)) <= entrad2 And Convert.ToString(DataGridViewdiastra.Rows(ictrab + i).Cells("valido").Value) = "S" And entrot = Convert.ToString(DataGridViewdiastra.Rows(ictrab + i).Cells("cttrabajador").Value) Then
                        dias += 0
                        DataGridViewdiastra.Rows(ictrab + i).Cells("dias").Style.BackColor = Color.Red
                        DataGridViewdiastra.Rows(ictrab + i).Cells("ctfechaini").Style.BackColor = Color.Red
                        DataGridViewdiastra.Rows(ictrab + i).Cells("fechafin").Style.BackColor = Color.Red
                        DataGridViewdiastra.Rows(ictrab + i).Cells("cttrabajador").Style.BackColor = Color.Red
                        DataGridViewdiastra.Rows(ictrab + i).Cells("trnombrecompleto").Style.BackColor = Color.Red
                        DataGridViewdiastra.Rows(ictrab + i).Cells("valido").Value = "N"
                    Else
                        If entrad2 > DateTimePickerfechah.Value Then
                            dias += DateDiff(DateInterval.Day, entrad1, DateTimePickerfechah.Value) + 1
                        Else
                            dias += DateDiff(DateInterval.Day, entrad1, entrad2) + 1
                        End If
                    End If

                    If i >= DataGridViewdiastra.Rows.Count Then
                        i = 0
                        Exit For
                    End If

                Next
                '**************************************************************************************************
                entrod1 = Mid(dgvrz.Cells("ctfechaini").Value, 1, 10)
                entrod2 = Mid(dgvrz.Cells("fechafin").Value, 1, 10)

                tra = dgvrz.Cells("cttrabajador").Value
                clien = dgvrz.Cells("clcodigo").Value
            Next
            '*******************************************************  PASO A LA DATAGRID DEL ISNERTO FINAL *************************************
            DataGridViewctfinal.Select()
            '****************************************************************************************************************************************
            Dim tra1 As String = ""
            Dim cli1 As String = ""
            ' Reading row 0 is how an empty result is caught: with no rows it throws, a message is
            ' shown and the search ends, leaving the contracts grid bound to the empty table.
            Try
                ' tra1 and cli1 hold the worker group being summed; the grouping loop compares
                ' every row's worker against tra1.
                tra1 = Convert.ToString(dtc5x.Rows(0).Item("cttrabajador"))
                cli1 = Convert.ToString(dtc5x.Rows(0).Item("clcodigo"))
            Catch ex As Exception
                MsgBox("No encuentro nada")
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            Dim ict As Integer = 0
            ' a1 sums the current worker's days before the boundary one year after the origin, and
            ' a2 the days from that boundary on; both are written out and reset at each worker
            ' change.
            Dim a1 As Integer = 0
            Dim a2 As Integer = 0
            '*******************************************************************
            'Vacio la datagrid final
            '*******************************************************************
            dtLimpia = DirectCast(DataGridViewctfinal.DataSource, DataTable)
            If dtLimpia IsNot Nothing Then
                dtLimpia.Rows.Clear()
            End If
            ' The result grid is unbound, so its columns and rows are dropped and the ten columns
            ' rebuilt on every search; the cell indexes 0 to 9 written below follow this order.
            DataGridViewctfinal.Columns.Clear()
            DataGridViewctfinal.Rows.Clear()
            '*********************************
            '********************************************************************************************************************************************
            DataGridViewctfinal.Columns.Add("columCli", "Cli")
            DataGridViewctfinal.Columns.Add("columCliente", "Cliente")
            DataGridViewctfinal.Columns.Add("columCCC", "CCC")
            DataGridViewctfinal.Columns.Add("columSYDANIA", "SYDANIA")
            DataGridViewctfinal.Columns.Add("columTrabajador", "Trabajador")
            DataGridViewctfinal.Columns.Add("columorigen", "Origen")
            DataGridViewctfinal.Columns.Add("columDias", "Dias A1")
            DataGridViewctfinal.Columns.Add("columorigen2", "Origen")
            DataGridViewctfinal.Columns.Add("columDias2", "Dias A2")
            DataGridViewctfinal.Columns.Add("columfecha", "Fecha")
            ' tventro is the contracts row count before grouping. The loop adds rows only to the
            ' result grid, so the count still matches afterwards and the last worker is written
            ' after the loop.
            Dim tventro As Integer = DataGridViewdiastra.Rows.Count
            Dim fechatinical As Object = Nothing
            ' Second pass: sums each worker's valid rows into a1 and a2. When a row of another
            ' worker appears, the finished worker's result row is written, the sums reset and the
            ' counter stepped back. VB uses the changed counter when Next adds one, so that row is
            ' summed again under the new tra1.
            For i = 0 To DataGridViewdiastra.Rows.Count - 1
                If DataGridViewdiastra.Rows(i).Cells("valido").Value = "N" Then
                    Continue For
                End If

                If tra1 = DataGridViewdiastra.Rows(i).Cells("cttrabajador").Value Then
                    tra1 = DataGridViewdiastra.Rows(i).Cells("cttrabajador").Value
                    ' fechatinical is the span in days from the origin, which the first pass set
                    ' to desde, to hasta; over 365 means the range reaches the second year.
                    ' Example: a hasta 546 days after desde gives 546, so rows are split at desde
                    ' plus one year.
                    fechatinical = DateDiff(DateInterval.Day, CDate(DataGridViewdiastra.Rows(i).Cells("fecha_origen").Value), DateTimePickerfechah.Value)
                    ' A negative span means hasta is earlier than desde; such rows add nothing to
                    ' either sum.
                    If fechatinical < 0 Then
                        Continue For
                    End If
                    ' In a range longer than a year, a row starting after the boundary belongs
                    ' wholly to a2, counted inclusively and ending at hasta when its end passes
                    ' it.
                    If fechatinical > 365 And DataGridViewdiastra.Rows(i).Cells("ctfechaini").Value > DateAdd("yyyy", 1, DataGridViewdiastra.Rows(i).Cells("fecha_origen").Value) Then
                        If DataGridViewdiastra.Rows(i).Cells("fechafin").Value > DateTimePickerfechah.Value Then
                            a2 = a2 + DateDiff(DateInterval.Day, CDate(DataGridViewdiastra.Rows(i).Cells("ctfechaini").Value), DateTimePickerfechah.Value) + 1
                        Else
                            a2 = a2 + DateDiff(DateInterval.Day, CDate(DataGridViewdiastra.Rows(i).Cells("ctfechaini").Value), CDate(DataGridViewdiastra.Rows(i).Cells("fechafin").Value)) + 1
                        End If
                    Else
                        ' When the end lies past hasta, the days before the boundary go to a1 and
                        ' those from it to hasta go to a2, or all go to a1 when the end doesn't
                        ' pass the boundary; these counts carry no +1.
                        If DataGridViewdiastra.Rows(i).Cells("fechafin").Value > DateTimePickerfechah.Value Then
                            If DataGridViewdiastra.Rows(i).Cells("fechafin").Value > DateAdd("yyyy", 1, DataGridViewdiastra.Rows(i).Cells("fecha_origen").Value) Then
                                a1 = a1 + DateDiff(DateInterval.Day, CDate(DataGridViewdiastra.Rows(i).Cells("ctfechaini").Value), DateAdd("yyyy", 1, DataGridViewdiastra.Rows(i).Cells("fecha_origen").Value))
                                a2 = a2 + DateDiff(DateInterval.Day, DateAdd("yyyy", 1, DataGridViewdiastra.Rows(i).Cells("fecha_origen").Value), DateTimePickerfechah.Value)
                            Else
                                a1 = a1 + DateDiff(DateInterval.Day, CDate(DataGridViewdiastra.Rows(i).Cells("ctfechaini").Value), DateTimePickerfechah.Value)
                            End If
                        Else

                            ' End on or before hasta: a row starting on or after the boundary puts
                            ' its inclusive day count wholly in a2.
                            If DataGridViewdiastra.Rows(i).Cells("ctfechaini").Value >= DateAdd("yyyy", 1, DataGridViewdiastra.Rows(i).Cells("fecha_origen").Value) Then
                                a2 = a2 + DateDiff(DateInterval.Day, CDate(DataGridViewdiastra.Rows(i).Cells("ctfechaini").Value), CDate(DataGridViewdiastra.Rows(i).Cells("fechafin").Value)) + 1
                            Else
                                ' Here the contract starts before the boundary; a start on the
                                ' boundary is counted in a2 above.
                                If DataGridViewdiastra.Rows(i).Cells("ctfechaini").Value < DateAdd("yyyy", 1, DataGridViewdiastra.Rows(i).Cells("fecha_origen").Value) Then
                                    ' A row crossing the boundary is split with the boundary day
                                    ' in a2. Example: origin 1 January and a row from 1 December
                                    ' to 31 January of the next year give a1 += 31 and a2 += 30 +
                                    ' 1 = 31, together the row's 62 inclusive days.
                                    If DataGridViewdiastra.Rows(i).Cells("fechafin").Value > DateAdd("yyyy", 1, DataGridViewdiastra.Rows(i).Cells("fecha_origen").Value) Then
                                        a1 = a1 + DateDiff(DateInterval.Day, CDate(DataGridViewdiastra.Rows(i).Cells("ctfechaini").Value), DateAdd("yyyy", 1, DataGridViewdiastra.Rows(i).Cells("fecha_origen").Value))
                                        a2 = a2 + DateDiff(DateInterval.Day, DateAdd("yyyy", 1, DataGridViewdiastra.Rows(i).Cells("fecha_origen").Value), CDate(DataGridViewdiastra.Rows(i).Cells("fechafin").Value)) + 1
                                        Continue For
                                    Else
                                        ' A row ending on or before the boundary adds its
                                        ' inclusive day count to a1.
                                        a1 = a1 + DateDiff(DateInterval.Day, CDate(DataGridViewdiastra.Rows(i).Cells("ctfechaini").Value), CDate(DataGridViewdiastra.Rows(i).Cells("fechafin").Value)) + 1
                                    End If
                                End If

                            End If
                        End If

                    End If
                Else
                    If tra1 = DataGridViewdiastra.Rows(i).Cells("cttrabajador").Value And cli1 = DataGridViewdiastra.Rows(i).Cells("clcodigo").Value Then
                        Continue For
                    End If

                    If i = 0 Then
                        If a1 = 0 And fechatinical <= 365 Then
                            a1 = a1 + DataGridViewdiastra.Rows(i).Cells("dias").Value
                        End If

                        If a2 = 0 And fechatinical > 365 And DataGridViewdiastra.Rows(i).Cells("ctfechaini").Value > DateAdd("yyyy", 1, DataGridViewdiastra.Rows(i).Cells("fecha_origen").Value) Then
                            a2 = a2 + DataGridViewdiastra.Rows(i).Cells("dias").Value
                        End If
                    End If

                    ' A finished worker whose valid rows added nothing to either sum takes the day
                    ' count of row i - 1, the last grid row before the new worker, in a1.
                    If a1 = 0 And a2 = 0 Then
                        a1 = a1 + DataGridViewdiastra.Rows(i - 1).Cells("dias").Value
                    End If
                    '**************************************************************************************************************************************
                    DataGridViewctfinal.Rows.Add()
                    If i > 0 Then
                        DataGridViewctfinal.Rows(ict).Cells(0).Value = ""
                        DataGridViewctfinal.Rows(ict).Cells(1).Value = ""
                        DataGridViewctfinal.Rows(ict).Cells(2).Value = ""
                        DataGridViewctfinal.Rows(ict).Cells(3).Value = DataGridViewdiastra.Rows(i - 1).Cells("cttrabajador").Value
                        DataGridViewctfinal.Rows(ict).Cells(4).Value = DataGridViewdiastra.Rows(i - 1).Cells("trnombrecompleto").Value
                        DataGridViewctfinal.Rows(ict).Cells(5).Value = DataGridViewdiastra.Rows(i - 1).Cells("fecha_origen").Value
                        DataGridViewctfinal.Rows(ict).Cells(6).Value = a1
                        ' + between the Integer a1 and the label text adds numerically under VB's
                        ' loose typing, so the label keeps a running total: a1 = 40 on a label
                        ' showing "100" leaves "140".
                        Labeltotlis.Text = a1 + Labeltotlis.Text
                        DataGridViewctfinal.Rows(ict).Cells(7).Value = DateAdd("yyyy", 1, DataGridViewdiastra.Rows(i - 1).Cells("fecha_origen").Value)
                        DataGridViewctfinal.Rows(ict).Cells(8).Value = a2
                        Labelzcuantos.Text = a2 + Labelzcuantos.Text
                        DataGridViewctfinal.Rows(ict).Cells(9).Value = Mid(DateTimePickerfechaD.Value, 1, 10)
                    Else
                        ' Reached only with i = 0, where no row i - 1 exists, so the row's own
                        ' values fill the result row.
                        DataGridViewctfinal.Rows(ict).Cells(0).Value = ""
                        DataGridViewctfinal.Rows(ict).Cells(1).Value = ""
                        DataGridViewctfinal.Rows(ict).Cells(2).Value = ""
                        DataGridViewctfinal.Rows(ict).Cells(3).Value = DataGridViewdiastra.Rows(i).Cells("cttrabajador").Value
                        DataGridViewctfinal.Rows(ict).Cells(4).Value = DataGridViewdiastra.Rows(i).Cells("trnombrecompleto").Value
                        DataGridViewctfinal.Rows(ict).Cells(5).Value = DataGridViewdiastra.Rows(i).Cells("fecha_origen").Value
                        DataGridViewctfinal.Rows(ict).Cells(6).Value = a1
                        Labeltotlis.Text = a1 + Labeltotlis.Text
                        DataGridViewctfinal.Rows(ict).Cells(7).Value = DateAdd("yyyy", 1, DataGridViewdiastra.Rows(i).Cells("fecha_origen").Value)
                        DataGridViewctfinal.Rows(ict).Cells(8).Value = a2
                        Labelzcuantos.Text = a2 + Labelzcuantos.Text
                        DataGridViewctfinal.Rows(ict).Cells(9).Value = Mid(DateTimePickerfechaD.Value, 1, 10)
                    End If

                    ict = ict + 1
                    '***************************************************************************************************************************************
                    a1 = 0
                    a2 = 0
                    tra1 = DataGridViewdiastra.Rows(i).Cells("cttrabajador").Value
                    cli1 = DataGridViewdiastra.Rows(i).Cells("clcodigo").Value
                    'vuelvo a procesar la misma fila con el nuevo trabajador
                    i = i - 1
                End If
            Next
            ' The loop writes a worker only when a later worker appears, so the last worker's sums
            ' are written here from the last contracts row. An empty result already ended the
            ' search at the row-0 read, so tventro - 1 is a valid index.
            If tventro = DataGridViewdiastra.Rows.Count Then
                DataGridViewctfinal.Rows.Add()
                DataGridViewctfinal.Rows(ict).Cells(0).Value = ""
                DataGridViewctfinal.Rows(ict).Cells(1).Value = ""
                DataGridViewctfinal.Rows(ict).Cells(2).Value = ""
                DataGridViewctfinal.Rows(ict).Cells(3).Value = DataGridViewdiastra.Rows(tventro - 1).Cells("cttrabajador").Value
                DataGridViewctfinal.Rows(ict).Cells(4).Value = DataGridViewdiastra.Rows(tventro - 1).Cells("trnombrecompleto").Value
                ' a1 is an Integer, so "0" is compared as a number. A last worker with no
                ' days in either year takes the days of their last row, as at a worker change.
                If a1 = "0" And a2 = 0 Then
                    a1 = DataGridViewdiastra.Rows(tventro - 1).Cells("dias").Value
                End If
                DataGridViewctfinal.Rows(ict).Cells(5).Value = DataGridViewdiastra.Rows(tventro - 1).Cells("fecha_origen").Value
                DataGridViewctfinal.Rows(ict).Cells(6).Value = a1
                Labeltotlis.Text = a1 + Labeltotlis.Text
                DataGridViewctfinal.Rows(ict).Cells(7).Value = DateAdd("yyyy", 1, DataGridViewdiastra.Rows(tventro - 1).Cells("fecha_origen").Value)
                DataGridViewctfinal.Rows(ict).Cells(8).Value = a2
                Labelzcuantos.Text = a2 + Labelzcuantos.Text
                DataGridViewctfinal.Rows(ict).Cells(9).Value = Mid(DateTimePickerfechaD.Value, 1, 10)
            End If
            ict = 0
            Me.Cursor = Cursors.Default
            '************************************************************************************************************************
            '*****************  Estudio todas las personas que han trabajado para este centro, dias, fecha inico, fecha fin meses trabajados etc
            '************************************************************************************************************************
            '************************************************************************************************************************

            '**************************************************************************************
            '******************************  NORMAL ***********************************************
            '**************************************************************************************
        Else
            '********************************************  VER TODOS LOS DIAS   **************************************************************
            Labeltotlis.Text = "0"
            Labelzcuantos.Text = "0"
            ' All-days mode needs a worker id unless CheckBoxtodostra asks for every worker;
            ' without either, only a message is shown, after the labels were reset.
            If TextBox1VPETTcz.Text.Trim = "" And CheckBoxtodostra.Checked = False Then
                MsgBox("Falta poner el trabajador")
            Else
                DataGridViewdiastra.DataSource = Nothing

                ListBox1VPETTcz.Visible = False
                '********************************************************************************************************
                '*
                Dim delegacion As String = ""
                Dim ibsq As String = ""
                '****  Solo un trabajador ******************
                Dim unsoltrab As String = ""
                If TextBox1VPETTcz.Text.Trim <> "" Then
                    unsoltrab = " and trtrabajador = @trabajador"
                    delegacion = ""
                Else
                    unsoltrab = ""
                End If

                '*************************************************
                'para el centro
                Select Case ComboBoxdelcz.Text
                    Case "Madrid"
                        valorCentroVPPcz = "1"
                    Case "Guadalajara"
                        valorCentroVPPcz = "19"
                    Case "Malaga"
                        valorCentroVPPcz = "2"
                    Case "Sevilla"
                        valorCentroVPPcz = "3"
                    Case "Servicios internos"
                        valorCentroVPPcz = "99"
                    ' Same mapping and fallback as the totals mode; here the code only reaches the
                    ' single-worker query, through clcentro.
                    Case Else
                        valorCentroVPPcz = "1"
                End Select
                '*************************************************
                Dim campoclientes As String = ""
                Dim innerclientes As String = ""
                Dim datosinner As String = ""

                campoclientes = " ,clcodigo, clnombre, cclnumss"
                innerclientes = " inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente inner join cencli on cclempresa = ctempresa and ctcentro = cclcentro and cclcodigo = ctcliente"

                Dim fechas As String = ""
                ' Keeps contracts starting from the worker's first client-999999 contract of type
                ' 399 or 300 that begins on or after the fixed date in the text. The window runs
                ' up to DATEADD(YEAR, 2, …) - 1, which is one day less for a datetime value.
                ' trtrabajador and trempresa refer to the outer query's worker. A worker with no
                ' such contract gets NULL bounds, and BETWEEN with NULL keeps none of their rows.
                fechas = " AND ctfechaini between (select top 1 ctfechaini from no3001.dbo.contra where ctcliente = 999999 and ctempresa = 1 and ctfechaini >='31/3/2022'
        --and (ctfechafinreal is null) 
        and (cttipcon = 399 or cttipcon = 300) and trtrabajador = cttrabajador
        and ctempresa = trempresa  order by ctfechaini) and (DATEADD(YEAR,2,(select top 1 ctfechaini from no3001.dbo.contra where ctcliente = 999999 and ctempresa = 1 and ctfechaini >='31/3/2022'
		--and (ctfechafinreal is null) 
        and (cttipcon = 399 or cttipcon = 300) and trtrabajador = cttrabajador
		and ctempresa = trempresa  order by ctfechaini))-1)"

                Me.Cursor = Cursors.WaitCursor
                '************* Reviso contratos  ************************************************************
                '*********************************  Vacio la datagrid de datos *********************
                Dim ConexionTTIx As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
                ConexionTTIx.Open()
                dtLimpia = DirectCast(DataGridViewdiastra.DataSource, DataTable)
                If dtLimpia IsNot Nothing Then
                    dtLimpia.Rows.Clear()
                End If
                DataGridViewdiastra.DataSource = Nothing

                '*****************************************************************************************************
                Dim todosdatostriz As String = ""


                ' Single-worker query: the chosen centre through clcentro, @trabajador (never
                ' blank here, given the check above), cencli rows not blocked, a non-null cclnumss
                ' and the fechas window. fecha_origen is the start of the worker's first
                ' qualifying 999999 contract and fecha_fin one year later less 1, though the first
                ' pass below overwrites fecha_origen.
                If CheckBoxtodostra.Checked = False Then
                    todosdatostriz = "select distinct cttrabajador, trnombrecompleto,clcodigo,clcentro, clnombre, ctfechaini,ISNULL(ctfechafinreal,ctfechafinprev) as fechafin,0 as dias,'S' as valido 
        ,(select top 1 ctfechaini from no3001.dbo.contra where ctcliente = 999999 and ctempresa = 1 and ctfechaini >='31/3/2022'
        --and (ctfechafinreal is null or ctfechafinreal >= '30/3/2023') 
        and (cttipcon = 399 or cttipcon = 300) and trtrabajador = cttrabajador
        and ctempresa = trempresa  order by ctfechaini) as fecha_origen,DATEADD(YEAR,1,(select top 1 ctfechaini from no3001.dbo.contra where ctcliente = 999999 and ctempresa = 1 and ctfechaini >='31/3/2022'
        --and (ctfechafinreal is null or ctfechafinreal >= '30/3/2023') 
        and (cttipcon = 399 or cttipcon = 300) and trtrabajador = cttrabajador
        and ctempresa = trEMPRESA  order by ctfechaini))-1 as fecha_fin,cclnumss
        from contra inner join no3001.dbo.trabajador on trempresa = ctempresa and cttrabajador = trtrabajador
		inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
		inner join cencli on cclempresa = ctempresa and ctcentro = cclcentro and cclcodigo = ctcliente
        WHERE ctempresa = 1 and trfijodiscontinuo = 'S' and (cttipcon = 399 or cttipcon = 300) 
		and clcentro = '" & valorCentroVPPcz & "' and cttrabajador = @trabajador and cclnumss is not null and ctcliente <> 999999 
		and (cclbloqueado = 'N' or cclbloqueado is null)
        " & fechas & " " & unsoltrab & "
        ORDER BY cttrabajador,clcentro,clcodigo,ctfechaini,ISNULL(ctfechafinreal,ctfechafinprev) desc"
                Else
                    ' Every-worker query: same columns and the same window written inline, without
                    ' the centre, worker and cclbloqueado conditions, so @trabajador is bound but
                    ' not used.
                    todosdatostriz = "select distinct cttrabajador, trnombrecompleto,clcodigo,clcentro, clnombre, ctfechaini,ISNULL(ctfechafinreal,ctfechafinprev) as fechafin,0 as dias,'S' as valido  
        ,(select top 1 ctfechaini from no3001.dbo.contra where ctcliente = 999999 and ctempresa = 1 and ctfechaini >='31/3/2022'
        --and (ctfechafinreal is null or ctfechafinreal >= '30/3/2023') 
        and (cttipcon = 399 or cttipcon = 300) and trtrabajador = cttrabajador
        and ctempresa = trempresa  order by ctfechaini) as fecha_origen,DATEADD(YEAR,1,(select top 1 ctfechaini from no3001.dbo.contra where ctcliente = 999999 and ctempresa = 1 and ctfechaini >='31/3/2022'
        --and (ctfechafinreal is null or ctfechafinreal >= '30/3/2023') 
        and (cttipcon = 399 or cttipcon = 300) and trtrabajador = cttrabajador
        and ctempresa = trEMPRESA  order by ctfechaini))-1 as fecha_fin,cclnumss
        from contra inner join no3001.dbo.trabajador on trempresa = ctempresa and cttrabajador = trtrabajador  
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente inner join cencli on cclempresa = ctempresa and ctcentro = cclcentro and cclcodigo = ctcliente
        WHERE ctempresa = 1 and trfijodiscontinuo = 'S' and (cttipcon = 399 or cttipcon = 300)  
        AND ctfechaini between (select top 1 ctfechaini from no3001.dbo.contra where ctcliente = 999999 and ctempresa = 1 and ctfechaini >='31/3/2022'
        --and (ctfechafinreal is null) 
        and (cttipcon = 399 or cttipcon = 300) and trtrabajador = cttrabajador
        and ctempresa = trempresa  order by ctfechaini) and (DATEADD(YEAR,2,(select top 1 ctfechaini from no3001.dbo.contra where ctcliente = 999999 and ctempresa = 1 and ctfechaini >='31/3/2022'
		--and (ctfechafinreal is null) 
        and (cttipcon = 399 or cttipcon = 300) and trtrabajador = cttrabajador
		and ctempresa = trempresa  order by ctfechaini))-1) and ctcliente <> 999999 and cclnumss is not null    
        ORDER BY cttrabajador,clcentro,clcodigo,ctfechaini,ISNULL(ctfechafinreal,ctfechafinprev) desc"
                End If


                Dim cx0 As New SqlCommand(todosdatostriz, ConexionTTIx)
                cx0.Parameters.AddWithValue("@trabajador", TextBox1VPETTcz.Text.Trim)
                Dim dac05x As New SqlDataAdapter(cx0)
                Dim dtc5x As New DataTable
                Try
                    dac05x.Fill(dtc5x)
                Catch ex As Exception
                    MsgBox("Error al buscar los dias de los trabajadores" & vbLf & ex.Message, MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                Finally
                    ConexionTTIx.Close()
                End Try
                ' Same twelve-column layout as the totals mode; the headers set by index depend on
                ' the select order above.
                DataGridViewdiastra.DataSource = dtc5x
                DataGridViewdiastra.Columns(0).HeaderText = "SYDANIA"
                DataGridViewdiastra.Columns(0).Width = 60
                DataGridViewdiastra.Columns(1).HeaderText = "Trabajador"
                DataGridViewdiastra.Columns(1).Width = 250
                DataGridViewdiastra.Columns(2).HeaderText = "Cent"
                DataGridViewdiastra.Columns(2).Width = 35
                DataGridViewdiastra.Columns(3).HeaderText = "Cli"
                DataGridViewdiastra.Columns(3).Width = 50
                DataGridViewdiastra.Columns(4).HeaderText = "Cliente"
                DataGridViewdiastra.Columns(4).Width = 150
                DataGridViewdiastra.Columns(5).HeaderText = "Inicio"
                DataGridViewdiastra.Columns(5).Width = 80
                DataGridViewdiastra.Columns(6).HeaderText = "fin"
                DataGridViewdiastra.Columns(6).Width = 80
                DataGridViewdiastra.Columns(7).HeaderText = "Días"
                DataGridViewdiastra.Columns(7).Width = 50
                DataGridViewdiastra.Columns(8).HeaderText = "VL"
                DataGridViewdiastra.Columns(8).Width = 30
                DataGridViewdiastra.Columns(9).HeaderText = "Origen"
                DataGridViewdiastra.Columns(9).Width = 80
                DataGridViewdiastra.Columns(10).HeaderText = "Origen fin"
                DataGridViewdiastra.Columns(10).Width = 80
                DataGridViewdiastra.Columns(11).Visible = False
                For i As Integer = 0 To 10
                    DataGridViewdiastra.Columns(i).HeaderCell.Style.BackColor = Color.Orange
                Next
                '************************************************************************************
                Dim entrod1 As Date
                Dim entrod2 As Date
                Dim dias As Integer = 0
                Dim actos As Integer = 0
                Dim totallis As Integer = 0
                Dim tra As String = ""
                Dim clien As String = ""
                '*************************************************************************************
                For Each dgvr As DataGridViewRow In DataGridViewdiastra.Rows
                    ' First pass of this mode: fecha_origen is replaced by the desde text, so the
                    ' year split below is measured from desde rather than the query's origin.
                    ' Start and end are clamped and dias stored as in the totals mode.
                    dgvr.Cells("fecha_origen").Value = Mid(DateTimePickerfechaD.Value, 1, 10)
                    If CDate(Mid(dgvr.Cells("ctfechaini").Value, 1, 10)) < CDate(Mid(DateTimePickerfechaD.Value, 1, 10)) Then
                        dgvr.Cells("ctfechaini").Value = Mid(DateTimePickerfechaD.Value, 1, 10)
                    End If
                    If CDate(Mid(dgvr.Cells("fechafin").Value, 1, 10)) > CDate(Mid(DateTimePickerfechah.Value, 1, 10)) Then
                        dgvr.Cells("fechafin").Value = Mid(DateTimePickerfechah.Value, 1, 10)
                    End If

                    Dim entrad1 As Date
                    Dim entrad2 As Date
                    Dim entrado As Date
                    entrad1 = dgvr.Cells("ctfechaini").Value
                    entrad2 = dgvr.Cells("fechafin").Value
                    entrado = dgvr.Cells("fecha_origen").Value
                    ' entrot is untyped here and is turned into text for the comparison with tra.
                    Dim entrot = dgvr.Cells("cttrabajador").Value

                    dgvr.Cells("dias").Value = DateDiff(DateInterval.Day, entrad1, entrad2) + 1
                    actos += dgvr.Cells("dias").Value
                    Dim filaRepetida As Boolean = False
                    ' Each row is compared only with the last kept row (entrod1, entrod2, tra),
                    ' not scanned forward as in the totals mode. tra starts empty, so the first
                    ' row is never marked.
                    For i = 0 To DataGridViewdiastra.Rows.Count - 1
                        ' A start or an end inside the previous kept range marks the row when it
                        ' is still valid and belongs to the same worker as that kept row (tra).
                        If (CDate(Mid(dgvr.Cells("ctfechaini").Value, 1, 10)) >= entrod1 And CDate(Mid(dgvr.Cells("ctfechaini").Value, 1, 10)) <= entrod2 Or CDate(Mid(dgvr.Cells("fechafin").Value, 1, 10)) >= entrod1 And CDate(Mid(dgvr.Cells("fechafin").Value, 1, 10)) <= entrod2) And dgvr.Cells("valido").Value = "S" And Convert.ToString(entrot) = tra Then
                            dias += 0
                            dgvr.Cells("dias").Style.BackColor = Color.Red
                            dgvr.Cells("ctfechaini").Style.BackColor = Color.Red
                            dgvr.Cells("fechafin").Style.BackColor = Color.Red
                            dgvr.Cells("cttrabajador").Style.BackColor = Color.Red
                            dgvr.Cells("trnombrecompleto").Style.BackColor = Color.Red
                            dgvr.Cells("valido").Value = "N"
                            filaRepetida = True
                            Exit For
                        End If
                        entrad1 = dgvr.Cells("ctfechaini").Value
                        entrad2 = dgvr.Cells("fechafin").Value
                        If entrad2 > CDate(Mid(DateTimePickerfechah.Value, 1, 10)) Then
                            dias += DateDiff(DateInterval.Day, entrad1, DateTimePickerfechah.Value) + 1
                        Else
                            dias += DateDiff(DateInterval.Day, entrad1, entrad2) + 1
                        End If
                        ' Rows.Count is at least i on the first pass, so the loop ends after one
                        ' pass either way.
                        If DataGridViewdiastra.Rows.Count >= i Then
                            i = 0
                            Exit For
                        End If
                    Next
                    ' A marked row doesn't replace the kept range, so the next row is compared
                    ' with the same earlier row. With 1 to 31 March kept, rows 5 to 10 March and
                    ' 20 to 25 March are both marked.
                    If filaRepetida Then
                        Continue For
                    End If
                    entrod1 = Mid(dgvr.Cells("ctfechaini").Value, 1, 10)
                    entrod2 = Mid(dgvr.Cells("fechafin").Value, 1, 10)
                    tra = dgvr.Cells("cttrabajador").Value
                Next
                '*******************************************************  PASO A LA DATAGRID DEL ISNERTO FINAL *************************************
                DataGridViewctfinal.Select()
                '****************************************************************************************************************************************
                Dim tra1 As String = ""
                Dim cli1 As String = ""
                Try
                    ' Only tra1 is set here; cli1 stays empty until the first worker change, and a
                    ' missing row 0 ends the search with a message.
                    tra1 = Convert.ToString(dtc5x.Rows(0).Item("cttrabajador"))
                Catch ex As Exception
                    MsgBox("No encuentro nada")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
                Dim ict As Integer = 0
                Dim a1 As Integer = 0
                Dim a2 As Integer = 0
                '*******************************************************************
                'Vacio la datagrid final
                '*******************************************************************
                dtLimpia = DirectCast(DataGridViewctfinal.DataSource, DataTable)
                If dtLimpia IsNot Nothing Then
                    dtLimpia.Rows.Clear()
                End If
                DataGridViewctfinal.Columns.Clear()
                DataGridViewctfinal.Rows.Clear()
                '*********************************

                '********************************************************************************************************************************************
                DataGridViewctfinal.Columns.Add("columCli", "Cli")
                DataGridViewctfinal.Columns.Add("columCliente", "Cliente")
                DataGridViewctfinal.Columns.Add("columCCC", "CCC")
                DataGridViewctfinal.Columns.Add("columSYDANIA", "SYDANIA")
                DataGridViewctfinal.Columns.Add("columTrabajador", "Trabajador")
                DataGridViewctfinal.Columns.Add("columorigen", "Origen")
                DataGridViewctfinal.Columns.Add("columDias", "Dias A1")
                DataGridViewctfinal.Columns.Add("columorigen2", "Origen")
                DataGridViewctfinal.Columns.Add("columDias2", "Dias A2")
                DataGridViewctfinal.Columns.Add("columfecha", "Fecha")
                Dim tventro As Integer = DataGridViewdiastra.Rows.Count
                Dim fechatinical As Object = Nothing
                ' Same year split as the totals branch. On a worker change i is stepped back, so
                ' row i is read again for the new worker; the finished worker's a1/a2 are only
                ' seeded from row i - 1 when still zero.
                For i = 0 To DataGridViewdiastra.Rows.Count - 1
                    If DataGridViewdiastra.Rows(i).Cells("valido").Value = "N" Then
                        Continue For
                    End If

                    If tra1 = DataGridViewdiastra.Rows(i).Cells("cttrabajador").Value Then
                        tra1 = DataGridViewdiastra.Rows(i).Cells("cttrabajador").Value
                        fechatinical = DateDiff(DateInterval.Day, CDate(DataGridViewdiastra.Rows(i).Cells("fecha_origen").Value), DateTimePickerfechah.Value)
                        ' Same rule as the totals mode for a row starting past the boundary in a
                        ' span over 365 days; no negative-span check precedes it in this mode.
                        If fechatinical > 365 And DataGridViewdiastra.Rows(i).Cells("ctfechaini").Value > DateAdd("yyyy", 1, DataGridViewdiastra.Rows(i).Cells("fecha_origen").Value) Then
                            If DataGridViewdiastra.Rows(i).Cells("fechafin").Value > Mid(DateTimePickerfechah.Value, 1, 10) Then
                                a2 = a2 + DateDiff(DateInterval.Day, CDate(DataGridViewdiastra.Rows(i).Cells("ctfechaini").Value), DateTimePickerfechah.Value) + 1
                            Else
                                a2 = a2 + DateDiff(DateInterval.Day, CDate(DataGridViewdiastra.Rows(i).Cells("ctfechaini").Value), CDate(DataGridViewdiastra.Rows(i).Cells("fechafin").Value)) + 1
                            End If
                        Else
                            ' End past hasta: only a1 grows here, from the start to the boundary
                            ' when the end also passes the boundary, else inclusively to hasta; a2
                            ' is left as it is.
                            If DataGridViewdiastra.Rows(i).Cells("fechafin").Value > Mid(DateTimePickerfechah.Value, 1, 10) Then
                                If DataGridViewdiastra.Rows(i).Cells("fechafin").Value > DateAdd("yyyy", 1, DataGridViewdiastra.Rows(i).Cells("fecha_origen").Value) Then
                                    a1 = a1 + DateDiff(DateInterval.Day, CDate(DataGridViewdiastra.Rows(i).Cells("ctfechaini").Value), DateAdd("yyyy", 1, DataGridViewdiastra.Rows(i).Cells("fecha_origen").Value))
                                Else
                                    a1 = a1 + DateDiff(DateInterval.Day, CDate(DataGridViewdiastra.Rows(i).Cells("ctfechaini").Value), DateTimePickerfechah.Value) + 1
                                End If
                            Else
                                ' End within hasta: a row crossing the boundary is split with the
                                ' boundary day in a2, as in the totals mode; otherwise its
                                ' inclusive days go to a1.
                                If DataGridViewdiastra.Rows(i).Cells("fechafin").Value > DateAdd("yyyy", 1, DataGridViewdiastra.Rows(i).Cells("fecha_origen").Value) Then
                                    a1 = a1 + DateDiff(DateInterval.Day, CDate(DataGridViewdiastra.Rows(i).Cells("ctfechaini").Value), DateAdd("yyyy", 1, DataGridViewdiastra.Rows(i).Cells("fecha_origen").Value))
                                    a2 = a2 + DateDiff(DateInterval.Day, DateAdd("yyyy", 1, DataGridViewdiastra.Rows(i).Cells("fecha_origen").Value), CDate(DataGridViewdiastra.Rows(i).Cells("fechafin").Value)) + 1
                                Else
                                    a1 = a1 + DateDiff(DateInterval.Day, CDate(DataGridViewdiastra.Rows(i).Cells("ctfechaini").Value), CDate(DataGridViewdiastra.Rows(i).Cells("fechafin").Value)) + 1
                                End If
                            End If
                        End If
                    Else
                        ' fechatinical still holds the span of the last row summed, which belongs
                        ' to the finished worker, and decides whether a zero sum is seeded into a1
                        ' or a2.
                        If a1 = 0 And fechatinical <= 365 Then
                            a1 = a1 + DataGridViewdiastra.Rows(i - 1).Cells("dias").Value
                        End If

                        If a2 = 0 And fechatinical > 365 And DataGridViewdiastra.Rows(i - 1).Cells("ctfechaini").Value > DateAdd("yyyy", 1, DataGridViewdiastra.Rows(i - 1).Cells("fecha_origen").Value) Then
                            a2 = a2 + DataGridViewdiastra.Rows(i - 1).Cells("dias").Value
                        End If

                        ' A worker still at zero in both sums gets the day count of row i - 1 in
                        ' a1.
                        If a1 = 0 And a2 = 0 Then
                            a1 = a1 + DataGridViewdiastra.Rows(i - 1).Cells("dias").Value
                        End If
                        '**************************************************************************************************************************************
                        '18/7/2022  He puesto lo de i>0  cambio de a1 a a2
                        DataGridViewctfinal.Rows.Add()
                        If i > 0 Then
                            DataGridViewctfinal.Rows(ict).Cells(0).Value = ""
                            DataGridViewctfinal.Rows(ict).Cells(1).Value = ""
                            DataGridViewctfinal.Rows(ict).Cells(2).Value = ""
                            DataGridViewctfinal.Rows(ict).Cells(3).Value = DataGridViewdiastra.Rows(i - 1).Cells("cttrabajador").Value
                            DataGridViewctfinal.Rows(ict).Cells(4).Value = DataGridViewdiastra.Rows(i - 1).Cells("trnombrecompleto").Value
                            DataGridViewctfinal.Rows(ict).Cells(5).Value = DataGridViewdiastra.Rows(i - 1).Cells("fecha_origen").Value
                            DataGridViewctfinal.Rows(ict).Cells(6).Value = a1
                            Labeltotlis.Text = a1 + Labeltotlis.Text
                            DataGridViewctfinal.Rows(ict).Cells(7).Value = DateAdd("yyyy", 1, DataGridViewdiastra.Rows(i - 1).Cells("fecha_origen").Value)
                            DataGridViewctfinal.Rows(ict).Cells(8).Value = a2
                            Labelzcuantos.Text = a2 + Labelzcuantos.Text
                            DataGridViewctfinal.Rows(ict).Cells(9).Value = Mid(DateTimePickerfechaD.Value, 1, 10)
                        Else
                            DataGridViewctfinal.Rows(ict).Cells(0).Value = ""
                            DataGridViewctfinal.Rows(ict).Cells(1).Value = ""
                            DataGridViewctfinal.Rows(ict).Cells(2).Value = ""
                            DataGridViewctfinal.Rows(ict).Cells(3).Value = DataGridViewdiastra.Rows(i).Cells("cttrabajador").Value
                            DataGridViewctfinal.Rows(ict).Cells(4).Value = DataGridViewdiastra.Rows(i).Cells("trnombrecompleto").Value
                            DataGridViewctfinal.Rows(ict).Cells(5).Value = DataGridViewdiastra.Rows(i).Cells("fecha_origen").Value
                            DataGridViewctfinal.Rows(ict).Cells(6).Value = a1
                            Labeltotlis.Text = a1 + Labeltotlis.Text
                            DataGridViewctfinal.Rows(ict).Cells(7).Value = DateAdd("yyyy", 1, DataGridViewdiastra.Rows(i).Cells("fecha_origen").Value)
                            '*******************************  Aqui el final *************************************************************************************************************
                            DataGridViewctfinal.Rows(ict).Cells(8).Value = a2
                            Labelzcuantos.Text = a2 + Labelzcuantos.Text
                            DataGridViewctfinal.Rows(ict).Cells(9).Value = Mid(DateTimePickerfechaD.Value, 1, 10)
                        End If
                        ict = ict + 1
                        '***************************************************************************************************************************************
                        a1 = 0
                        a2 = 0
                        tra1 = DataGridViewdiastra.Rows(i).Cells("cttrabajador").Value
                        cli1 = DataGridViewdiastra.Rows(i).Cells("clcodigo").Value
                        i = i - 1
                    End If
                Next
                ' Writes the last worker's sums, which the loop only flushes on a worker change;
                ' an empty result has already left at the row-0 read.
                If tventro = DataGridViewdiastra.Rows.Count Then
                    DataGridViewctfinal.Rows.Add()
                    DataGridViewctfinal.Rows(ict).Cells(0).Value = ""
                    DataGridViewctfinal.Rows(ict).Cells(1).Value = ""
                    DataGridViewctfinal.Rows(ict).Cells(2).Value = ""
                    DataGridViewctfinal.Rows(ict).Cells(3).Value = DataGridViewdiastra.Rows(tventro - 1).Cells("cttrabajador").Value
                    DataGridViewctfinal.Rows(ict).Cells(4).Value = DataGridViewdiastra.Rows(tventro - 1).Cells("trnombrecompleto").Value
                    If a1 = "0" And a2 = 0 Then
                        a1 = DataGridViewdiastra.Rows(tventro - 1).Cells("dias").Value
                    End If
                    DataGridViewctfinal.Rows(ict).Cells(5).Value = DataGridViewdiastra.Rows(tventro - 1).Cells("fecha_origen").Value
                    DataGridViewctfinal.Rows(ict).Cells(6).Value = a1
                    Labeltotlis.Text = a1 + Labeltotlis.Text
                    DataGridViewctfinal.Rows(ict).Cells(7).Value = DateAdd("yyyy", 1, DataGridViewdiastra.Rows(tventro - 1).Cells("fecha_origen").Value)
                    DataGridViewctfinal.Rows(ict).Cells(8).Value = a2
                    Labelzcuantos.Text = a2 + Labelzcuantos.Text
                    DataGridViewctfinal.Rows(ict).Cells(9).Value = Mid(DateTimePickerfechaD.Value, 1, 10)
                End If
                ict = 0
                Me.Cursor = Cursors.Default
                '************************************************************************************************************************
                '*****************  Estudio todas las personas que han trabajado para este centro, dias, fecha inico, fecha fin meses trabajados etc
                '************************************************************************************************************************
            End If

        End If
    End Sub

    ''' <summary>
    ''' Copies the result grid into a new sheet of a new Excel workbook: visible headers in row 7,
    ''' data from row 8, a title in D3 and the logo at the top left. Excel is then shown to the user
    ''' and nothing is saved.
    ''' </summary>
    Private Sub PictureBox2expy_Click(sender As Object, e As EventArgs) Handles PictureBox2expy.Click
        ' exporto la segunda
        Me.Cursor = Cursors.WaitCursor
        ' Starts an Excel instance through COM interop, so Excel must be installed where the form
        ' runs.
        Dim exApp As New Microsoft.Office.Interop.Excel.Application
        'creación del libro
        Dim exLibro As Microsoft.Office.Interop.Excel.Workbook = exApp.Workbooks.Add
        'indicamos que nuestra hoja de trabajo será la primera
        Dim exHoja As Microsoft.Office.Interop.Excel.Worksheet = exLibro.Worksheets.Add()
        'encabezados
        Dim NCol As Integer = DataGridViewctfinal.ColumnCount
        ' RowCount also counts the grid's empty new row when the grid allows adding rows, which
        ' then exports as an empty line.
        Dim NRow As Integer = DataGridViewctfinal.RowCount

        ' dcol moves only on visible columns, so hidden grid columns leave no gap in the header
        ' row.
        Dim dcol As Integer = 1
        For i As Integer = 1 To NCol
            If DataGridViewctfinal.Columns(i - 1).Visible = True Then
                exHoja.Cells.Item(7, dcol) = DataGridViewctfinal.Columns(i - 1).HeaderText.ToString
                ' ToOle converts the colour to the OLE value that Interior.Color takes.
                exHoja.Cells(7, dcol).Interior.Color = System.Drawing.ColorTranslator.ToOle(Color.LightSeaGreen)
                exHoja.Cells(7, dcol).Font.Bold = True
                dcol = dcol + 1
            End If
        Next

        'recorremos todas las filas, y por cada fila todas las columnas
        'guardando cada valor en la celda correspondiente

        Dim fila As Integer = 1
        ' fila is the sheet column, reset to 1 for each grid row; grid row i goes to sheet row i +
        ' 8, just under the headers in row 7.
        For i As Integer = 0 To NRow - 1
            For j As Integer = 0 To NCol - 1
                If DataGridViewctfinal.Columns(j).Visible = True Then
                    exHoja.Cells.Item(i + 8, fila) = DataGridViewctfinal.Rows(i).Cells(j).Value
                    fila = fila + 1
                End If
            Next
            fila = 1
        Next

        exHoja.Rows.Item(7).Font.Bold = 1
        exHoja.Rows.Item(7).HorizontalAlignment = 3
        ' AutoFit runs before the title is written, so the large title in D3 doesn't widen column
        ' D; with WrapText off it spills over the empty cells beside it.
        exHoja.Columns.AutoFit()
        Dim Selection As Object = exHoja.Cells(1, 1)


        Dim pexcel As Single
        pexcel = Selection.Offset(0, 1).Left - Selection.Left
        Dim spexcel As Single = (pexcel / 2) + 120
        If spexcel < 1 Then
            spexcel = 1
        End If

        Dim pexcelt As Single
        pexcelt = Selection.Offset(1, 0).Top - Selection.Top
        Dim spexceltt As Single = (pexcelt / 2) + 77.5
        If spexceltt < 1 Then
            spexceltt = 1
        End If

        With exHoja.Cells(3, 4)
            .Font.Bold = True
            .Font.Size = 24
            .WrapText = False
        End With
        exHoja.Cells(3, 4).value = "Días cotizados"


        '************************ LOGO EMPRESA *************************************************************
        Dim micarpet2 As String = Path.Combine(Path.GetTempPath(), "logopegatina2.PNG")  ' carpeta con el logo
        ' Writes the logo resource to a file in the temporary folder on every export, overwriting
        ' it.
        My.Resources.logopegatina2.Save(micarpet2)
        ' AddPicture takes the file, two link/save flags, then left 5, top 5, width 100 and height
        ' 50 in points; the file must already exist, hence the Save just above.
        exHoja.Shapes.AddPicture(micarpet2, 2, 2, 5, 5, 100, 50)
        ' Excel is shown and the local references dropped; the workbook stays open and unsaved for
        ' the user.
        exApp.Application.Visible = True
        exHoja = Nothing
        exLibro = Nothing
        exApp = Nothing
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills the centre combo; each text must match a Case label in Buttonbusdias_Click exactly, or
    ''' the search falls back to centre code "1".
    ''' </summary>
    Private Sub DiasCotizadosDesdeHasta_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ComboBoxdelcz.Items.Clear()
        ComboBoxdelcz.Items.Add("Madrid")
        ComboBoxdelcz.Items.Add("Malaga")
        ComboBoxdelcz.Items.Add("Sevilla")
        ComboBoxdelcz.Items.Add("Guadalajara")
        ComboBoxdelcz.Items.Add("Servicios internos")
    End Sub

    ''' <summary>
    ''' Checking either mode box unchecks the other; unchecking leaves the other as it is, so both
    ''' can be off, which the search treats as the all-days mode.
    ''' </summary>
    Private Sub CheckBoxvcliz_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxvcliz.CheckedChanged
        If CheckBoxvcliz.Checked = True Then
            CheckBoxvtotz.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Mirror of CheckBoxvcliz_CheckedChanged; setting the other box to False raises its handler,
    ''' which does nothing when unchecked, so the two handlers don't loop.
    ''' </summary>
    Private Sub CheckBoxvtotz_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxvtotz.CheckedChanged
        If CheckBoxvtotz.Checked = True Then
            CheckBoxvcliz.Checked = False
        End If
    End Sub
End Class
