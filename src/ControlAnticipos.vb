' Lists advance-payment requests (AGENDA2 rows with AG2IDTIPO = 1) for a date range and lets the
' user act on them. Each grid row gets four checkbox columns, A, X, C and R. A click on one of
' them writes that row's flag straight to AGENDA2, and some clicks also log to DETALLEAGENDA2. The
' loaded rows live in dt5a, and the two search boxes filter its DefaultView.
' PictureBoxaanticipo_Click copies the selected accepted rows into the no3001 varvar table and can
' then email each worker. Button1_Click must run first, because every other handler reads grid
' columns that exist only after binding.
Imports System.Data.SqlClient
Imports System.Net.Mail
Public Class ControlAnticipos

    Dim ConexionPrivavia As SqlConnection = New SqlConnection(CadenaConexionPrivavia)
    ''' <summary>
    ''' Unbound checkbox columns: A mirrors AGANTICIPO, X mirrors AGANTICIPOX, C mirrors AG2ESTADO =
    ''' 9 and R mirrors AGRECALCULAR. Their values live only in the grid, so the recolour loops
    ''' below set them again from the hidden data columns.
    ''' </summary>
    Dim celdapca As New DataGridViewCheckBoxColumn
    Dim celdapcac As New DataGridViewCheckBoxColumn
    Dim celdapcaX As New DataGridViewCheckBoxColumn
    Dim celdapcaR As New DataGridViewCheckBoxColumn
    ''' <summary>
    ''' Stays 0 until the four checkbox columns are first inserted into the grid. A later reload
    ''' then skips inserting them, because the same column object can't be added to the grid a
    ''' second time.
    ''' </summary>
    Dim contaCOM2 = 0
    ''' <summary>
    ''' Holds the grid's current source only long enough to empty it before a reload.
    ''' </summary>
    Dim dtLimpia As New DataTable
    ''' <summary>
    ''' One table shared by the load, the filters and the grid. After the first load the grid's
    ''' DataSource is this same object, so clearing dtLimpia empties it before Fill appends the new
    ''' rows.
    ''' </summary>
    Dim dt5a As New DataTable

    ''' <summary>
    ''' Only sets names, headers and widths. The columns are inserted into the grid on the first
    ''' load, so they come first and the data columns start at index 4.
    ''' </summary>
    Private Sub ControlAnticipos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        celdapca.Name = "Selpc"
        celdapca.HeaderText = "A"
        celdapca.Width = 25

        celdapcaX.Name = "Selpcx"
        celdapcaX.HeaderText = "X"
        celdapcaX.Width = 25

        celdapcac.Name = "Selpcc"
        celdapcac.HeaderText = "C"
        celdapcac.Width = 25

        celdapcaR.Name = "SelpcR"
        celdapcaR.HeaderText = "R"
        celdapcaR.Width = 25
    End Sub

    ''' <summary>
    ''' Keeps the start date from passing the end date. The Mid positions assume each Value turns
    ''' into dd/MM/yyyy text. The parts are rebuilt as yyyyMMdd so that text order follows date
    ''' order: start 15/03 and end 10/03 of the same year give "yyyy0315" &gt; "yyyy0310", so the
    ''' end picker takes the start date.
    ''' </summary>
    Private Sub DateTimePicker1VPPISa_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1VPETTSCa.ValueChanged
        Dim dd1 = Mid(DateTimePicker1VPETTSCa.Value, 1, 2)
        Dim dd2 = Mid(DateTimePicker2VPETTSCa.Value, 1, 2)
        Dim mm1 = Mid(DateTimePicker1VPETTSCa.Value, 4, 2)
        Dim mm2 = Mid(DateTimePicker2VPETTSCa.Value, 4, 2)
        Dim yy1 = Mid(DateTimePicker1VPETTSCa.Value, 7, 4)
        Dim yy2 = Mid(DateTimePicker2VPETTSCa.Value, 7, 4)

        Dim res1 = yy1 & mm1 & dd1
        Dim res2 = yy2 & mm2 & dd2

        ' This is a string comparison of fixed-width digit strings, which only orders correctly
        ' because year, month and day are each zero-padded.
        If res1 > res2 Then
            res1 = dd1 & "/" & mm1 & "/" & yy1
            DateTimePicker2VPETTSCa.Value = res1
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the start handler: an end date earlier than the start pulls the start back to it.
    ''' Setting the other picker fires its handler, but the dates then match and neither condition
    ''' holds, so the calls don't repeat.
    ''' </summary>
    Private Sub DateTimePicker2VPPISa_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2VPETTSCa.ValueChanged
        Dim dd1 = Mid(DateTimePicker1VPETTSCa.Value, 1, 2)
        Dim dd2 = Mid(DateTimePicker2VPETTSCa.Value, 1, 2)
        Dim mm1 = Mid(DateTimePicker1VPETTSCa.Value, 4, 2)
        Dim mm2 = Mid(DateTimePicker2VPETTSCa.Value, 4, 2)
        Dim yy1 = Mid(DateTimePicker1VPETTSCa.Value, 7, 4)
        Dim yy2 = Mid(DateTimePicker2VPETTSCa.Value, 7, 4)

        Dim res1 = yy1 & mm1 & dd1
        Dim res2 = yy2 & mm2 & dd2

        If res2 < res1 Then
            res2 = dd2 & "/" & mm2 & "/" & yy2
            DateTimePicker1VPETTSCa.Value = res2
        End If
    End Sub

    ''' <summary>
    ''' Loads the requests into the grid for the chosen range, company and filters. It sets the
    ''' total and count labels, adds the checkbox columns on the first run, lays out the columns by
    ''' position and marks each row from its flags.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim dd1 = Mid(DateTimePicker1VPETTSCa.Value, 1, 2)
        Dim dd2 = Mid(DateTimePicker2VPETTSCa.Value, 1, 2)
        Dim mm1 = Mid(DateTimePicker1VPETTSCa.Value, 4, 2)
        Dim mm2 = Mid(DateTimePicker2VPETTSCa.Value, 4, 2)
        Dim yy1 = Mid(DateTimePicker1VPETTSCa.Value, 7, 4)
        Dim yy2 = Mid(DateTimePicker2VPETTSCa.Value, 7, 4)

        Dim iniFILTRO As String
        Dim finFILTRO As String

        ' Both bounds go back to dd/MM/yyyy text, which is placed as literals in both queries and
        ' compared against the date part of AG2FECHA.
        iniFILTRO = dd1 & "/" & mm1 & "/" & yy1
        finFILTRO = dd2 & "/" & mm2 & "/" & yy2
        Dim vetp

        ' Maps the combo text to the company code used as @empresa, so "ETT" becomes "1" and
        ' "HORECA" becomes "9". Any other text leaves vetp as Nothing, and the parameter then gets
        ' an empty string.
        Select Case ComboBoxant.Text
            Case = "ETT"
                vetp = "1"
            Case = "OUTSOURCING"
                vetp = "3"
            Case = "ALDETALLE"
                vetp = "5"
            Case = "RIARYS"
                vetp = "6"
            Case = "HORECA"
                vetp = "9"
        End Select

        Dim antpend = ""
        ' When ticked, only requests whose AGANTICIPO is still 0 (not yet accepted with column A)
        ' are shown.
        If CheckBoxantipend.Checked = True Then antpend = " AND AGANTICIPO = 0"

        Dim catVPETTp = ""
        ' Ticked means every company: the company condition is left out. @empresa is still added
        ' below, but the text no longer refers to it.
        If CheckBoxcatVPETTp.Checked = True Then
            catVPETTp = ""
        Else
            catVPETTp = " AND AG2EMPRESA = @empresa"
        End If

        ' On the first click DataSource is Nothing and nothing is cleared. On later clicks it is
        ' dt5a itself, so its old rows go before the refill.
        dtLimpia = DataGridViewanticipos.DataSource
        If Not dtLimpia Is Nothing Then
            dtLimpia.Rows.Clear()
        End If

        Dim anticancel = ""
        ' State 9 is what the C column writes on cancel. Ticked excludes cancelled requests ("<
        ' 9"), unticked keeps them ("<= 9").
        If CheckBoxantcancel.Checked = True Then
            anticancel = " and AG2ESTADO < 9"
        Else
            anticancel = " and AG2ESTADO <= 9"
        End If

        ' A single connection serves both the list query and the total query and is closed at the
        ' end of the method.
        Dim CONsherco4 As New SqlConnection(CadenaConexionPrivavia)
        CONsherco4.Open()
        ' The select order fixes grid positions after the four checkbox columns: 4 AG2EMPRESA, 5
        ' AG2IDTRABAJADOR, 6 trnombrecompleto, 7 AG2CANTIDAD, 8 AG2OBSERVACION, 9 AG2ESTADO, 10
        ' AG2FECHA, 11 AGANTICIPO, 12 AGANTICIPOX, 13 AG2ID, 14 AGCONTRATO, 15 AGRECALCULAR.
        ' Reordering this list breaks the index-based layout below. The inner join supplies the
        ' worker's full name, matched on company and worker id.
        Dim sshercoct4 As New SqlCommand("SELECT  AG2EMPRESA,AG2IDTRABAJADOR, trnombrecompleto,AG2CANTIDAD,AG2OBSERVACION,AG2ESTADO,AG2FECHA ,AGANTICIPO,AGANTICIPOX,AG2ID,AGCONTRATO,AGRECALCULAR
        FROM PRIVAVIA.dbo.AGENDA2
        INNER JOIN no3001.dbo.trabajador ON AG2EMPRESA = trempresa AND trtrabajador = AG2IDTRABAJADOR
        where AG2IDTIPO = 1 " & antpend & " " & catVPETTp & " " & anticancel & " AND (Convert(DATE, AG2FECHA) >= '" & iniFILTRO & "' AND Convert(DATE, AG2FECHA) <= '" & finFILTRO & "') 
        ORDER BY trnombrecompleto", CONsherco4)
        sshercoct4.Parameters.AddWithValue("@empresa", If(vetp, ""))
        Dim da4 As New SqlDataAdapter(sshercoct4)
        da4.Fill(dt5a)

        ' Uses the same filters as the list but has no join to trabajador, so it sums AG2CANTIDAD
        ' over every matching AGENDA2 row.
        Dim sshercoct4a As New SqlCommand("SELECT  sum(AG2CANTIDAD) as Total FROM PRIVAVIA.dbo.AGENDA2
        where AG2IDTIPO = 1 " & antpend & " " & catVPETTp & " " & anticancel & " AND (Convert(DATE, AG2FECHA) >= '" & iniFILTRO & "' AND Convert(DATE, AG2FECHA) <= '" & finFILTRO & "') ", CONsherco4)
        sshercoct4a.Parameters.AddWithValue("@empresa", If(vetp, ""))
        Dim da4a As New SqlDataAdapter(sshercoct4a)
        Dim dt4a As New DataTable
        da4a.Fill(dt4a)
        ' When no row matches, SUM returns NULL, and Convert.ToString turns that DBNull into an
        ' empty label rather than 0.
        Labeltotanti.Text = System.Convert.ToString(dt4a.Rows(0).Item("Total"))
        Labelantcant.Text = dt5a.Rows.Count


        DataGridViewanticipos.DefaultCellStyle.WrapMode = DataGridViewTriState.True

        If contaCOM2 = 0 Then
            DataGridViewanticipos.Columns.Insert(0, celdapca)
            DataGridViewanticipos.Columns.Insert(1, celdapcaX)
            DataGridViewanticipos.Columns.Insert(2, celdapcac)
            DataGridViewanticipos.Columns.Insert(3, celdapcaR)
            contaCOM2 = 1
        End If

        DataGridViewanticipos.DataSource = dt5a

        ' Headers and widths are set by position, following the select list: 9 to 13 (state, date,
        ' both acceptance flags and the id) are hidden but still read by name in the handlers.
        ' Index 15 (AGRECALCULAR) keeps its default header.
        DataGridViewanticipos.Columns(4).HeaderText = "Emp"
        DataGridViewanticipos.Columns(4).Width = 30
        DataGridViewanticipos.Columns(5).HeaderText = "SYDANIA"
        DataGridViewanticipos.Columns(5).Width = 60
        DataGridViewanticipos.Columns(6).HeaderText = "Trabajador"
        DataGridViewanticipos.Columns(6).Width = 240
        DataGridViewanticipos.Columns(7).HeaderText = "Cant"
        DataGridViewanticipos.Columns(7).Width = 80
        DataGridViewanticipos.Columns(8).HeaderText = "Observación"
        DataGridViewanticipos.Columns(8).Width = 500
        DataGridViewanticipos.Columns(9).Visible = False
        DataGridViewanticipos.Columns(10).Visible = False
        DataGridViewanticipos.Columns(11).Visible = False
        DataGridViewanticipos.Columns(12).Visible = False
        DataGridViewanticipos.Columns(13).Visible = False
        DataGridViewanticipos.Columns(14).HeaderText = "Contrato"
        DataGridViewanticipos.Columns(14).Width = 90
        ' Colours the headers of columns 0 to 14 only. Index 15 keeps its default header colour.
        For tb = 0 To 14
            DataGridViewanticipos.Columns(tb).HeaderCell.Style.BackColor = Color.Orange
        Next


        ' Sets the checkboxes and colours each row from its hidden flags. Column lookups by name
        ' don't depend on case, which is why "selpc" finds "Selpc". Order matters: the cancel
        ' check runs after A and X, so a row with AGANTICIPO = 1, AGANTICIPOX = 1 and AG2ESTADO =
        ' 9 ends with name and id red and company green.
        For Each xrowa As DataGridViewRow In DataGridViewanticipos.Rows
            If Trim(xrowa.Cells("AGANTICIPO").Value) = "1" Then
                xrowa.Cells("selpc").Value = True
                xrowa.Cells("trnombrecompleto").Style.BackColor = Color.MediumSeaGreen
            End If
            If Trim(xrowa.Cells("AGANTICIPOx").Value) = "1" Then
                xrowa.Cells("selpcx").Value = True
                xrowa.Cells("AG2IDTRABAJADOR").Style.BackColor = Color.MediumSeaGreen
                xrowa.Cells("AG2EMPRESA").Style.BackColor = Color.MediumSeaGreen
            End If
            If Trim(xrowa.Cells("AG2ESTADO").Value) = "9" Then
                xrowa.Cells("selpcc").Value = True
                xrowa.Cells("trnombrecompleto").Style.BackColor = Color.Red
                xrowa.Cells("AG2IDTRABAJADOR").Style.BackColor = Color.Red
            End If
            If Trim(xrowa.Cells("AGRECALCULAR").Value) = "1" Then
                xrowa.Cells("selpcR").Value = True
            End If
        Next
        CONsherco4.Close()
    End Sub

    ''' <summary>
    ''' Applies the same checkbox and colour marks as after loading, so that a click on a header
    ''' leaves the unbound columns in step with the data.
    ''' </summary>
    Private Sub DataGridViewanticipos_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridViewanticipos.ColumnHeaderMouseClick
        For Each xrowa As DataGridViewRow In DataGridViewanticipos.Rows
            If Trim(xrowa.Cells("AGANTICIPO").Value) = "1" Then
                xrowa.Cells("selpc").Value = True
                xrowa.Cells("trnombrecompleto").Style.BackColor = Color.MediumSeaGreen
            End If
            If Trim(xrowa.Cells("AGANTICIPOx").Value) = "1" Then
                xrowa.Cells("selpcx").Value = True
                xrowa.Cells("AG2IDTRABAJADOR").Style.BackColor = Color.MediumSeaGreen
                xrowa.Cells("AG2EMPRESA").Style.BackColor = Color.MediumSeaGreen
            End If
            If Trim(xrowa.Cells("AG2ESTADO").Value) = "9" Then
                xrowa.Cells("selpcc").Value = True
                xrowa.Cells("trnombrecompleto").Style.BackColor = Color.Red
                xrowa.Cells("AG2IDTRABAJADOR").Style.BackColor = Color.Red
            End If
            If Trim(xrowa.Cells("AGRECALCULAR").Value) = "1" Then
                xrowa.Cells("selpcR").Value = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Toggles one flag for the clicked row, chosen by column index 0 to 3. Each branch reads the
    ''' current checkbox value, writes the opposite flag to AGENDA2 by AG2ID and then sets the
    ''' checkbox and colours itself.
    ''' </summary>
    Private Sub DataGridViewanticipos_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewanticipos.CellClick
        ' Column A. The RowIndex check ignores clicks on the header cell.
        If e.ColumnIndex = 0 AndAlso e.RowIndex >= 0 Then
            Dim valpc As Boolean
            ' An unbound cell that was never set holds Nothing, which converts to False, so an
            ' unmarked row is treated as not accepted.
            valpc = DataGridViewanticipos.CurrentRow.Cells("selpc").Value
            If valpc = False Then

                'BBDD/TABLERO PRIVAVIA A
                Dim aspc As Object
                aspc = DataGridViewanticipos.CurrentRow.Cells("AGANTICIPO").Value
                Dim ascn As Object
                ascn = DataGridViewanticipos.CurrentRow.Cells("AG2ID").Value
                Dim sql1 As String
                ' AG2ID is placed directly into the statement text.
                sql1 = "UPDATE AGENDA2 SET AGANTICIPO = 1 WHERE AG2ID = " & ascn & ""
                Dim CONpc As New SqlConnection(CadenaConexionPrivavia)
                CONpc.Open()
                Dim cmdpc As New SqlCommand(sql1, CONpc)
                Dim dapc As New SqlDataAdapter(cmdpc)
                Dim dxpc As New DataTable
                Try
                    ' Fill runs the UPDATE. It returns no rows, so the table stays empty; only a
                    ' thrown error shows the message.
                    dapc.Fill(dxpc)
                Catch ex As Exception
                    MsgBox("ERROR AL ACEPTAR EL ANTICIPO", vbCritical)
                End Try
                ' Marks the row as accepted in the grid: A ticked and the name cell green,
                ' matching what the load loop shows for AGANTICIPO = 1.
                DataGridViewanticipos.CurrentRow.Cells("selpc").Value = True
                DataGridViewanticipos.CurrentRow.Cells("trnombrecompleto").Style.BackColor = Color.MediumSeaGreen
                CONpc.Close()
            Else
                Dim aspc As Object
                aspc = DataGridViewanticipos.CurrentRow.Cells("AGANTICIPO").Value
                Dim ascn As Object
                ascn = DataGridViewanticipos.CurrentRow.Cells("AG2ID").Value
                Dim sql1 As String
                ' Un-accept path: clears the flag to 0 and turns the name cell back to white.
                sql1 = "UPDATE AGENDA2 SET AGANTICIPO = 0 WHERE AG2ID = " & ascn & ""
                Dim CONpc As New SqlConnection(CadenaConexionPrivavia)
                CONpc.Open()
                Dim cmdpc As New SqlCommand(sql1, CONpc)
                Dim dapc As New SqlDataAdapter(cmdpc)
                Dim dxpc As New DataTable
                Try
                    dapc.Fill(dxpc)
                Catch ex As Exception
                    MsgBox("ERROR AL ACEPTAR EL ANTICIPO", vbCritical)
                End Try
                DataGridViewanticipos.CurrentRow.Cells("selpc").Value = False
                DataGridViewanticipos.CurrentRow.Cells("trnombrecompleto").Style.BackColor = Color.White
                CONpc.Close()
            End If
        End If

        ' Column X. This can only be set on a request that has already been accepted.
        If e.ColumnIndex = 1 Then

            Dim valpcx As Boolean
            valpcx = DataGridViewanticipos.CurrentRow.Cells("selpcx").Value
            If valpcx = False Then
                Dim aspcx As Object
                aspcx = DataGridViewanticipos.CurrentRow.Cells("AGANTICIPOX").Value
                Dim aspc As Object
                aspc = DataGridViewanticipos.CurrentRow.Cells("AGANTICIPO").Value
                Dim ascn As Object
                ascn = DataGridViewanticipos.CurrentRow.Cells("AG2ID").Value
                ' Reads the hidden AGANTICIPO cell as loaded. When it is 0 the click is refused
                ' and the X box is forced back to unchecked, because the click may have toggled
                ' it.
                If aspc = "0" Then
                    MsgBox("Primero acepta el anticipo", vbCritical)
                    DataGridViewanticipos.CurrentRow.Cells("selpcX").Value = False
                    Exit Sub
                End If
                Dim sql1 As String
                sql1 = "UPDATE AGENDA2 SET AGANTICIPOX = 1 WHERE AG2ID = " & ascn & ""
                Dim CONpc As New SqlConnection(CadenaConexionPrivavia)
                CONpc.Open()
                Dim cmdpc As New SqlCommand(sql1, CONpc)
                Dim dapc As New SqlDataAdapter(cmdpc)
                Dim dxpc As New DataTable
                Try
                    dapc.Fill(dxpc)
                Catch ex As Exception
                    MsgBox("ERROR AL ACEPTAR EL ANTICIPOX", vbCritical)
                End Try
                ' Marks X in the grid: checkbox ticked, worker id and company cells green.
                DataGridViewanticipos.CurrentRow.Cells("selpcX").Value = True
                DataGridViewanticipos.CurrentRow.Cells("AG2IDTRABAJADOR").Style.BackColor = Color.MediumSeaGreen
                DataGridViewanticipos.CurrentRow.Cells("AG2EMPRESA").Style.BackColor = Color.MediumSeaGreen
                CONpc.Close()

            Else
                Dim aspcx As Object
                aspcx = DataGridViewanticipos.CurrentRow.Cells("AGANTICIPOX").Value
                Dim ascn As Object
                ascn = DataGridViewanticipos.CurrentRow.Cells("AG2ID").Value
                Dim sql1 As String
                ' Clearing X has no acceptance precondition. It resets the flag to 0 and turns
                ' both cells white.
                sql1 = "UPDATE AGENDA2 SET AGANTICIPOX = 0 WHERE AG2ID = " & ascn & ""
                Dim CONpc As New SqlConnection(CadenaConexionPrivavia)
                CONpc.Open()
                Dim cmdpc As New SqlCommand(sql1, CONpc)
                Dim dapc As New SqlDataAdapter(cmdpc)
                Dim dxpc As New DataTable
                Try
                    dapc.Fill(dxpc)
                Catch ex As Exception
                    MsgBox("ERROR AL despuntear EL ANTICIPOX", vbCritical)
                End Try
                DataGridViewanticipos.CurrentRow.Cells("selpcX").Value = False
                DataGridViewanticipos.CurrentRow.Cells("AG2IDTRABAJADOR").Style.BackColor = Color.White
                DataGridViewanticipos.CurrentRow.Cells("AG2EMPRESA").Style.BackColor = Color.White
                CONpc.Close()
            End If
        End If

        ' Column C cancels or restores a request. Each direction first writes a DETALLEAGENDA2
        ' trace row and changes AG2ESTADO only if that insert succeeded.
        If e.ColumnIndex = 2 Then
            Dim valpcc As Boolean
            valpcc = DataGridViewanticipos.CurrentRow.Cells("selpcc").Value
            If valpcc = False Then
                Dim ascn As Object
                ascn = DataGridViewanticipos.CurrentRow.Cells("AG2ID").Value
                ' A cancel needs a reason. InputBox returns an empty string on Cancel as well as
                ' on blank input, and Trim makes all-space input count as blank too, so all three
                ' stop here with nothing written.
                Dim motivo As String = InputBox("Escribe porqué se cancela")
                If Trim(motivo) = "" Then
                    MsgBox("No se ha cancelado el anticipo porqué no has escrito nada")
                    Exit Sub
                End If
                Dim asigsherco As New SqlConnection(CadenaConexionPrivavia)
                asigsherco.Open()
                ' The trace row stores the request id, the logged-in employee id, the current time
                ' as local text, and the reason added in SQL to the fixed prefix. The reason is
                ' passed as a parameter.
                Dim asigsherco1 As New SqlCommand("insert into DETALLEAGENDA2 ([DAG2IDAGENDA],[DAG2IDEMPLEADO],[DAG2FECHA],[DAG2ACCION]) 
                    values ('" & ascn & "', '" & IDEmpleado & "','" & DateTime.Now & "','Cancelado anticipo por: ' + @motivo )", asigsherco)
                asigsherco1.Parameters.AddWithValue("@motivo", motivo)
                Dim asigsherco1a As New SqlDataAdapter(asigsherco1)
                Dim asigsherco1b As New DataTable
                Try
                    asigsherco1a.Fill(asigsherco1b)
                Catch ex As Exception
                    MsgBox("No se ha podido cancelar el anticipo" & vbLf & ex.Message, vbCritical)
                    ' When the trace insert fails, the connection is closed and the method leaves
                    ' before AG2ESTADO is touched, so no cancel happens without its trace.
                    asigsherco.Close()
                    Exit Sub
                End Try
                Dim sql1 As String
                ' 9 is the state the load filters and the recolour loops treat as cancelled. The
                ' command reuses the connection already open for the trace.
                sql1 = "UPDATE AGENDA2 SET AG2ESTADO = 9 WHERE AG2ID = " & ascn & ""
                Dim cmdpc As New SqlCommand(sql1, asigsherco)
                Dim dapc As New SqlDataAdapter(cmdpc)
                Dim dxpc As New DataTable
                Try
                    dapc.Fill(dxpc)
                Catch ex As Exception
                    MsgBox("ERROR AL cancelar EL ANTICIPOX", vbCritical)
                End Try
                ' Marks the cancel in the grid: C ticked, worker id and name cells red.
                DataGridViewanticipos.CurrentRow.Cells("selpcc").Value = True
                DataGridViewanticipos.CurrentRow.Cells("AG2IDTRABAJADOR").Style.BackColor = Color.Red
                DataGridViewanticipos.CurrentRow.Cells("trnombrecompleto").Style.BackColor = Color.Red
                asigsherco.Close()
            Else
                Dim ascn As Object
                ascn = DataGridViewanticipos.CurrentRow.Cells("AG2ID").Value
                Dim asigsherco As New SqlConnection(CadenaConexionPrivavia)
                asigsherco.Open()
                ' The restore path logs a fixed action text with no reason asked, then sets
                ' AG2ESTADO back to 2.
                Dim asigsherco1 As New SqlCommand("insert into DETALLEAGENDA2 ([DAG2IDAGENDA],[DAG2IDEMPLEADO],[DAG2FECHA],[DAG2ACCION]) 
                    values ('" & ascn & "', '" & IDEmpleado & "','" & DateTime.Now & "','Descancelado anticipo' )", asigsherco)
                Dim asigsherco1a As New SqlDataAdapter(asigsherco1)
                Dim asigsherco1b As New DataTable
                Try
                    asigsherco1a.Fill(asigsherco1b)
                Catch ex As Exception
                    MsgBox("No se ha podido descancelar al anticipo" & vbLf & ex.Message, vbCritical)
                    asigsherco.Close()
                    Exit Sub
                End Try
                Dim sql1 As String
                sql1 = "UPDATE AGENDA2 SET AG2ESTADO = 2 WHERE AG2ID = " & ascn & ""
                Dim cmdpc As New SqlCommand(sql1, asigsherco)
                Dim dapc As New SqlDataAdapter(cmdpc)
                Dim dxpc As New DataTable
                Try
                    dapc.Fill(dxpc)
                Catch ex As Exception
                    MsgBox("ERROR AL descancelar EL ANTICIPO", vbCritical)
                End Try
                DataGridViewanticipos.CurrentRow.Cells("selpcc").Value = False
                DataGridViewanticipos.CurrentRow.Cells("AG2IDTRABAJADOR").Style.BackColor = Color.White
                DataGridViewanticipos.CurrentRow.Cells("trnombrecompleto").Style.BackColor = Color.White
                asigsherco.Close()
            End If
        End If

        ' Column R sets or clears AGRECALCULAR. Setting it needs the request to be accepted, as
        ' for X. Unlike C, it updates the flag first and writes the DETALLEAGENDA2 trace
        ' afterwards, on the same connection.
        If e.ColumnIndex = 3 Then
            Dim valpcr As Boolean
            valpcr = DataGridViewanticipos.CurrentRow.Cells("selpcR").Value
            If valpcr = False Then
                Dim aspcx As Object
                aspcx = DataGridViewanticipos.CurrentRow.Cells("AGANTICIPOX").Value
                Dim aspc As Object
                aspc = DataGridViewanticipos.CurrentRow.Cells("AGANTICIPO").Value
                Dim ascn As Object
                ascn = DataGridViewanticipos.CurrentRow.Cells("AG2ID").Value
                ' Same acceptance check as for X, based on the loaded AGANTICIPO value. A refused
                ' click forces R back to unchecked.
                If aspc = "0" Then
                    MsgBox("Primero acepta el anticipo", vbCritical)
                    DataGridViewanticipos.CurrentRow.Cells("selpcR").Value = False
                    Exit Sub
                End If
                Dim sql1 As String
                sql1 = "UPDATE AGENDA2 SET AGRECALCULAR = 1 WHERE AG2ID = " & ascn & ""
                Dim CONpc As New SqlConnection(CadenaConexionPrivavia)
                CONpc.Open()
                Dim cmdpc As New SqlCommand(sql1, CONpc)
                Dim dapc As New SqlDataAdapter(cmdpc)
                Dim dxpc As New DataTable
                Try
                    dapc.Fill(dxpc)
                Catch ex As Exception
                    MsgBox("ERROR AL ACEPTAR RECALCULAR", vbCritical)
                End Try
                DataGridViewanticipos.CurrentRow.Cells("selpcR").Value = True
                ascn = DataGridViewanticipos.CurrentRow.Cells("AG2ID").Value
                ' The trace text records that recalculation was set. A failed insert shows its
                ' message and closes the connection, but the flag update above has already run.
                Dim asigsherco1 As New SqlCommand("insert into DETALLEAGENDA2 ([DAG2IDAGENDA],[DAG2IDEMPLEADO],[DAG2FECHA],[DAG2ACCION]) 
                    values ('" & ascn & "', '" & IDEmpleado & "','" & DateTime.Now & "','Recalculada nómina ya pagada' )", CONpc)
                Dim asigsherco1a As New SqlDataAdapter(asigsherco1)
                Dim asigsherco1b As New DataTable
                Try
                    asigsherco1a.Fill(asigsherco1b)
                Catch ex As Exception
                    MsgBox("No se ha podido descancelar al recalcular" & vbLf & ex.Message, vbCritical)
                    CONpc.Close()
                    Exit Sub
                End Try

                CONpc.Close()
            Else
                Dim ascn As Object
                ascn = DataGridViewanticipos.CurrentRow.Cells("AG2ID").Value
                Dim sql1 As String
                ' Clearing R resets the flag to 0, unticks the box and logs the matching trace
                ' text.
                sql1 = "UPDATE AGENDA2 SET AGRECALCULAR = 0 WHERE AG2ID = " & ascn & ""
                Dim CONpc As New SqlConnection(CadenaConexionPrivavia)
                CONpc.Open()
                Dim cmdpc As New SqlCommand(sql1, CONpc)
                Dim dapc As New SqlDataAdapter(cmdpc)
                Dim dxpc As New DataTable
                Try
                    dapc.Fill(dxpc)
                Catch ex As Exception
                    MsgBox("ERROR AL despuntear RECALCULAR", vbCritical)
                End Try
                DataGridViewanticipos.CurrentRow.Cells("selpcR").Value = False
                ascn = DataGridViewanticipos.CurrentRow.Cells("AG2ID").Value
                Dim asigsherco1 As New SqlCommand("insert into DETALLEAGENDA2 ([DAG2IDAGENDA],[DAG2IDEMPLEADO],[DAG2FECHA],[DAG2ACCION]) 
                    values ('" & ascn & "', '" & IDEmpleado & "','" & DateTime.Now & "','DesRecalculada nómina ya pagada' )", CONpc)
                Dim asigsherco1a As New SqlDataAdapter(asigsherco1)
                Dim asigsherco1b As New DataTable
                Try
                    asigsherco1a.Fill(asigsherco1b)
                Catch ex As Exception
                    MsgBox("No se ha podido descancelar al recalcular" & vbLf & ex.Message, vbCritical)
                    CONpc.Close()
                    Exit Sub
                End Try

                CONpc.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filters the loaded rows by worker id and repaints. The id must match exactly, and if the
    ''' name box has text, a name LIKE condition is added.
    ''' </summary>
    Private Sub TextBoxbtti_TextChanged(sender As Object, e As EventArgs) Handles TextBoxbtti.TextChanged
        Dim trab = ""
        If TextBoxbtra.Text <> "" Then
            ' The condition begins with " and " so it can follow the id test. When it stands
            ' alone, Mid(trab, 6) drops those five characters: " and trnombrecompleto LIKE
            ' '%ABC%'" becomes "trnombrecompleto LIKE '%ABC%'". With both boxes empty, Mid("", 6)
            ' gives "" and the filter is cleared.
            trab = trab & " and trnombrecompleto LIKE '%" & TextBoxbtra.Text & "%'"
        End If
        ' RowFilter throws on an expression it can't parse, for example typed text containing a
        ' quote. The error is swallowed and the previous filter stays in place.
        Try
            If TextBoxbtti.Text = "" Then
                dt5a.DefaultView.RowFilter = Mid(trab, 6)
            Else
                dt5a.DefaultView.RowFilter = "AG2IDTRABAJADOR = '" & TextBoxbtti.Text & "'" & trab
            End If
        Catch ex As Exception
        End Try

        ' Changing the filter changes which rows the grid shows, so the unbound checkboxes and
        ' colours are set again from the data.
        For Each xrowa As DataGridViewRow In DataGridViewanticipos.Rows
            If Trim(xrowa.Cells("AGANTICIPO").Value) = "1" Then
                xrowa.Cells("selpc").Value = True
                xrowa.Cells("trnombrecompleto").Style.BackColor = Color.MediumSeaGreen
            End If
            If Trim(xrowa.Cells("AGANTICIPOx").Value) = "1" Then
                xrowa.Cells("selpcx").Value = True
                xrowa.Cells("AG2IDTRABAJADOR").Style.BackColor = Color.MediumSeaGreen
                xrowa.Cells("AG2EMPRESA").Style.BackColor = Color.MediumSeaGreen
            End If
            If Trim(xrowa.Cells("AG2ESTADO").Value) = "9" Then
                xrowa.Cells("selpcc").Value = True
                xrowa.Cells("trnombrecompleto").Style.BackColor = Color.Red
                xrowa.Cells("AG2IDTRABAJADOR").Style.BackColor = Color.Red
            End If
            If Trim(xrowa.Cells("AGRECALCULAR").Value) = "1" Then
                xrowa.Cells("selpcR").Value = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Filters by name and repaints. The name test is always applied (empty text gives '%%'), and
    ''' unlike the other box the id is matched with LIKE, so a partial id also matches.
    ''' </summary>
    Private Sub TextBoxbtra_TextChanged(sender As Object, e As EventArgs) Handles TextBoxbtra.TextChanged
        Dim sydania = ""
        If TextBoxbtti.Text <> "" Then
            sydania = " and AG2IDTRABAJADOR LIKE '%" & TextBoxbtti.Text & "%'"
        End If
        Try
            dt5a.DefaultView.RowFilter = "trnombrecompleto like '%" & TextBoxbtra.Text & "%'" & sydania
        Catch ex As Exception
        End Try

        For Each xrowa As DataGridViewRow In DataGridViewanticipos.Rows
            If Trim(xrowa.Cells("AGANTICIPO").Value) = "1" Then
                xrowa.Cells("selpc").Value = True
                xrowa.Cells("trnombrecompleto").Style.BackColor = Color.MediumSeaGreen
            End If
            If Trim(xrowa.Cells("AGANTICIPOx").Value) = "1" Then
                xrowa.Cells("selpcx").Value = True
                xrowa.Cells("AG2IDTRABAJADOR").Style.BackColor = Color.MediumSeaGreen
                xrowa.Cells("AG2EMPRESA").Style.BackColor = Color.MediumSeaGreen
            End If
            If Trim(xrowa.Cells("AG2ESTADO").Value) = "9" Then
                xrowa.Cells("selpcc").Value = True
                xrowa.Cells("trnombrecompleto").Style.BackColor = Color.Red
                xrowa.Cells("AG2IDTRABAJADOR").Style.BackColor = Color.Red
            End If
            If Trim(xrowa.Cells("AGRECALCULAR").Value) = "1" Then
                xrowa.Cells("selpcR").Value = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Each assignment fires its box's TextChanged handler only if the text actually changes.
    ''' Clearing the name box first and then the id box leaves, in the id handler, an empty name, so
    ''' Mid("", 6) clears the filter completely.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        TextBoxbtra.Text = ""
        TextBoxbtti.Text = ""

    End Sub


    ''' <summary>
    ''' Sends the selected requests to the no3001 varvar table. For each selected row it finds a
    ''' contract, works out the date to use, and then either adds the amount to an existing code 103
    ''' entry for that month or inserts new 108 and 103 rows. It then logs to MODIFPETICIONES and
    ''' DETALLEAGENDA2 and marks the AGENDA2 row. All work shares the connection conct, opened once
    ''' and closed at the end.
    ''' </summary>
    Private Sub PictureBoxaanticipo_Click(sender As Object, e As EventArgs) Handles PictureBoxaanticipo.Click
        ' acptados counts selected rows whose A box is not ticked. aceptados counts selected rows
        ' whose A box is ticked.
        Dim acptados = 0
        Dim aceptados = 0
        ' Selection is taken from each row's Selected flag, not from the checkbox columns.
        For x As Integer = 0 To DataGridViewanticipos.Rows.Count - 1
            If DataGridViewanticipos.Rows(x).Selected = True Then
                Dim valpc As Boolean
                valpc = DataGridViewanticipos.Rows(x).Cells("selpc").Value
                If valpc = False Then
                    acptados = acptados + 1
                Else
                    aceptados = aceptados + 1
                End If
            End If
        Next
        ' A single unaccepted row in the selection blocks the whole batch, before any connection
        ' is opened.
        If acptados > 0 Then
            MsgBox("Has seleccionado anticipos que no estan aceptados", vbCritical)
            Exit Sub
        End If
        If aceptados = 0 Then
            MsgBox("No has seleccionado ningun anticipo", vbCritical)
            Exit Sub
        End If

        Dim conct As New SqlConnection(CadenaConexionPrivavia)
        conct.Open()
        If conct.State = ConnectionState.Open Then
            Cursor = Cursors.Default
        Else
            MsgBox("No se ha podido conectar al servidor", vbCritical)
            Exit Sub
        End If

        Dim textobox2 As String = "¿Estas seguro que quieres meter el anicipo en Net4 de los registros seleccionados?"
        ' Answering No goes to the final Else, which only closes the connection.
        Dim res3 As MsgBoxResult = MsgBox(textobox2, MsgBoxStyle.YesNo)
        If res3 = MsgBoxResult.Yes Then
            For x As Integer = 0 To DataGridViewanticipos.Rows.Count - 1
                If DataGridViewanticipos.Rows(x).Selected = True Then
                    Dim trabajadora = Trim(DataGridViewanticipos.Rows(x).Cells("AG2IDtrabajador").Value)
                    Dim empresaa = Trim(DataGridViewanticipos.Rows(x).Cells("AG2EMPRESA").Value)
                    ' The amount text is converted to Integer, so a fractional amount is rounded
                    ' to a whole number before it is stored or emailed.
                    Dim cantidadd As Integer = Trim(DataGridViewanticipos.Rows(x).Cells("AG2CANTIDAD").Value)
                    Dim fechaa = Trim(DataGridViewanticipos.Rows(x).Cells("AG2FECHA").Value)
                    Dim idagenda = Trim(DataGridViewanticipos.Rows(x).Cells("AG2ID").Value)

                    ' Month and year come from the request date. DateSerial with day 0 of the next
                    ' month gives the last day of the request's month; for month 12, DateSerial(y,
                    ' 13, 0) rolls to 31 December of year y. fecha1mes1 is the first day as
                    ' unpadded text, e.g. "1/3/yyyy" for month 3.
                    Dim nummes = Month(fechaa)
                    Dim numyear = Year(fechaa)
                    Dim fecha1mes = DateSerial(numyear, nummes + 1, 0)
                    Dim fecha1mes1 = "1" & "/" & nummes & "/" & Trim(numyear)

                    Dim NUMCONTRATO1, CENTRO1
                    Dim Fechainicio As Date
                    Dim ultimodia As Date

                    ' For companies other than "1", the contract must be open-ended or must cover
                    ' the first day of the request month. Contracts whose client appears as
                    ' ceclienteFD for their company and centre are excluded. Ordering by start
                    ' date makes TOP 1 the earliest.
                    If empresaa <> "1" Then
                        Dim cmdconta9 As New SqlCommand("Select top 1 ctcontrato,ctempresa,ctcentro, CTFECHAINI
                    from no3001.dbo.contra
                    where cttrabajador = '" & trabajadora & "' and ctempresa = '" & empresaa & "' and ctcliente not in (select isnull(ceclienteFD,0) from [no3001].[dbo].[centros] where ceempresa = ctempresa 
						and ctcentro = cecentro)
                    and (ctfechafinreal is null or ( '" & fecha1mes1 & "' BETWEEN ctfechaini and ctfechafinreal ))
                    order by CTFECHAINI", conct)
                        Dim adacmd9 As New DataTable
                        Dim dacmd9 As New SqlDataAdapter(cmdconta9)
                        Try
                            dacmd9.Fill(adacmd9)
                        Catch ex As Exception
                            MsgBox("Error al buscar los contratos del trabajador" & vbLf & ex.Message, vbCritical)
                            conct.Close()
                            Exit Sub
                        End Try
                        ' With no contract, this request is skipped after a warning and the loop
                        ' moves on. Its AGENDA2 row stays unchanged.
                        If adacmd9.Rows.Count = 0 Then
                            MsgBox("no encuentro los contratos del trabajador " & trabajadora & ", sigo con el resto pero apuntatelo para ver porque no encuentra contratos", vbCritical)
                            Continue For
                        End If
                        NUMCONTRATO1 = System.Convert.ToString(adacmd9.Rows(0).Item("ctcontrato"))
                        CENTRO1 = System.Convert.ToString(adacmd9.Rows(0).Item("ctcentro"))
                        ' Keeps the first 10 characters of the start date's text, which assumes a
                        ' zero-padded dd/MM/yyyy form, and turns them back into a Date.
                        Fechainicio = Mid(System.Convert.ToString(adacmd9.Rows(0).Item("ctfechaini")), 1, 10)
                        ultimodia = fecha1mes

                    Else
                        ' Company "1" takes month and year from the start picker, not from the
                        ' request date. It accepts contracts that are open-ended or that start or
                        ' end in that month. ultimodia becomes the last day of the picker's month.
                        Dim calcemos1 = Month(DateTimePicker1VPETTSCa.Value)
                        Dim calcemos2 = Year(DateTimePicker1VPETTSCa.Value)
                        Dim primeromes = "1" & "/" & calcemos1 & "/" & calcemos2
                        ultimodia = DateSerial(calcemos2, calcemos1 + 1, 0)

                        Dim cmdconta9ETT As New SqlCommand("Select top 1 ctcontrato,ctempresa,ctcentro, CTFECHAINI
                        from no3001.dbo.contra
                        where cttrabajador = '" & trabajadora & "' and ctempresa = '" & empresaa & "' and ctcliente not in (select isnull(ceclienteFD,0) from [no3001].[dbo].[centros] where ceempresa = ctempresa 
						and ctcentro = cecentro)
                        and (ctfechafinreal is null or (( Month(ctfechaini) ='" & calcemos1 & "' and year(ctfechaini) ='" & calcemos2 & "')  
                        or ( Month(ctfechafinreal) ='" & calcemos1 & "' and year(ctfechafinreal) ='" & calcemos2 & "')))
                        --(( ctfechaini >= '" & primeromes & "' and ctfechaini <= '" & ultimodia & "') and ctfechafinreal is not null)) 
                        order by CTFECHAINI", conct)
                        Dim adacmd9ETT As New DataTable
                        Dim dacmd9ETT As New SqlDataAdapter(cmdconta9ETT)
                        Try
                            dacmd9ETT.Fill(adacmd9ETT)
                        Catch ex As Exception
                            MsgBox("Error al buscar los contratos del trabajador" & vbLf & ex.Message, vbCritical)
                            conct.Close()
                            Exit Sub
                        End Try
                        If adacmd9ETT.Rows.Count = 0 Then
                            MsgBox("no encuentro los contratos del trabajador " & trabajadora & ", sigo con el resto pero apuntatelo para ver porque no encuentra contratos", vbCritical)
                            Continue For
                        End If
                        NUMCONTRATO1 = System.Convert.ToString(adacmd9ETT.Rows(0).Item("ctcontrato"))
                        CENTRO1 = System.Convert.ToString(adacmd9ETT.Rows(0).Item("ctcentro"))
                        Fechainicio = Mid(System.Convert.ToString(adacmd9ETT.Rows(0).Item("ctfechaini")), 1, 10)

                        Dim ddltp As Date
                        ddltp = Mid(System.Convert.ToString(adacmd9ETT.Rows(0).Item("ctfechaini")), 1, 10)
                    End If

                    ' Clamps the contract start into the request month. Before the first day, or
                    ' after ultimodia, it becomes the first day. The third test can only fire when
                    ' it already equals the first day, so a start inside the month is kept.
                    ' Example: a contract starting on the 10th of the request month keeps the
                    ' 10th, and one that started earlier becomes the 1st.
                    Dim Fechainifinmes = ultimodia
                    Dim Fechainidecontrato = CDate(fecha1mes1)

                    If Fechainicio < Fechainidecontrato Then
                        Fechainicio = Fechainidecontrato
                    End If

                    If Fechainicio > Fechainifinmes Then
                        Fechainicio = Fechainidecontrato
                    End If
                    If Fechainicio <= Fechainidecontrato And Fechainicio < Fechainifinmes Then
                        Fechainicio = Fechainidecontrato
                    End If

                    ' Looks for a code 103 entry already recorded for this worker and company
                    ' between the first and last day of the request month.
                    Dim cmdconta9a As New SqlCommand("Select * from no3001.dbo.varvar
                        where vvtrabajador = '" & trabajadora & "' and vvempresa = '" & empresaa & "'
                        and (vvfecha >= '" & fecha1mes1 & "' and vvfecha <= '" & fecha1mes & "') and vvcodigo = '103'", conct)
                    Dim adacmd9a As New DataTable
                    Dim dacmd9a As New SqlDataAdapter(cmdconta9a)
                    Try
                        dacmd9a.Fill(adacmd9a)
                    Catch ex As Exception
                        MsgBox("Error al comprobar si tiene mas anticipos", vbCritical)
                        conct.Close()
                        Exit Sub
                    End Try
                    Dim sumo = 0
                    ' Only the first matching row is read, and its vvvalor is converted to a whole
                    ' number.
                    If adacmd9a.Rows.Count > 0 Then
                        sumo = System.Convert.ToInt32(adacmd9a.Rows(0).Item("vvvalor"))
                        MsgBox("Ya tiene anticipos el trabajador " & trabajadora & " de " & sumo, vbCritical)
                        Dim textobox3 As String = "¿Quieres sumarle este de " & cantidadd & "?"
                        Dim res2 As MsgBoxResult = MsgBox(textobox3, MsgBoxStyle.YesNo)
                        ' Answering No skips this request entirely: no varvar change and no
                        ' AGENDA2 update.
                        If res2 = MsgBoxResult.No Then
                            Continue For
                        End If
                        Dim empresasq = System.Convert.ToString(adacmd9a.Rows(0).Item("vvempresa"))
                        Dim centrosq = System.Convert.ToString(adacmd9a.Rows(0).Item("vvcentro"))
                        Dim contratosq = System.Convert.ToString(adacmd9a.Rows(0).Item("vvcontrato"))
                        Dim fechavarvar = System.Convert.ToString(adacmd9a.Rows(0).Item("vvfecha"))
                        ' New total is the existing value plus this request, e.g. 200 already
                        ' stored and 150 requested gives 350.
                        Dim gesheco1 As Integer = sumo + cantidadd

                        ' Writes the total to both the 103 and the 108 rows. They are keyed on the
                        ' existing row's company, centre, contract and date, not on the contract
                        ' found above.
                        Dim cmdconta9fr As New SqlCommand("update no3001.dbo.varvar set vvvalor = " & gesheco1 & "
                                where vvempresa = '" & empresasq & "' and vvcentro = '" & centrosq & "'and vvcontrato = '" & contratosq & "' 
                                and  vvfecha ='" & fechavarvar & "' and (vvcodigo = '108' or vvcodigo = '103')", conct)
                        Dim adacmd9afr As New DataTable
                        Dim dacmd9afr As New SqlDataAdapter(cmdconta9fr)
                        Try
                            dacmd9afr.Fill(adacmd9afr)
                        Catch ex As Exception
                            MsgBox("Error al sumar el anticipo" & vbLf & ex.Message, vbCritical)
                        End Try

                        ' The next MODIFPETICIONES id is the current maximum plus one. ISNULL
                        ' makes an empty table give 0, so the first id is 1.
                        Dim cmdconta66 As New SqlCommand(" SELECT ISNULL(MAX(IDMODIFICACION), 0) IDMODIFICACION FROM MODIFPETICIONES", conct)

                        Dim dacmd6 As New SqlDataAdapter(cmdconta66)
                        Dim adacmd6 As New DataTable
                        dacmd6.Fill(adacmd6)
                        Dim gesheco6 As Integer = System.Convert.ToString(adacmd6.Rows(0).Item("IDMODIFICACION"))

                        gesheco6 = gesheco6 + 1

                        Dim cmdconta67 As New SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, USUARIO, FECHAMOD,MODIFICACION) 
                                VALUES('" & gesheco6 & "','" & NOMBREACCESO & "','" & Date.Now & "',
                                'Anticipo sumado a Net4 del trabajador " & Trim(trabajadora) & " de " & Trim(cantidadd) & "')", conct)

                        Dim dacmd67 As New SqlDataAdapter(cmdconta67)
                        Dim adacmd67 As New DataTable
                        dacmd67.Fill(adacmd67)

                        ' Marks the request as sent: AGNET4 = 1, AG2ESTADO = 2, and AGCONTRATO set
                        ' to the contract number found above.
                        Dim cmdconta9a8 As New SqlCommand("update agenda2 set AGNET4 = 1,AG2ESTADO = 2,AGCONTRATO = '" & NUMCONTRATO1 & "' where AG2ID = '" & idagenda & "'", conct)
                        Dim adacmd9a8 As New DataTable
                        Dim dacmd9a8 As New SqlDataAdapter(cmdconta9a8)
                        Try
                            dacmd9a8.Fill(adacmd9a8)
                        Catch ex As Exception
                            MsgBox("Error al actualizar la agenda", vbCritical)
                        End Try

                        Dim asigsherco11a1 As New SqlCommand("insert into DETALLEAGENDA2 ([DAG2IDAGENDA],[DAG2IDEMPLEADO],[DAG2FECHA],[DAG2ACCION]) 
                                values ('" & idagenda & "', '" & IDEmpleado & "','" & DateTime.Now & "','Sumado anticipo a Net4' )", conct)
                        Dim asigsherco1a1a As New SqlDataAdapter(asigsherco11a1)
                        Dim asigsherco1b1a As New DataTable
                        Try
                            asigsherco1a1a.Fill(asigsherco1b1a)
                        Catch ex As Exception
                            MsgBox("No se ha podido añadir la traza al anticipo" & vbLf & ex.Message, vbCritical)
                        End Try

                        ' Looks for hiscab rows for the existing entry's contract with hcpagado =
                        ' 'S'. If there are any, the user is told and the request gets
                        ' AGRECALCULAR = 1, the same flag the R column shows.
                        Dim cmdcontaa7 As New SqlCommand("select * FROM [no3001].[dbo].[hiscab] where  hcempresa = '" & empresasq & "' and hccentro = '" & centrosq & "' 
                                and hccontrato = '" & contratosq & "' and hcpagado = 'S'", conct)
                        Dim dacmda9 As New SqlDataAdapter(cmdcontaa7)
                        Dim adacmda9 As New DataTable
                        Try
                            dacmda9.Fill(adacmda9)
                        Catch ex As Exception
                            MsgBox("No se ha podido ver si tene la nomina calculada de ese contrato" & vbLf & ex.Message, vbCritical)
                        End Try

                        If adacmda9.Rows.Count > 0 Then
                            ' The OkCancel result isn't read, so either button continues to the
                            ' flag update.
                            MsgBox("Este trabajador " & Trim(trabajadora) & ", con el contrato " & contratosq &
                                        ", hay que recalcularle la nomina, ya tiene otro anticipo pagado.", MsgBoxStyle.OkCancel)
                            Dim cmdconta6s As New SqlCommand("update agenda2 set AGRECALCULAR = 1 where AG2ID = '" & idagenda & "'", conct)
                            Dim adacmd6s As New DataTable
                            Dim dacmd6s As New SqlDataAdapter(cmdconta6s)
                            Try
                                dacmd6s.Fill(adacmd6s)
                            Catch ex As Exception
                                MsgBox("Error al actualizar el anticipo el campo recalcular", vbCritical)
                            End Try
                        End If
                    Else

                        ' With no existing entry for the month, two varvar rows are inserted,
                        ' codes 108 and 103. Both have type 'U', the full amount, and Fechainicio
                        ' as their date. The leading zeros in 00108 and 00103 don't change the
                        ' numeric value.
                        Dim cmdconta9 As New SqlCommand("Insert into no3001.dbo.varvar
                    (vvempresa,vvcentro,vvcontrato,vvfecha,vvtipo,vvcodigo,vvvalor,vvtrabajador) 
                    VALUES ('" & empresaa & "','" & CENTRO1 & "','" & NUMCONTRATO1 & "','" & Fechainicio & "','U',00108,'" & cantidadd & "','" & trabajadora & "')", conct)
                        Dim adacmd9 As New DataTable
                        Dim dacmd9 As New SqlDataAdapter(cmdconta9)
                        Try
                            dacmd9.Fill(adacmd9)
                        Catch ex As Exception
                            MsgBox("Error al añadir el 108" & vbLf & ex.Message, vbCritical)
                        End Try
                        Dim cmdconta98 As New SqlCommand("Insert into no3001.dbo.varvar
                    (vvempresa,vvcentro,vvcontrato,vvfecha,vvtipo,vvcodigo,vvvalor,vvtrabajador) 
                    VALUES ('" & empresaa & "','" & CENTRO1 & "','" & NUMCONTRATO1 & "','" & Fechainicio & "','U',00103,'" & cantidadd & "','" & trabajadora & "')", conct)
                        Dim adacmd98 As New DataTable
                        Dim dacmd98 As New SqlDataAdapter(cmdconta98)
                        Try
                            dacmd98.Fill(adacmd98)
                        Catch ex As Exception
                            MsgBox("Error al añadir el 103" & vbLf & ex.Message, vbCritical)
                        End Try

                        ' Same next-id logic as in the adding branch, followed by the same agenda
                        ' update and trace with "added" wording.
                        Dim cmdconta66 As New SqlCommand(" SELECT ISNULL(MAX(IDMODIFICACION), 0) IDMODIFICACION FROM MODIFPETICIONES", conct)

                        Dim dacmd6 As New SqlDataAdapter(cmdconta66)
                        Dim adacmd6 As New DataTable
                        dacmd6.Fill(adacmd6)
                        Dim gesheco6 As Integer = System.Convert.ToString(adacmd6.Rows(0).Item("IDMODIFICACION"))

                        gesheco6 = gesheco6 + 1

                        Dim cmdconta67 As New SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, USUARIO, FECHAMOD,MODIFICACION) 
                    VALUES('" & gesheco6 & "','" & NOMBREACCESO & "','" & Date.Now & "',
                    'Anticipo añadido a Net4 del trabajador " & Trim(trabajadora) & " de " & Trim(cantidadd) & "')", conct)

                        Dim dacmd67 As New SqlDataAdapter(cmdconta67)
                        Dim adacmd67 As New DataTable
                        dacmd67.Fill(adacmd67)

                        Dim cmdconta9a8 As New SqlCommand("update agenda2 set AGNET4 = 1,AG2ESTADO = 2,AGCONTRATO = '" & NUMCONTRATO1 & "' where AG2ID = '" & idagenda & "'", conct)
                        Dim adacmd9a8 As New DataTable
                        Dim dacmd9a8 As New SqlDataAdapter(cmdconta9a8)
                        Try
                            dacmd9a8.Fill(adacmd9a8)
                        Catch ex As Exception
                            MsgBox("Error al actualizar la agenda", vbCritical)
                        End Try

                        Dim asigsherco11a As New SqlCommand("insert into DETALLEAGENDA2 ([DAG2IDAGENDA],[DAG2IDEMPLEADO],[DAG2FECHA],[DAG2ACCION]) 
                    values ('" & idagenda & "', '" & IDEmpleado & "','" & DateTime.Now & "','Añadido anticipo a Net4' )", conct)
                        Dim asigsherco1a2a As New SqlDataAdapter(asigsherco11a)
                        Dim asigsherco1b2a As New DataTable
                        Try
                            asigsherco1a2a.Fill(asigsherco1b2a)
                        Catch ex As Exception
                            MsgBox("No se ha podido añadir la traza al anticipo" & vbLf & ex.Message, vbCritical)
                        End Try

                    End If
                End If
            Next

            '    fin rutina de meter anticipos
            Dim textobox1 As String = "¿Quieres mandar un correo a los trabajadores de los registros seleccionados diciendo que ya esta hecho?"
            ' Reads the selection again on its own. Every selected row is considered here,
            ' whatever happened to it in the loop above.
            Dim res1b As MsgBoxResult = MsgBox(textobox1, MsgBoxStyle.YesNo)
            If res1b = MsgBoxResult.Yes Then
                For x As Integer = 0 To DataGridViewanticipos.Rows.Count - 1
                    If DataGridViewanticipos.Rows(x).Selected = True Then
                        Dim cantidadd As Integer = Trim(DataGridViewanticipos.Rows(x).Cells("AG2CANTIDAD").Value)
                        Dim fechaa = Trim(DataGridViewanticipos.Rows(x).Cells("AG2FECHA").Value)
                        Dim idagenda = Trim(DataGridViewanticipos.Rows(x).Cells("AG2ID").Value)
                        Dim trabajadora = Trim(DataGridViewanticipos.Rows(x).Cells("AG2IDtrabajador").Value)
                        Dim empresa = Trim(DataGridViewanticipos.Rows(x).Cells("AG2EMPRESA").Value)

                        ' Fetches the worker's name and email by worker id and company. The
                        ' message goes to the tremail value of the first row.
                        Dim cmdcontat9 As New SqlCommand("select trnombrecompleto, tremail from no3001.dbo.trabajador where trtrabajador = '" & trabajadora & "'
                        and trempresa  = '" & empresa & "'", conct)
                        Dim datacmdcontat9 As New SqlDataAdapter(cmdcontat9)
                        Dim adtacmdcontat9 As New DataTable
                        Try
                            datacmdcontat9.Fill(adtacmdcontat9)
                        Catch ex As Exception
                            MsgBox("No se ha podido buscar el correo del trabajador" & vbLf & ex.Message, vbCritical)
                        End Try

                        Dim enviar, CCo, rellenas, MHtml, Sin, Leer, NLeer, Aabe, Aabe2, BtE, BtE2, Open, Open1, tamanito As String
                        Dim cont = 0
                        enviar = ""
                        CCo = ""
                        rellenas = ""
                        MHtml = ""
                        Sin = "http://www.empresa.example/wp-content/uploads/2022/01/faldon2022.jpg"
                        Leer = "http://www.empresa.example/wp-content/uploads/2019/12/OK.png"
                        NLeer = "http://www.empresa.example/wp-content/uploads/2019/12/cancelar.png"
                        Aabe = "100"
                        Aabe2 = "100"
                        BtE = "800"
                        BtE2 = "200"
                        Open = "_blank"
                        Open1 = "http://www.empresa.example/politica-de-privacidad/"
                        tamanito = "1"
                        rellenas = Trim(adtacmdcontat9.Rows(0).Item("trnombrecompleto"))
                        enviar = Trim(adtacmdcontat9.Rows(0).Item("tremail"))
                        ' SMTP port, host and password come from application settings, and the
                        ' connection uses SSL.
                        Dim correo As New SmtpClient
                        Dim mensaje As New MailMessage

                        With correo
                            .Port = My.Settings.SmtpPort
                            .Host = My.Settings.MailEmpresa
                            .Credentials = New System.Net.NetworkCredential("comunicaciones@empresa.example", My.Settings.ClaveCorreoComunicaciones)
                            .EnableSsl = True
                        End With
                        '' Asignar valores al mensaje
                        With mensaje
                            .From = New MailAddress("comunicaciones@empresa.example")
                            .To.Add(enviar)
                            .Subject = "¡Anticipo aceptado!"
                            ' The body is encoded as ISO-8859-1 and sent as HTML. The amount is
                            ' inserted as a whole number of euros.
                            .BodyEncoding = System.Text.Encoding.GetEncoding("iso-8859-1")
                            .Body = "<strong>Buenas: <br/>" & "Le comunicamos la aceptación de su solicitud de anticipo de " & cantidadd & " Euros. Se procesará lo antes posible y en breve recibirá una transferencia de dicho importe." & "<br/><br/>"
                            .Body = .Body & "</TABLE><br/>Gestionado automaticamente por Privavia-Gestión<br/>Correo enviado automaticamente, no responda a este correo. Su correo no será respondido.<br/>" _
                            & "<font size = " & tamanito & "><font face= ""Verdana, Arial, Helvetica, sans-serif""<font color = ""Teal""><font style = ""font-style: italic""<br/>" _
                            & "<img src= " & Sin & " height=" & BtE2 & " width=" & BtE & " /><br/>AVISO<br/>El presente correo electrónico y ficheros adjuntos son confidenciales, " _
                            & "siendo para el uso exclusivo del destinatario arriba mencionado. Si usted lee este mensaje y no es el destinatario señalado, le informamos que está " _
                            & "totalmente prohibida cualquier divulgación, distribución o reproducción de esta comunicación, y le rogamos que nos lo notifique, nos devuelva el mensaje " _
                            & "original a la dirección arriba mencionada y borre el mensaje." _
                            & "<br/><br/>PROTECCIÓN DE DATOS – Responsable: PRIVAVIA " _
                            & "Finalidad. Envío de información, respuesta a consultas y contactos genéricos, mientras dure nuestra relación y tengamos su consentimiento. " _
                            & "Destinatarios. No se cederán datos a terceros salvo obligación legal. " _
                            & "Derechos. Puede ejercer los derechos de acceso, rectificación, supresión y oposición, limitar el tratamiento de sus datos, o directamente oponerse al " _
                            & "tratamiento, o ejercer el derecho a la portabilidad de los mismos. Todo ello, mediante escrito, acompañado de copia de documento oficial que le " _
                            & "identifique, dirigido al RESPONSABLE. En caso de disconformidad con el tratamiento, también tiene derecho a presentar una reclamación ante la Agencia Española de Protección de Datos. " _
                            & "También podrá oponerse a nuestros envíos de comunicaciones comerciales (Art.21.2 de la LSSI) " _
                            & "a través de la siguiente dirección de correo electrónico: datos@empresa.example</strong>"
                            .IsBodyHtml = True
                            .Priority = MailPriority.Normal
                        End With

                        '' Enviar el Mensaje
                        Try
                            ' A failed send is dropped without a message, and the loop goes on to
                            ' the next selected row.
                            correo.Send(mensaje)
                        Catch ex As Exception
                        End Try
                    End If
                Next
            End If
            ' This message is shown once after both loops, then the shared connection is closed.
            MsgBox("Anticipos añadidos con exito", vbOKOnly)
            conct.Close()
        Else
            conct.Close()
        End If

    End Sub
End Class
