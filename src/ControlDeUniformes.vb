' Lists uniform deliveries grouped per worker over a date range held in order by two date pickers,
' and posts the selected workers' amounts as code 112 and 113 rows in table varvar. The search
' button builds a grouped query from the check boxes and combo, refills the shared table dt5auf,
' binds it to the grid and colours each row by contract and state. The two text boxes filter
' dt5auf through its DefaultView, and a header click re-marks the rows. The picture-box click
' reads the selected rows, finds each worker's contract for the month of the start picker, and
' writes, logs and stamps the deliveries. It then repeats the search so the grid shows the new
' contracts. The grid columns are addressed by position, so the checkbox column must be inserted
' once, before the first binding.
Imports System.Data.SqlClient

Public Class ControlDeUniformes

    Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
    ''' <summary>
    ''' Unbound checkbox column, inserted at grid index 0 on the first search. Its cells are ticked
    ''' for rows that already carry a contract, and every fixed column index used later counts it at
    ''' position 0.
    ''' </summary>
    Dim celdapca As New DataGridViewCheckBoxColumn
    Dim celdapcac As New DataGridViewCheckBoxColumn
    Dim celdapcaX As New DataGridViewCheckBoxColumn
    Dim celdapcaR As New DataGridViewCheckBoxColumn
    ''' <summary>
    ''' Holds 0 until the checkbox column has been inserted, then 1. Both search paths check it so
    ''' the same column instance is inserted only once. Being Object-typed, the comparison with 0 is
    ''' late-bound.
    ''' </summary>
    Dim contaCOM2 As Object = 0
    ''' <summary>
    ''' Takes the grid's current source before each search so its rows can be cleared; after the
    ''' first search it is the same table as dt5auf.
    ''' </summary>
    Dim dtLimpia As New DataTable
    ''' <summary>
    ''' Single table shared by the search, the post-and-refresh path and the text filters. It is
    ''' refilled in place, so columns from the first fill stay for later fills, and new columns from
    ''' later queries are appended.
    ''' </summary>
    Dim dt5auf As New DataTable

    ''' <summary>
    ''' Only names and sizes the columns here; insertion waits for the first search so that the
    ''' column sits before the generated ones.
    ''' </summary>
    Private Sub ControlDeUniformes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        celdapca.Name = "Selpc" 'creamos la columna seleccionar de AbsentismoSustituido
        celdapca.HeaderText = "A"
        celdapca.Width = 25
        celdapcac.Name = "Selpcc" 'creamos la columna seleccionar de AbsentismoSustituido
        celdapcac.HeaderText = "C"
        celdapcac.Width = 25
    End Sub

    Private Sub DateTimePicker1VPPISa_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1VPETTSCau.ValueChanged
        ' The Date value is turned into text in the current culture and cut by position. This
        ' assumes a day/month/year layout with a two-digit day and month: characters 1-2 are the
        ' day, 4-5 the month and 7-10 the year.
        Dim DiaF As String = Mid(DateTimePicker1VPETTSCau.Value, 1, 2)
        Dim DiaH As String = Mid(DateTimePicker2VPETTSCau.Value, 1, 2)
        Dim MesF As String = Mid(DateTimePicker1VPETTSCau.Value, 4, 2)
        Dim MesH As String = Mid(DateTimePicker2VPETTSCau.Value, 4, 2)
        Dim AnyoF As String = Mid(DateTimePicker1VPETTSCau.Value, 7, 4)
        Dim AnyoH As String = Mid(DateTimePicker2VPETTSCau.Value, 7, 4)
        Dim FechaDesdeSYDANIA As String
        Dim FechaHastaSYDANIA As String
        ' Reordered as year, month, day so that plain string comparison follows calendar order:
        ' day 31 month 01 gives Y0131, which sorts before Y0201 for day 01 month 02, whereas the
        ' day-first text would sort the other way.
        FechaDesdeSYDANIA = AnyoF & MesF & DiaF
        FechaHastaSYDANIA = AnyoH & MesH & DiaH
        ' A start later than the end drags the end picker up to the start. Setting the other
        ' picker raises its ValueChanged, which then finds the two equal and changes nothing, so
        ' the two handlers do not loop.
        If FechaDesdeSYDANIA > FechaHastaSYDANIA Then
            FechaDesdeSYDANIA = DiaF & "/" & MesF & "/" & AnyoF
            DateTimePicker2VPETTSCau.Value = FechaDesdeSYDANIA
        End If
    End Sub

    Private Sub DateTimePicker2VPPISa_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2VPETTSCau.ValueChanged
        Dim DiaF As String = Mid(DateTimePicker1VPETTSCau.Value, 1, 2)
        Dim DiaH As String = Mid(DateTimePicker2VPETTSCau.Value, 1, 2)
        Dim MesF As String = Mid(DateTimePicker1VPETTSCau.Value, 4, 2)
        Dim MesH As String = Mid(DateTimePicker2VPETTSCau.Value, 4, 2)
        Dim AnyoF As String = Mid(DateTimePicker1VPETTSCau.Value, 7, 4)
        Dim AnyoH As String = Mid(DateTimePicker2VPETTSCau.Value, 7, 4)
        Dim FechaDesdeSYDANIA As String
        Dim FechaHastaSYDANIA As String
        FechaDesdeSYDANIA = AnyoF & MesF & DiaF
        FechaHastaSYDANIA = AnyoH & MesH & DiaH
        ' Mirror of the start-picker handler: an end before the start pulls the start picker down
        ' to the end.
        If FechaHastaSYDANIA < FechaDesdeSYDANIA Then
            FechaHastaSYDANIA = DiaH & "/" & MesH & "/" & AnyoH
            DateTimePicker1VPETTSCau.Value = FechaHastaSYDANIA
        End If
    End Sub

    ''' <summary>
    ''' Builds a grouped query from the check boxes and combo, refills dt5auf, shows the grand total
    ''' and the row count, then lays out and colours the grid.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1u.Click

        Dim DiaF As String = Mid(DateTimePicker1VPETTSCau.Value, 1, 2)
        Dim DiaH As String = Mid(DateTimePicker2VPETTSCau.Value, 1, 2)
        Dim MesF As String = Mid(DateTimePicker1VPETTSCau.Value, 4, 2)
        Dim MesH As String = Mid(DateTimePicker2VPETTSCau.Value, 4, 2)
        Dim AnyoF As String = Mid(DateTimePicker1VPETTSCau.Value, 7, 4)
        Dim AnyoH As String = Mid(DateTimePicker2VPETTSCau.Value, 7, 4)
        Dim FechaDesdeSYDANIA As String
        Dim FechaHastaSYDANIA As String
        ' The dates go back to day/month/year text and are sent as string parameters for the
        ' server to convert. They are compared with the delivery timestamp cut to a date, so every
        ' delivery on the end day is included.
        FechaDesdeSYDANIA = DiaF & "/" & MesF & "/" & AnyoF
        FechaHastaSYDANIA = DiaH & "/" & MesH & "/" & AnyoH

        Dim var6v As Object
        ' Each of the five combo texts maps to the company code used in the company filter; any
        ' other text leaves var6v unset.
        Select Case ComboBoxantu.Text
            Case "ETT"
                var6v = "1"
            Case "OUTSOURCING"
                var6v = "3"
            Case "ALDETALLE"
                var6v = "5"
            Case "GALVONOR"
                var6v = "6"
            Case "HORECA"
                var6v = "9"
        End Select

        Dim filtroppisi As Object
        Dim filtroppisp As Object
        Dim filtroppisp2 As Object

        ' Pending-only keeps deliveries not yet stamped with a contract, which are the ones the
        ' posting step fills in.
        If CheckBoxantipendu.Checked Then filtroppisi = "  and SKECONTRATO is null" Else filtroppisi = ""

        ' With CheckBoxcatVPETTpu checked no company filter is added; otherwise the mapped code is
        ' inserted as a literal in the WHERE text.
        If CheckBoxcatVPETTpu.Checked Then filtroppisp = "" Else filtroppisp = " AND skeEMPRESA = " & var6v & ""
        ' Zero-cost mode shows only deliveries priced exactly 0 and adds no HAVING. Otherwise
        ' non-zero prices are kept and HAVING drops any group whose sum is 0 or below: +20 with
        ' -20 nets 0 and disappears, while +20 with -5 stays as 15.
        If CheckBoxcoste0.Checked Then
            filtroppisp &= " and SKePRECIO = 0"
            filtroppisp2 = ""
        Else
            filtroppisp &= " and (SKePRECIO > 0 or SKePRECIO < 0)"
            filtroppisp2 = "having sum (SKePRECIO ) > 0"
        End If


        ' The previous source is cleared rather than dropped because, after the first search, it
        ' is dt5auf itself; without clearing, Fill would append the new result to the old rows.
        dtLimpia = DataGridViewanticiposu.DataSource

        If dtLimpia IsNot Nothing Then
            dtLimpia.Rows.Clear()
        End If

        ' Unbinding removes the generated columns, so rebinding regenerates them in the query's
        ' order after the checkbox column.
        DataGridViewanticiposu.DataSource = Nothing

        Dim prtd As Object
        Dim prtv As Object

        ' With CheckBoxantcancel checked each garment forms its own group. Otherwise the constant
        ' 'Uniforme' stands in and all of a worker's garments are summed together. prtv adds
        ' Prenda to GROUP BY only when it is a real column.
        If CheckBoxantcancel.Checked Then
            prtd = "Prenda"
            prtv = ",Prenda"
        Else
            prtd = "'Uniforme' as Prenda"
            prtv = ""
        End If

        Dim quv As Object
        ' Adds the deliverer name and delivery timestamp to both the SELECT and GROUP BY lists,
        ' which splits groups per delivery. The leading comma lets the same text append to both
        ' lists.
        If CheckBoxquien.Checked Then
            quv = ",nombre,SKEFECHAENTREGA"
        Else
            quv = ""
        End If


        ' Emptying the filter boxes fires their TextChanged handlers, which set a filter on the
        ' old table; the RowFilter reset before Fill clears it again.
        TextBoxbtrau.Text = ""
        TextBoxbttiu.Text = ""
        ' Local connection for this method, opened here and closed at its end.
        Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
        ConexionPrivavia.Open()
        Dim consulta As Object
        ' The select order fixes the grid positions set below: state 1, company 2, worker 3, name
        ' 4, Prenda 5, quantity 6, price 7, contract 8, centre 9, then deliverer 10 and date 11
        ' when requested. The inner joins keep only deliveries with a matching garment, deliverer
        ' and worker record.
        consulta = "SELECT SKEESTADO,[SKEEMPRESA],[SKEIDTRABAJADOR],trnombrecompleto," & prtd & ", SUM (skecantidad) as cantidad,sum (SKePRECIO ) as Precio, " &
            "SKECONTRATO,trcentro " & quv & "
        FROM [PRIVAVIA].[dbo].[STOCKENTREGAS]
        inner join PRENDAS on SKEIDPRODUCTO = IDPRENDA
        inner join EMPLEADO on Id = SKEUSUARIOENTREGA
        inner join no3001.dbo.trabajador on trtrabajador = SKEIDTRABAJADOR and trempresa = SKEEMPRESA
        where  (Convert(DATE, SKEFECHAENTREGA) >= @desde and (Convert(DATE, SKEFECHAENTREGA) <= @hasta)) 
         " & filtroppisi & " " & filtroppisp & "
        group by  SKEESTADO,[SKEEMPRESA],[SKEIDTRABAJADOR],trnombrecompleto, SKECONTRATO,trcentro " & prtv & " " & quv & "
        " & filtroppisp2 & "
        order by trnombrecompleto"
        Dim comanda5auf As New SqlCommand(consulta, ConexionPrivavia)
        comanda5auf.Parameters.AddWithValue("@desde", FechaDesdeSYDANIA)
        comanda5auf.Parameters.AddWithValue("@hasta", FechaHastaSYDANIA)
        Dim adaptador5auf As New SqlDataAdapter(comanda5auf)
        ' Clears any text filter so the freshly filled rows are all visible and counted.
        dt5auf.DefaultView.RowFilter = Nothing
        adaptador5auf.Fill(dt5auf)

        ' The grand total uses the same date, pending, company and price filters, but no joins and
        ' no HAVING. It can therefore include deliveries the grid leaves out, such as groups
        ' netting 0 or below. With no matching rows SUM yields NULL and the label shows empty
        ' text.
        Dim comandasumauf As New SqlCommand("SELECT  sum (SKePRECIO ) as Total FROM PRIVAVIA.dbo.STOCKENTREGAS
        where  (Convert(DATE, SKEFECHAENTREGA) >= @desde and (Convert(DATE, SKEFECHAENTREGA) <= @hasta)) " & filtroppisi & " " & filtroppisp & "", ConexionPrivavia)
        comandasumauf.Parameters.AddWithValue("@desde", FechaDesdeSYDANIA)
        comandasumauf.Parameters.AddWithValue("@hasta", FechaHastaSYDANIA)
        Dim adaptadorsumauf As New SqlDataAdapter(comandasumauf)
        Dim dtsumauf As New DataTable
        adaptadorsumauf.Fill(dtsumauf)
        Labeltotantiu.Text = Convert.ToString(dtsumauf.Rows(0)("Total"))
        ' Counts grouped rows in the table, not individual deliveries, and ignores any later text
        ' filter.
        Labelantcantu.Text = dt5auf.Rows.Count

        DataGridViewanticiposu.DefaultCellStyle.WrapMode = DataGridViewTriState.True

        ' The checkbox column is inserted only on the first search. Being unbound, it stays at
        ' index 0 when the source is removed and set again.
        If contaCOM2 = 0 Then
            DataGridViewanticiposu.Columns.Insert(0, celdapca)
            contaCOM2 = 1
        End If

        DataGridViewanticiposu.DataSource = dt5auf

        ' Column 1 is SKEESTADO, hidden but still read by name for colouring.
        DataGridViewanticiposu.Columns(1).Visible = False

        DataGridViewanticiposu.Columns(2).HeaderText = "Emp"
        DataGridViewanticiposu.Columns(2).Width = 30

        DataGridViewanticiposu.Columns(3).HeaderText = "SYDANIA"
        DataGridViewanticiposu.Columns(3).Width = 60

        DataGridViewanticiposu.Columns(4).HeaderText = "Trabajador"
        DataGridViewanticiposu.Columns(4).Width = 240

        DataGridViewanticiposu.Columns(5).HeaderText = "Prenda"
        DataGridViewanticiposu.Columns(5).Width = 120

        DataGridViewanticiposu.Columns(6).HeaderText = "Cant"
        DataGridViewanticiposu.Columns(6).Width = 45

        DataGridViewanticiposu.Columns(7).HeaderText = "Precio"
        DataGridViewanticiposu.Columns(7).Width = 90

        DataGridViewanticiposu.Columns(8).HeaderText = "Contrato"
        DataGridViewanticiposu.Columns(8).Width = 90

        DataGridViewanticiposu.Columns(9).HeaderText = "Cen"
        DataGridViewanticiposu.Columns(9).Width = 35

        ' Last column index whose header is painted orange: 9 for the fixed columns, or 11 when
        ' the deliverer columns are present.
        Dim anchocolum As Integer = 9
        If CheckBoxquien.Checked Then
            DataGridViewanticiposu.Columns(10).HeaderText = "Entregado"
            DataGridViewanticiposu.Columns(10).Width = 120
            DataGridViewanticiposu.Columns(11).HeaderText = "Fecha"
            DataGridViewanticiposu.Columns(11).Width = 80
            anchocolum = 11
        End If

        For C6 As Integer = 0 To anchocolum
            DataGridViewanticiposu.Columns(C6).HeaderCell.Style.BackColor = Color.Orange
        Next


        ' A row with a contract is ticked, and its company and worker cells turn dark sea green.
        ' If its trimmed SKEESTADO is "1", its name and worker cells turn red instead. A row
        ' without a contract is unticked, with white company and worker cells.
        For Each Row6 As DataGridViewRow In DataGridViewanticiposu.Rows

            If Not Row6.Cells("SKECONTRATO").Value Is System.DBNull.Value Then
                Row6.Cells("selpc").Value = True
                Row6.Cells("SKEIDTRABAJADOR").Style.BackColor = Color.DarkSeaGreen
                Row6.Cells("SKEEMPRESA").Style.BackColor = Color.DarkSeaGreen
                If Trim(Row6.Cells("SKEESTADO").Value) = "1" Then
                    Row6.Cells("selpc").Value = True
                    Row6.Cells("trnombrecompleto").Style.BackColor = Color.Red
                    Row6.Cells("SKEIDTRABAJADOR").Style.BackColor = Color.Red
                End If
                If Trim(Row6.Cells("SKECONTRATO").Value) Is System.DBNull.Value And Trim(Row6.Cells("SKEESTADO").Value) = "0" Then
                    Row6.Cells("trnombrecompleto").Style.BackColor = Color.MediumSeaGreen
                    Row6.Cells("SKEIDTRABAJADOR").Style.BackColor = Color.MediumSeaGreen
                End If
            Else
                Row6.Cells("selpc").Value = False
                Row6.Cells("SKEIDTRABAJADOR").Style.BackColor = Color.White
                Row6.Cells("SKEEMPRESA").Style.BackColor = Color.White
            End If

        Next
        ConexionPrivavia.Close()
    End Sub

    ''' <summary>
    ''' A header click can re-sort the bound rows, so the checkbox values and colours are applied
    ''' again to match the rows in their new order.
    ''' </summary>
    Private Sub DataGridViewanticipos_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridViewanticiposu.ColumnHeaderMouseClick

        For Each Row6 As DataGridViewRow In DataGridViewanticiposu.Rows

            If Not Row6.Cells("SKECONTRATO").Value Is System.DBNull.Value Then
                Row6.Cells("selpc").Value = True
                Row6.Cells("SKEIDTRABAJADOR").Style.BackColor = Color.DarkSeaGreen
                Row6.Cells("SKEEMPRESA").Style.BackColor = Color.DarkSeaGreen
                If Trim(Row6.Cells("SKEESTADO").Value) = "1" Then
                    Row6.Cells("selpc").Value = True
                    Row6.Cells("trnombrecompleto").Style.BackColor = Color.Red
                    Row6.Cells("SKEIDTRABAJADOR").Style.BackColor = Color.Red
                End If
                If Trim(Row6.Cells("SKECONTRATO").Value) Is System.DBNull.Value And Trim(Row6.Cells("SKEESTADO").Value) = "0" Then
                    Row6.Cells("trnombrecompleto").Style.BackColor = Color.MediumSeaGreen
                    Row6.Cells("SKEIDTRABAJADOR").Style.BackColor = Color.MediumSeaGreen
                End If
            Else
                Row6.Cells("selpc").Value = False
                Row6.Cells("SKEIDTRABAJADOR").Style.BackColor = Color.White
                Row6.Cells("SKEEMPRESA").Style.BackColor = Color.White
            End If

        Next

    End Sub

    Private Sub DataGridViewanticipos_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewanticiposu.CellClick

    End Sub

    ''' <summary>
    ''' A non-empty worker id is matched exactly, combined with a name substring when the name box
    ''' has text. An empty id falls back to the name filter alone. Both values are placed inside
    ''' quotes in the filter expression.
    ''' </summary>
    Private Sub TextBoxbtti_TextChanged(sender As Object, e As EventArgs) Handles TextBoxbttiu.TextChanged
        Dim txtfraseicf As String
        txtfraseicf = ""
        If TextBoxbtrau.Text <> "" Then txtfraseicf &= " and trnombrecompleto LIKE '%" & TextBoxbtrau.Text & "%'"
        ' A filter expression that the DataView cannot parse or evaluate throws. The catch then
        ' removes the filter, so all rows show instead of the handler stopping.
        Try
            If TextBoxbttiu.Text <> "" Then
                dt5auf.DefaultView.RowFilter = "SKEIDTRABAJADOR = '" & TextBoxbttiu.Text & "'" & txtfraseicf
            Else
                dt5auf.DefaultView.RowFilter = "trnombrecompleto LIKE '%" & TextBoxbtrau.Text & "%'"
            End If

        Catch ex As Exception
            dt5auf.DefaultView.RowFilter = Nothing
        End Try

        ' Filtering changes which grid rows exist, so the marks are applied again to the rows now
        ' shown.
        For Each Row6 As DataGridViewRow In DataGridViewanticiposu.Rows


            If Not Row6.Cells("SKECONTRATO").Value Is System.DBNull.Value Then
                Row6.Cells("selpc").Value = True
                Row6.Cells("SKEIDTRABAJADOR").Style.BackColor = Color.DarkSeaGreen
                Row6.Cells("SKEEMPRESA").Style.BackColor = Color.DarkSeaGreen
                If Trim(Row6.Cells("SKEESTADO").Value) = "1" Then
                    Row6.Cells("selpc").Value = True
                    Row6.Cells("trnombrecompleto").Style.BackColor = Color.Red
                    Row6.Cells("SKEIDTRABAJADOR").Style.BackColor = Color.Red
                End If
                If Trim(Row6.Cells("SKECONTRATO").Value) Is System.DBNull.Value And Trim(Row6.Cells("SKEESTADO").Value) = "0" Then
                    Row6.Cells("trnombrecompleto").Style.BackColor = Color.MediumSeaGreen
                    Row6.Cells("SKEIDTRABAJADOR").Style.BackColor = Color.MediumSeaGreen
                End If
            Else
                Row6.Cells("selpc").Value = False
                Row6.Cells("SKEIDTRABAJADOR").Style.BackColor = Color.White
                Row6.Cells("SKEEMPRESA").Style.BackColor = Color.White
            End If
        Next
    End Sub

    ''' <summary>
    ''' The name is always a substring match, and a non-empty worker id is added as a substring
    ''' match as well, unlike the exact match in the worker-id handler. With both boxes empty the
    ''' filter is LIKE '%%', which keeps every row whose name is not null.
    ''' </summary>
    Private Sub TextBoxbtra_TextChanged(sender As Object, e As EventArgs) Handles TextBoxbtrau.TextChanged
        Dim txtfraseicf As String
        txtfraseicf = ""
        If TextBoxbttiu.Text <> "" Then txtfraseicf = " and SKEIDTRABAJADOR LIKE '%" & TextBoxbttiu.Text & "%'"
        Try
            dt5auf.DefaultView.RowFilter = "trnombrecompleto like '%" & TextBoxbtrau.Text & "%'" & txtfraseicf

        Catch ex As Exception
            dt5auf.DefaultView.RowFilter = Nothing
        End Try

        For Each Row6 As DataGridViewRow In DataGridViewanticiposu.Rows


            If Not Row6.Cells("SKECONTRATO").Value Is System.DBNull.Value Then
                Row6.Cells("selpc").Value = True
                Row6.Cells("SKEIDTRABAJADOR").Style.BackColor = Color.DarkSeaGreen
                Row6.Cells("SKEEMPRESA").Style.BackColor = Color.DarkSeaGreen
                If Trim(Row6.Cells("SKEESTADO").Value) = "1" Then
                    Row6.Cells("selpc").Value = True
                    Row6.Cells("trnombrecompleto").Style.BackColor = Color.Red
                    Row6.Cells("SKEIDTRABAJADOR").Style.BackColor = Color.Red
                End If
                If Trim(Row6.Cells("SKECONTRATO").Value) Is System.DBNull.Value And Trim(Row6.Cells("SKEESTADO").Value) = "0" Then
                    Row6.Cells("trnombrecompleto").Style.BackColor = Color.MediumSeaGreen
                    Row6.Cells("SKEIDTRABAJADOR").Style.BackColor = Color.MediumSeaGreen
                End If
            Else
                Row6.Cells("selpc").Value = False
                Row6.Cells("SKEIDTRABAJADOR").Style.BackColor = Color.White
                Row6.Cells("SKEEMPRESA").Style.BackColor = Color.White
            End If
        Next
    End Sub

    ''' <summary>
    ''' Each assignment fires its TextChanged handler. After both have run, the filter is only the
    ''' name LIKE '%%' test, so the rows reappear and are marked again.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2u.Click
        TextBoxbtrau.Text = ""
        TextBoxbttiu.Text = ""
    End Sub

    ''' <summary>
    ''' For each selected row, finds the worker's contract for the month of the start picker, then
    ''' either adds to existing code 112 and 113 rows or inserts new ones. It logs each change in
    ''' MODIFPETICIONES, stamps the pending deliveries with the contract, and finally repeats the
    ''' search.
    ''' </summary>
    Private Sub PictureBoxaanticipo_Click(sender As Object, e As EventArgs) Handles PictureBoxaanticipou.Click
        Dim contadoranticipos As Integer = 0
        Dim regE5auf As DataGridViewRow
        ' Only the number of selected rows matters here; the loop below checks Selected again on
        ' each row by index.
        For Each regE5auf In DataGridViewanticiposu.SelectedRows
            contadoranticipos = contadoranticipos + 1
        Next

        If contadoranticipos = 0 Then
            MsgBox("No has seleccionado ningun registro", vbCritical)
        Else

            Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
            ConexionPrivavia.Open()
            If ConexionPrivavia.State = ConnectionState.Open Then
                Cursor = Cursors.Default
            Else
                MsgBox("No se ha podido conectar al servidor", vbCritical)
                Exit Sub
            End If

            Dim mensaE5auf As String
            mensaE5auf = "¿Estas seguro que quieres meter los uniformes en Net4 de los registros seleccionados?"
            Dim respuestaE5auf As MsgBoxResult
            respuestaE5auf = MsgBox(mensaE5auf, vbYesNo)
            ' On No, the outer Else closes the connection without writing anything.
            If respuestaE5auf = vbYes Then

                For I As Integer = 0 To DataGridViewanticiposu.Rows.Count - 1
                    If DataGridViewanticiposu.Rows(I).Selected = True Then

                        Dim ctbactrab3auf As Object
                        ' Worker, company and price are read by column name, so they do not depend
                        ' on grid positions. The price is the group's summed total, not that of a
                        ' single delivery.
                        ctbactrab3auf = Trim(DataGridViewanticiposu.Rows(I).Cells("SKEIDTRABAJADOR").Value)
                        Dim ctbactrabemp3auf As Object
                        ctbactrabemp3auf = Trim(DataGridViewanticiposu.Rows(I).Cells("SKEEMPRESA").Value)
                        Dim ctivaAuf As Decimal
                        ctivaAuf = Trim(DataGridViewanticiposu.Rows(I).Cells("Precio").Value)

                        ' The month always comes from the start picker, even when the range spans
                        ' several months, so all posted rows fall in that one month.
                        Dim fecha6uf As Object = DateTimePicker1VPETTSCau.Value
                        Dim mes6uf As Object = DateAndTime.Month(fecha6uf)
                        Dim anyo6uf As Object = DateAndTime.Year(fecha6uf)
                        ' Day 0 of the next month is the last day of this month: month 2 gives
                        ' DateSerial(y, 3, 0), day 28 or 29 of month 2, and month 12 gives
                        ' DateSerial(y, 13, 0), which rolls to day 31 of month 12.
                        Dim fecha7uf As Object = DateSerial(anyo6uf, mes6uf + 1, 0)
                        ' First of the month as day/month/year text, later converted to Date and
                        ' also sent as a parameter.
                        Dim fecha8uf As Object = "1/" & mes6uf & "/" & Trim(anyo6uf)

                        Dim ContratoAuf As Object
                        Dim CentroAuf As Object

                        Dim FechaEntradaOrigen As Date

                        ' Company "1" uses a different contract lookup from every other company.
                        If ctbactrabemp3auf <> "1" Then
                            ' Takes the earliest-starting contract of this worker and company,
                            ' excluding client 999999, that is either open-ended or whose span
                            ' from start to real end includes the first of the month.
                            Dim com6auf As New SqlCommand("Select top 1 ctcontrato,ctempresa,ctcentro, CTFECHAINI
                        from no3001.dbo.contra
                        where cttrabajador = @trabajador and ctempresa = @empresa and ctcliente <> 999999
                        and (ctfechafinreal is null or ( @fecha8 BETWEEN ctfechaini and ctfechafinreal ))
                        order by CTFECHAINI", ConexionPrivavia)
                            com6auf.Parameters.AddWithValue("@trabajador", ctbactrab3auf)
                            com6auf.Parameters.AddWithValue("@empresa", ctbactrabemp3auf)
                            com6auf.Parameters.AddWithValue("@fecha8", fecha8uf)

                            Dim dtc6uf As New DataTable
                            Dim adaptador6auf As New SqlDataAdapter(com6auf)
                            Try
                                adaptador6auf.Fill(dtc6uf)
                            Catch ex As Exception
                                MsgBox("Error al buscar los contratos del trabajador" & ControlChars.Lf & ex.Message, vbCritical)
                                ConexionPrivavia.Close()
                                Exit Sub
                            End Try

                            ' With no contract found, a message is shown and the loop moves to the
                            ' next row. Nothing is written for this worker, and its deliveries
                            ' stay without a contract.
                            If dtc6uf.Rows.Count = 0 Then
                                MsgBox("no encuentro los contratos del trabajador " & ctbactrab3auf & ", sigo con el resto pero apuntatelo para ver porque no encuentra contratos", vbCritical)
                                Continue For
                            End If

                            ContratoAuf = Convert.ToString(dtc6uf.Rows(0)("ctcontrato"))
                            CentroAuf = Convert.ToString(dtc6uf.Rows(0)("ctcentro"))
                            ' The contract start is the first 10 characters of its
                            ' culture-formatted text, taken as the date part and converted back to
                            ' Date.
                            FechaEntradaOrigen = Mid(Convert.ToString(dtc6uf.Rows(0)("ctfechaini")), 1, 10)
                        Else

                            Dim Mes1ctGAbs As Integer = Month(DateTimePicker1VPETTSCau.Value)
                            Dim Anyo1ctGAbs As Integer = Year(DateTimePicker1VPETTSCau.Value)
                            Dim Fecha1ctGAbs As String = "1/" & Mes1ctGAbs & "/" & Anyo1ctGAbs
                            Dim Fecha2ctGAbs As Date = DateSerial(Anyo1ctGAbs, Mes1ctGAbs + 1, 0)

                            ' Contracts that are open-ended, or that started or were expected to
                            ' end in the picker's month and year. Month and year are inserted as
                            ' text, and the line beginning with -- is an SQL comment the server
                            ' ignores.
                            Dim com6auf As New SqlCommand("Select top 1 ctcontrato,ctempresa,ctcentro, CTFECHAINI
                        from no3001.dbo.contra
                        where cttrabajador = @trabajador and ctempresa = @empresa and ctcliente <> 999999 
                        and (ctfechafinreal is null or (( Month(ctfechaini) ='" & Mes1ctGAbs & "' and year(ctfechaini) ='" & Anyo1ctGAbs & "')  
                        or ( Month(ctfechafinprev) ='" & Mes1ctGAbs & "' and year(ctfechafinprev) ='" & Anyo1ctGAbs & "')))
                        --(( ctfechaini >= '" & Fecha1ctGAbs & "' and ctfechaini <= '" & Fecha2ctGAbs & "') and ctfechafinreal is not null)) 
                        order by CTFECHAINI", ConexionPrivavia)
                            com6auf.Parameters.AddWithValue("@trabajador", ctbactrab3auf)
                            com6auf.Parameters.AddWithValue("@empresa", ctbactrabemp3auf)
                            Dim dtc6uf As New DataTable
                            Dim adaptador6auf As New SqlDataAdapter(com6auf)
                            Try
                                adaptador6auf.Fill(dtc6uf)
                            Catch ex As Exception
                                MsgBox("Error al buscar los contratos del trabajador" & ControlChars.Lf & ex.Message, vbCritical)
                                ConexionPrivavia.Close()
                                Exit Sub
                            End Try

                            If dtc6uf.Rows.Count = 0 Then
                                MsgBox("no encuentro los contratos del trabajador " & ctbactrab3auf & ", sigo con el resto pero apuntatelo para ver porque no encuentra contratos", vbCritical)
                                Continue For
                            End If

                            ContratoAuf = Convert.ToString(dtc6uf.Rows(0)("ctcontrato"))
                            CentroAuf = Convert.ToString(dtc6uf.Rows(0)("ctcentro"))
                            FechaEntradaOrigen = Mid(Convert.ToString(dtc6uf.Rows(0)("ctfechaini")), 1, 10)

                        End If

                        Dim FechaFinMes As Date = fecha7uf
                        Dim FechaInicioMes As Date = fecha8uf
                        ' Keeps the entry date inside the month: a start before the first becomes
                        ' the first, a start after the month's end also becomes the first, and a
                        ' start within the month is kept. A contract starting on day 15 keeps day
                        ' 15, while one from an earlier month gets day 1.
                        If FechaEntradaOrigen < FechaInicioMes Then FechaEntradaOrigen = FechaInicioMes
                        If FechaEntradaOrigen > FechaFinMes Then FechaEntradaOrigen = FechaInicioMes
                        If FechaEntradaOrigen <= FechaInicioMes And FechaEntradaOrigen < FechaFinMes Then FechaEntradaOrigen = FechaInicioMes


                        ' Looks for an existing code 112 row for this worker and company dated
                        ' within the month, to choose between adding to it and inserting new rows.
                        Dim com602auf As New SqlCommand("Select * from no3001.dbo.varvar
                        where vvtrabajador = @trabajador and vvempresa = @empresa
                        and (vvfecha >= @desde and vvfecha <= @hasta) and vvcodigo = '112'", ConexionPrivavia)
                        com602auf.Parameters.AddWithValue("@trabajador", ctbactrab3auf)
                        com602auf.Parameters.AddWithValue("@empresa", ctbactrabemp3auf)
                        com602auf.Parameters.AddWithValue("@desde", fecha8uf)
                        com602auf.Parameters.AddWithValue("@hasta", CStr(fecha7uf))
                        Dim dtc602auf As New DataTable
                        Dim adaptador602auf As New SqlDataAdapter(com602auf)
                        Try
                            adaptador602auf.Fill(dtc602auf)
                        Catch ex As Exception
                            MsgBox("Error al comprobar si tiene mas uniformes", vbCritical)
                            ConexionPrivavia.Close()
                            Exit Sub
                        End Try

                        Dim CantidadUnif As Decimal = 0

                        ' Only the first matching row is read. Declining the prompt skips this
                        ' worker entirely, including the contract stamp further down.
                        If dtc602auf.Rows.Count > 0 Then
                            CantidadUnif = Convert.ToDecimal(dtc602auf.Rows(0)("vvvalor"))
                            MsgBox("Ya tiene uniformes el trabajador " & ctbactrab3auf & " de " & CantidadUnif, vbCritical)
                            Dim mensaposc As String
                            mensaposc = "¿Quieres sumarle este de " & ctivaAuf & "?"
                            Dim respuestaposc As MsgBoxResult
                            respuestaposc = MsgBox(mensaposc, vbYesNo)
                            If respuestaposc = vbNo Then Continue For
                            Dim emppos0 As String
                            emppos0 = Convert.ToString(dtc602auf.Rows(0)("vvempresa"))
                            Dim cenapo0 As String
                            cenapo0 = Convert.ToString(dtc602auf.Rows(0)("vvcentro"))
                            Dim concapo0 As String
                            concapo0 = Convert.ToString(dtc602auf.Rows(0)("vvcontrato"))
                            Dim feccapo0 As String
                            feccapo0 = Convert.ToString(dtc602auf.Rows(0)("vvfecha"))
                            Dim canuppoorden As Decimal
                            ' The new value is the old one plus this price: 30.50 already posted
                            ' plus 12 now gives 42.50.
                            canuppoorden = CantidadUnif + ctivaAuf
                            ' Both the code 112 and 113 rows with the found row's company, centre,
                            ' contract and date receive the same new total. The key comes from the
                            ' existing row, not from the contract just looked up.
                            Dim com602ppauf As New SqlCommand("update no3001.dbo.varvar set vvvalor = @valor
                                where vvempresa = @empresa and vvcentro = @centro and vvcontrato = @contrato 
                                and  vvfecha = @fecha and (vvcodigo = '112' or vvcodigo = '113')", ConexionPrivavia)
                            com602ppauf.Parameters.AddWithValue("@valor", canuppoorden)
                            com602ppauf.Parameters.AddWithValue("@empresa", emppos0)
                            com602ppauf.Parameters.AddWithValue("@centro", cenapo0)
                            com602ppauf.Parameters.AddWithValue("@contrato", concapo0)
                            com602ppauf.Parameters.AddWithValue("@fecha", feccapo0)
                            Dim dtc602ppauf As New DataTable
                            Dim adaptador602ppauf As New SqlDataAdapter(com602ppauf)
                            ' Fill runs the statement; an UPDATE returns no result set, so the
                            ' table stays empty. A failure is reported, and the run goes on to
                            ' logging and stamping.
                            Try
                                adaptador602ppauf.Fill(dtc602ppauf)
                            Catch ex As Exception
                                MsgBox("Error al sumar el uniforme" & ControlChars.Lf & ex.Message, vbCritical)
                            End Try


                            ' The next log id is MAX + 1; an empty MODIFPETICIONES counts as 0.
                            Dim com1auf As New SqlCommand(" SELECT ISNULL(MAX(IDMODIFICACION), 0) IDMODIFICACION FROM MODIFPETICIONES", ConexionPrivavia)
                            Dim adatador22auf As New SqlDataAdapter(com1auf)
                            Dim dt1auf As New DataTable
                            adatador22auf.Fill(dt1auf)
                            Dim ultauft As Integer
                            ' The id is read through its text form into an Integer before adding
                            ' 1.
                            ultauft = Convert.ToString(dt1auf.Rows(0)("IDMODIFICACION"))
                            ultauft = ultauft + 1
                            ' The id and the current time are written into the SQL text in the
                            ' current culture's format, while user and description go as
                            ' parameters. A null NOMBREACCESO is logged as empty text.
                            Dim com2auf As New SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, USUARIO, FECHAMOD,MODIFICACION) 
                                VALUES('" & ultauft & "',@usuario,'" & Date.Now & "',
                                @modificacion)", ConexionPrivavia)
                            com2auf.Parameters.AddWithValue("@usuario", If(NOMBREACCESO, ""))
                            com2auf.Parameters.AddWithValue("@modificacion", "Uniforme sumado a Net4 del trabajador " & Trim(ctbactrab3auf) & " de " & Trim(ctivaAuf))
                            Dim adaptador2auf As New SqlDataAdapter(com2auf)
                            Dim dtmaf As New DataTable
                            adaptador2auf.Fill(dtmaf)
                        Else

                            ' With no existing row, the group's price goes into two new rows,
                            ' codes 112 and 113, of type 'U', using the looked-up centre and
                            ' contract and the adjusted entry date.
                            Dim param1mppi6auf As Decimal
                            param1mppi6auf = ctivaAuf

                            Dim com62auf As New SqlCommand("Insert into no3001.dbo.varvar
                    (vvempresa,vvcentro,vvcontrato,vvfecha,vvtipo,vvcodigo,vvvalor,vvtrabajador) 
                    VALUES (@empresa,@centro,@contrato,@fecha,'U',00112,@param1,@trabajador)", ConexionPrivavia)
                            com62auf.Parameters.AddWithValue("@empresa", ctbactrabemp3auf)
                            com62auf.Parameters.AddWithValue("@centro", CentroAuf)
                            com62auf.Parameters.AddWithValue("@contrato", ContratoAuf)
                            com62auf.Parameters.AddWithValue("@fecha", CStr(FechaEntradaOrigen))
                            com62auf.Parameters.AddWithValue("@trabajador", ctbactrab3auf)
                            Dim dtc62auf As New DataTable
                            Dim adaptador62auf As New SqlDataAdapter(com62auf)
                            ' A failed insert shows a message only; the next insert, the log entry
                            ' and the contract stamp still run.
                            Try
                                com62auf.Parameters.AddWithValue("@param1", param1mppi6auf)
                                adaptador62auf.Fill(dtc62auf)
                            Catch ex As Exception
                                MsgBox("Error al añadir el 112" & ControlChars.Lf & ex.Message, vbCritical)
                            End Try

                            Dim com61auf As New SqlCommand("Insert into no3001.dbo.varvar
                    (vvempresa,vvcentro,vvcontrato,vvfecha,vvtipo,vvcodigo,vvvalor,vvtrabajador) 
                    VALUES (@empresa,@centro,@contrato,@fecha,'U',00113,@param1,@trabajador)", ConexionPrivavia)
                            com61auf.Parameters.AddWithValue("@empresa", ctbactrabemp3auf)
                            com61auf.Parameters.AddWithValue("@centro", CentroAuf)
                            com61auf.Parameters.AddWithValue("@contrato", ContratoAuf)
                            com61auf.Parameters.AddWithValue("@fecha", CStr(FechaEntradaOrigen))
                            com61auf.Parameters.AddWithValue("@trabajador", ctbactrab3auf)
                            Dim dtc601auf As New DataTable
                            Dim adaptador61auf As New SqlDataAdapter(com61auf)
                            Try
                                com61auf.Parameters.AddWithValue("@param1", param1mppi6auf)
                                adaptador61auf.Fill(dtc601auf)
                            Catch ex As Exception
                                MsgBox("Error al añadir el 113" & ControlChars.Lf & ex.Message, vbCritical)
                            End Try


                            ' Same MAX + 1 log write as in the adding branch, with a different
                            ' description.
                            Dim com1auf As New SqlCommand(" SELECT ISNULL(MAX(IDMODIFICACION), 0) IDMODIFICACION FROM MODIFPETICIONES", ConexionPrivavia)
                            Dim adatador22auf As New SqlDataAdapter(com1auf)
                            Dim dt1auf As New DataTable
                            adatador22auf.Fill(dt1auf)
                            Dim ultauft As Integer
                            ultauft = Convert.ToString(dt1auf.Rows(0)("IDMODIFICACION"))
                            ultauft = ultauft + 1
                            Dim com2auf As New SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, USUARIO, FECHAMOD,MODIFICACION) 
                    VALUES('" & ultauft & "',@usuario,'" & Date.Now & "',
                    @modificacion)", ConexionPrivavia)
                            com2auf.Parameters.AddWithValue("@usuario", If(NOMBREACCESO, ""))
                            com2auf.Parameters.AddWithValue("@modificacion", "Uniforme añadido a Net4 del trabajador " & Trim(ctbactrab3auf) & " de " & Trim(ctivaAuf))
                            Dim adaptador2auf As New SqlDataAdapter(com2auf)
                            Dim dtmaf As New DataTable
                            adaptador2auf.Fill(dtmaf)
                        End If
                        ' Stamps every still-uncontracted delivery of this worker and company,
                        ' whatever its date, with the contract found above. After this, the
                        ' pending-only search no longer lists them.
                        Dim com22auf As New SqlCommand("update STOCKENTREGAS set SKECONTRATO = @contrato where 
                    SKEIDTRABAJADOR = @trabajador and SKEEMPRESA = @empresa and SKECONTRATO is null", ConexionPrivavia)
                        com22auf.Parameters.AddWithValue("@contrato", ContratoAuf)
                        com22auf.Parameters.AddWithValue("@trabajador", ctbactrab3auf)
                        com22auf.Parameters.AddWithValue("@empresa", ctbactrabemp3auf)
                        Dim dtc6ppuaf As New DataTable
                        Dim adaptador6ppuaf As New SqlDataAdapter(com22auf)
                        ' On failure only a message is shown, and the loop continues with the next
                        ' row.
                        Try
                            adaptador6ppuaf.Fill(dtc6ppuaf)
                        Catch ex As Exception
                            MsgBox("Error al actualizar la agenda", vbCritical)
                        End Try

                    End If
                Next

                ' Shown once the loop finishes, whether or not some rows were skipped.
                MsgBox("Uniformes añadidos con exito")

                ' The refresh repeats the search with the current control settings on the
                ' connection that is still open.
                Dim DiaF As String = Mid(DateTimePicker1VPETTSCau.Value, 1, 2)
                Dim DiaH As String = Mid(DateTimePicker2VPETTSCau.Value, 1, 2)
                Dim MesF As String = Mid(DateTimePicker1VPETTSCau.Value, 4, 2)
                Dim MesH As String = Mid(DateTimePicker2VPETTSCau.Value, 4, 2)
                Dim AnyoF As String = Mid(DateTimePicker1VPETTSCau.Value, 7, 4)
                Dim AnyoH As String = Mid(DateTimePicker2VPETTSCau.Value, 7, 4)
                Dim FechaDesdeSYDANIA As String
                Dim FechaHastaSYDANIA As String
                FechaDesdeSYDANIA = DiaF & "/" & MesF & "/" & AnyoF
                FechaHastaSYDANIA = DiaH & "/" & MesH & "/" & AnyoH

                Dim var6v As Object
                Select Case ComboBoxantu.Text
                    Case "ETT"
                        var6v = "1"
                    Case "OUTSOURCING"
                        var6v = "3"
                    Case "ALDETALLE"
                        var6v = "5"
                    Case "GALVONOR"
                        var6v = "6"
                    Case "HORECA"
                        var6v = "9"
                End Select

                Dim filtroppisi As Object
                Dim filtroppisp As Object
                Dim filtroppisp2 As Object

                If CheckBoxantipendu.Checked Then filtroppisi = "  and SKECONTRATO is null" Else filtroppisi = ""

                If CheckBoxcatVPETTpu.Checked Then filtroppisp = "" Else filtroppisp = " AND skeEMPRESA = " & var6v & ""
                If CheckBoxcoste0.Checked Then
                    filtroppisp &= " and SKePRECIO = 0"
                    filtroppisp2 = ""
                Else
                    filtroppisp &= " and (SKePRECIO > 0 or SKePRECIO < 0)"
                    filtroppisp2 = "having sum (SKePRECIO ) > 0"
                End If

                dtLimpia = DataGridViewanticiposu.DataSource

                If dtLimpia IsNot Nothing Then
                    dtLimpia.Rows.Clear()
                End If

                DataGridViewanticiposu.DataSource = Nothing

                Dim prtd As Object
                Dim prtv As Object

                If CheckBoxantcancel.Checked Then
                    prtd = "Prenda"
                    prtv = ",Prenda"
                Else
                    prtd = "'Uniforme' as Prenda"
                    prtv = ""
                End If

                Dim quv As Object
                If CheckBoxquien.Checked Then
                    quv = ",nombre,SKEFECHAENTREGA"
                Else
                    quv = ""
                End If

                Dim consulta As Object
                ' Unlike the search button's query, this one selects no trcentro. The reused
                ' dt5auf keeps that column from the earlier fill with empty values, and the
                ' contract stays at position 8.
                consulta = "SELECT SKEESTADO,[SKEEMPRESA],[SKEIDTRABAJADOR],trnombrecompleto," & prtd & ", SUM (skecantidad) as cantidad,sum (SKePRECIO ) as Precio, " &
            "SKECONTRATO " & quv & "
        FROM [PRIVAVIA].[dbo].[STOCKENTREGAS]
        inner join PRENDAS on SKEIDPRODUCTO = IDPRENDA
        inner join EMPLEADO on Id = SKEUSUARIOENTREGA
        inner join no3001.dbo.trabajador on trtrabajador = SKEIDTRABAJADOR and trempresa = SKEEMPRESA
        where  (Convert(DATE, SKEFECHAENTREGA) >= @desde and (Convert(DATE, SKEFECHAENTREGA) <= @hasta)) 
         " & filtroppisi & " " & filtroppisp & "
        group by  SKEESTADO,[SKEEMPRESA],[SKEIDTRABAJADOR],trnombrecompleto, SKECONTRATO " & prtv & " " & quv & "
        " & filtroppisp2 & "
        order by trnombrecompleto"
                Dim comanda5auf As New SqlCommand(consulta, ConexionPrivavia)
                comanda5auf.Parameters.AddWithValue("@desde", FechaDesdeSYDANIA)
                comanda5auf.Parameters.AddWithValue("@hasta", FechaHastaSYDANIA)
                Dim adaptador5auf As New SqlDataAdapter(comanda5auf)
                dt5auf.DefaultView.RowFilter = Nothing
                adaptador5auf.Fill(dt5auf)
                Dim comandasumauf As New SqlCommand("SELECT  sum (SKePRECIO ) as Total FROM PRIVAVIA.dbo.STOCKENTREGAS
        where  (Convert(DATE, SKEFECHAENTREGA) >= @desde and (Convert(DATE, SKEFECHAENTREGA) <= @hasta)) " & filtroppisi & " " & filtroppisp & "", ConexionPrivavia)
                comandasumauf.Parameters.AddWithValue("@desde", FechaDesdeSYDANIA)
                comandasumauf.Parameters.AddWithValue("@hasta", FechaHastaSYDANIA)
                Dim adaptadorsumauf As New SqlDataAdapter(comandasumauf)
                Dim dtsumauf As New DataTable
                adaptadorsumauf.Fill(dtsumauf)
                Labeltotantiu.Text = Convert.ToString(dtsumauf.Rows(0)("Total"))
                Labelantcantu.Text = dt5auf.Rows.Count

                DataGridViewanticiposu.DefaultCellStyle.WrapMode = DataGridViewTriState.True

                If contaCOM2 = 0 Then
                    DataGridViewanticiposu.Columns.Insert(0, celdapca)
                    contaCOM2 = 1
                End If

                DataGridViewanticiposu.DataSource = dt5auf

                DataGridViewanticiposu.Columns(1).Visible = False

                DataGridViewanticiposu.Columns(2).HeaderText = "Emp"
                DataGridViewanticiposu.Columns(2).Width = 30

                DataGridViewanticiposu.Columns(3).HeaderText = "SYDANIA"
                DataGridViewanticiposu.Columns(3).Width = 60

                DataGridViewanticiposu.Columns(4).HeaderText = "Trabajador"
                DataGridViewanticiposu.Columns(4).Width = 240

                DataGridViewanticiposu.Columns(5).HeaderText = "Prenda"
                DataGridViewanticiposu.Columns(5).Width = 120

                DataGridViewanticiposu.Columns(6).HeaderText = "Cant"
                DataGridViewanticiposu.Columns(6).Width = 45

                DataGridViewanticiposu.Columns(7).HeaderText = "Precio"
                DataGridViewanticiposu.Columns(7).Width = 90

                DataGridViewanticiposu.Columns(8).HeaderText = "Contrato"
                DataGridViewanticiposu.Columns(8).Width = 90

                ' Contrato is the last fixed column at 8. The optional deliverer columns are
                ' found by name, since the reused table may still hold trcentro before them.
                Dim anchocolum As Integer = 8
                If CheckBoxquien.Checked Then
                    DataGridViewanticiposu.Columns("nombre").HeaderText = "Entregado"
                    DataGridViewanticiposu.Columns("nombre").Width = 120
                    DataGridViewanticiposu.Columns("SKEFECHAENTREGA").HeaderText = "Fecha"
                    DataGridViewanticiposu.Columns("SKEFECHAENTREGA").Width = 80
                    anchocolum = DataGridViewanticiposu.Columns("SKEFECHAENTREGA").Index
                End If

                For C6 As Integer = 0 To anchocolum
                    DataGridViewanticiposu.Columns(C6).HeaderCell.Style.BackColor = Color.Orange
                Next

                ' Same marking rules as after a search, applied to the refreshed rows.
                For Each Row6 As DataGridViewRow In DataGridViewanticiposu.Rows

                    If Not Row6.Cells("SKECONTRATO").Value Is System.DBNull.Value Then
                        Row6.Cells("selpc").Value = True
                        Row6.Cells("SKEIDTRABAJADOR").Style.BackColor = Color.DarkSeaGreen
                        Row6.Cells("SKEEMPRESA").Style.BackColor = Color.DarkSeaGreen
                        If Trim(Row6.Cells("SKEESTADO").Value) = "1" Then
                            Row6.Cells("selpc").Value = True
                            Row6.Cells("trnombrecompleto").Style.BackColor = Color.Red
                            Row6.Cells("SKEIDTRABAJADOR").Style.BackColor = Color.Red
                        End If
                        If Trim(Row6.Cells("SKECONTRATO").Value) Is System.DBNull.Value And Trim(Row6.Cells("SKEESTADO").Value) = "0" Then
                            Row6.Cells("trnombrecompleto").Style.BackColor = Color.MediumSeaGreen
                            Row6.Cells("SKEIDTRABAJADOR").Style.BackColor = Color.MediumSeaGreen
                        End If
                    Else
                        Row6.Cells("selpc").Value = False
                        Row6.Cells("SKEIDTRABAJADOR").Style.BackColor = Color.White
                        Row6.Cells("SKEEMPRESA").Style.BackColor = Color.White
                    End If

                Next
                ' The connection opened for posting is closed only after the refresh has used it.
                ConexionPrivavia.Close()
            Else
                ConexionPrivavia.Close()
            End If
        End If
    End Sub


End Class
