' Searches the Restauracion table for uncovered "PRESENCIA SIN" requests and shows them in a grid
' with counts of filled and missing places. Picking a worker in the list copies the worker code
' into TextBox1VPETTSC and the worker's full name, read from the Trabajador table through
' ConexionSYDANIA, into TextBox2VPETTSC. The search button reads that code plus the client,
' subclient, centre, date and hour controls, builds a filtered grouped query and runs it on
' ConexionPrivavia into dt8p4PC. Enter in the date pickers moves focus toward the search button,
' checks that the range is in order and stores the inclusive day count in DiasSemanal. State
' passes through form fields such as valorEmpresa, valorCentro, USUARIOTXT, CLI2 and contaCOM2, so
' the worker lookup uses the company code that the search sets.
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop


Partial Public Class PresenciasSinCubrirPisos
    Inherits System.Windows.Forms.Form


    Private Sub ListBox1_Click(sender As Object, e As EventArgs) Handles ListBox1VPETTSC.Click

        ' Pick a worker from the list and then look up their full name in the Trabajador table,
        ' which is read through ConexionSYDANIA rather than the requests connection.
        ResTrabajadorSYDANIA = ListBox1VPETTSC.SelectedValue

        ' Putting the code into TextBox1VPETTSC is what makes the search add the idtrabajador
        ' filter, even when the name lookup below finds nothing.
        TextBox1VPETTSC.Text = ResTrabajadorSYDANIA
        Cursor = Cursors.WaitCursor
        Dim cmd = New SqlClient.SqlCommand("SELECT TRNUMSS,TRNOMBRECOMPLETO FROM dbo.Trabajador WHERE TRTRABAJADOR = @trabajador and trEMPRESA = @empresa", ConexionSYDANIA)
        ' Appending an empty string turns a Nothing value into "", so each parameter is sent with
        ' a value; valorEmpresa is a shared field that Button1_Click sets to "1".
        cmd.Parameters.AddWithValue("@trabajador", ResTrabajadorSYDANIA & "")
        cmd.Parameters.AddWithValue("@empresa", valorEmpresa & "")
        Dim da = New SqlClient.SqlDataAdapter(cmd)
        Dim dt = New DataTable
        Try
            da.Fill(dt)
        Catch ex As Exception
            MsgBox("No se ha podido obtener los datos del trabajador", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try
        ' An unknown worker code leaves the list open and the name box unchanged, with no message.
        If dt.Rows.Count = 0 Then
            Cursor = Cursors.Default
            Exit Sub
        End If
        TextBox2VPETTSC.Text = Convert.ToString(dt.Rows(0).Item("TRNOMBRECOMPLETO"))
        ListBox1VPETTSC.Visible = False
        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Needs no worker or client filter, except that access code 7 must give a client; it rebinds
    ''' the grid and refreshes the filled and missing labels.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1VPETTSC.Click

        Dim MOSTRAR1000 As Object
        Dim filtro3 As String
        Dim cadenasitaListo As Object

        ListBox1VPETTSC.Visible = False

        If VarAcceso = "7" Then 'no dejamos que este cliente pueda hacerlo todo

            If TextBox11VPETTSC.Text = "" Then
                MsgBox("Falta poner el cliente")
                Exit Sub
            End If

        End If

        Cursor = Cursors.WaitCursor

        ' Company is fixed at "1"; the combo picks the centre code, and any unlisted or empty
        ' choice falls back to "1", the same as Madrid.
        valorEmpresa = "1"
        Select Case ComboBox2VPETTSC.SelectedItem
            Case Is = "Madrid"
                valorCentro = "1"
            Case Is = "Guadalajara"
                valorCentro = "19"
            Case Is = "Malaga"
                valorCentro = "2"
            Case Is = "Sevilla"
                valorCentro = "3"
            Case Is = "Servicios internos"
                valorCentro = "99"
            Case Else
                valorCentro = "1"
        End Select

        ' After the first search the grid's source is dt8p4PC itself, so clearing it here stops
        ' the Fill below from adding the new rows to the previous result.
        dtLimpia = DataGridView1VPETTSC.DataSource

        If Not dtLimpia Is Nothing Then
            dtLimpia.Rows.Clear()
        End If

        USUARIOTXT = ""
        ' The picker's date is turned into text in the current culture and cut to ten characters,
        ' which drops the time part; the query receives it as a string parameter.
        USUARIOTXT = Mid(DateTimePicker1VPETTSC.Value, 1, 10)
        USUARIOTXT2 = ""
        USUARIOTXT2 = Mid(DateTimePicker2VPETTSC.Value, 1, 10)

        ' Cadena1 starts with the contract filter, so each condition below is appended with a
        ' leading " and ".
        Cadena1 = " and tipocontrato = 'PRESENCIA SIN'"

        cadenita3 = ""

        'CADENA SELECCION DE TRABAJADOR SYDANIA EN EL GRID
        If Not TextBox1VPETTSC.Text = "" Then
            TTIALD = TextBox1VPETTSC.Text
            If Cadena1 = "" Then
                Cadena1 = " and idtrabajador = @idtrabajador"
            Else
                Cadena1 = Cadena1 & " and idtrabajador = @idtrabajador"
            End If
        End If

        If Not TextBox11VPETTSC.Text = "" Then
            If Cadena1 = "" Then
                Cadena1 = " and idcliente = @idcliente"
            Else
                Cadena1 = Cadena1 & " and idcliente = @idcliente"
            End If
        End If


        If Not ComboBox3VPETTSC.Text = "" Then
            ' CLI2 takes the subclient id only when the combo has text; otherwise @idsubcliente is
            ' still added but the SQL text does not reference it.
            CLI2 = ComboBox3VPETTSC.SelectedValue
            If Cadena1 = "" Then
                Cadena1 = " and idsubcliente = @idsubcliente "
            Else
                Cadena1 = Cadena1 & " and idsubcliente = @idsubcliente "
            End If
        End If


        ' The hour filter applies only when both masked boxes hold five characters, such as 08:00
        ' and 14:30; if either box is half filled, the filter is dropped without a message.
        If Len(MaskedTextBox1RNPESC3.Text) = 5 And Len(MaskedTextBox2RNPESC3.Text) = 5 Then
            If Cadena1 = "" Then
                Cadena1 = " and (HORAENTRADA >= @horadesde and HORAENTRADA <= @horahasta) "
            Else
                Cadena1 = Cadena1 & " and (HORAENTRADA >= @horadesde and HORAENTRADA <= @horahasta) "
            End If
        End If

        filtro3 = ""

        ' When checked, id leaves the GROUP BY and becomes MIN(id), so identical requests merge
        ' into one row whose FALTAN is their count; for example, three equal requests show once
        ' with F = 3. When unchecked, each id forms its own group.
        If CheckBox6VPETT.Checked = True Then
            MOSTRAR1000 = "MIN(id) AS ID"
            filtro3 = " GROUP BY  cliente, 
        subcliente,CATEGORIA, IDTRABAJADOR, TRABAJADOR,FECHAINICIO,FECHAFIN, 
         HORAENTRADA, HORASALIDA,horas,
        SALON, GRUPO,PROYECTO,  OBSERVACIONES,PEDIDOPOR , departamento,empresa,centro,
         idcliente,idsubcliente,IDCATEGORIA,IDMULTIPLE,IDDPTO, OBSERVACIONPEDAL ,tipocontrato,IDPETICIONCLIENTE,USUARIORESERVA,BBDD "

        Else
            MOSTRAR1000 = "ID"
            filtro3 = " GROUP BY  id,cliente, 
        subcliente,CATEGORIA, IDTRABAJADOR, TRABAJADOR,FECHAINICIO,FECHAFIN, 
         HORAENTRADA, HORASALIDA,horas,
        SALON, GRUPO,PROYECTO,  OBSERVACIONES,PEDIDOPOR , departamento,empresa,centro,
         idcliente,idsubcliente,IDCATEGORIA,IDMULTIPLE,IDDPTO, OBSERVACIONPEDAL ,tipocontrato,IDPETICIONCLIENTE,USUARIORESERVA,BBDD "

        End If

        If DataGridView1VPETTSC.CurrentCell IsNot Nothing Then
            DataGridView1VPETTSC.CurrentCell.Selected = False
        End If

        ' The inner query keeps rows in the date range (both ends included) that are in bbdd 1, or
        ' in bbdd 2 and reserved by the current user, with IDDPTO compared as text above '2' and
        ' ESTADO neither F nor C; the IS NULL test is needed because a NULL ESTADO fails both <>
        ' tests. The outer query puts each client and subclient id before its name and counts the
        ' rows of each group into FALTAN.
        cadenasitaListo = "SELECT distinct " & MOSTRAR1000 & ",cast(idcliente as NVARCHAR) + ' ' + CLIENTE as cliente, 
        cast(idsubcliente as NVARCHAR) + ' ' + subCLIENTE as subcliente,COUNT(*) AS FALTAN,CATEGORIA, IDTRABAJADOR, TRABAJADOR,FECHAINICIO,FECHAFIN, 
        rtrim(HORAENTRADA) as HORAENTRADA,rtrim(HORASALIDA) as HORASALIDA,horas,
        SALON, GRUPO,PROYECTO,  OBSERVACIONES,PEDIDOPOR , departamento,empresa,centro,
         idcliente,idsubcliente,IDCATEGORIA,IDMULTIPLE,IDDPTO, OBSERVACIONPEDAL ,CLIENTE as cliente2,SUBCLIENTE as SUBcliente2,tipocontrato,IDPETICIONCLIENTE,USUARIORESERVA,BBDD
        FROM (SELECT DISTINCT  id,CLIENTE, SUBCLIENTE,CATEGORIA, IDTRABAJADOR, TRABAJADOR,FECHAINICIO,FECHAFIN, HORAENTRADA,HORASALIDA,horas,
		 SALON, GRUPO,PROYECTO, PEDIDOPOR , OBSERVACIONES, GUARDIA, departamento, empresa,centro,
         idcliente,idsubcliente, RECIBIDOPOR,IDCATEGORIA,IDMULTIPLE,IDDPTO,OBSERVACIONPEDAL,CLIENTE as cliente2,SUBCLIENTE as SUBcliente2,tipocontrato,IDPETICIONCLIENTE,USUARIORESERVA,BBDD
		 FROM Restauracion 
         WHERE  (fechainicio >= @fechadesde and  (bbdd = '1' or (bbdd = '2' and USUARIORESERVA = @nombreacceso)) and IDDPTO > '2' and
         fechainicio <= @fechahasta) AND (EMPRESA = @empresa AND CENTRO = @centro) " & Cadena1 & " 
         AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) ) a " & filtro3 & "
          
         order by FECHAINICIO,HORAENTRADA,HORASALIDA,cliente,subcliente,CATEGORIA"

        ' All parameters are added whether or not Cadena1 uses them; SQL Server ignores those the
        ' command text does not reference.
        Dim cmd2 = New SqlClient.SqlCommand(cadenasitaListo, ConexionPrivavia)
        cmd2.Parameters.AddWithValue("@fechadesde", USUARIOTXT & "")
        cmd2.Parameters.AddWithValue("@nombreacceso", Trim(NOMBREACCESO))
        cmd2.Parameters.AddWithValue("@fechahasta", USUARIOTXT2 & "")
        cmd2.Parameters.AddWithValue("@empresa", valorEmpresa & "")
        cmd2.Parameters.AddWithValue("@centro", valorCentro & "")
        cmd2.Parameters.AddWithValue("@idtrabajador", TextBox1VPETTSC.Text)
        cmd2.Parameters.AddWithValue("@idcliente", TextBox11VPETTSC.Text)
        cmd2.Parameters.AddWithValue("@idsubcliente", CLI2 & "")
        cmd2.Parameters.AddWithValue("@horadesde", MaskedTextBox1RNPESC3.Text)
        cmd2.Parameters.AddWithValue("@horahasta", MaskedTextBox2RNPESC3.Text)
        Dim da2 = New SqlClient.SqlDataAdapter(cmd2)
        da2.Fill(dt8p4PC)

        DataGridView1VPETTSC.RowsDefaultCellStyle.BackColor = Color.LightGray
        DataGridView1VPETTSC.AlternatingRowsDefaultCellStyle.BackColor = Color.White

        Dim dataGridView1Rows As Integer = dt8p4PC.Rows.Count
        'La columna seleccionada coge toda la fila
        DataGridView1VPETTSC.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        DataGridView1VPETTSC.DataSource = dt8p4PC

        ' contaCOM2 makes the checkbox column and the two button columns be inserted only on the
        ' first search; they stay at positions 0 to 2 on later rebinds, and every index below
        ' relies on that.
        If contaCOM2 = 0 Then
            DataGridView1VPETTSC.Columns.Insert(0, celdapc)
            DataGridView1VPETTSC.Columns.Insert(1, BotConfirma)
            DataGridView1VPETTSC.Columns.Insert(2, BotELIMINAR)

            contaCOM2 = 1
        End If

        'pintamos las cabeceras de los grids
        DataGridView1VPETTSC.Columns(3).HeaderText = "Nº"
        DataGridView1VPETTSC.Columns(3).Width = 60
        DataGridView1VPETTSC.Columns(4).HeaderText = "Cliente"
        DataGridView1VPETTSC.Columns(4).Width = 170
        DataGridView1VPETTSC.Columns(5).HeaderText = "Subcliente"
        DataGridView1VPETTSC.Columns(5).Width = 120
        DataGridView1VPETTSC.Columns(6).HeaderText = "F"
        DataGridView1VPETTSC.Columns(6).Width = 35
        DataGridView1VPETTSC.Columns(7).HeaderText = "Categoria"
        DataGridView1VPETTSC.Columns(7).Width = 145
        DataGridView1VPETTSC.Columns(8).HeaderText = "SYDANIA"
        DataGridView1VPETTSC.Columns(8).Width = 40
        DataGridView1VPETTSC.Columns(9).HeaderText = "Trabajador"
        DataGridView1VPETTSC.Columns(9).Width = 200
        DataGridView1VPETTSC.Columns(10).HeaderText = "Inicio"
        DataGridView1VPETTSC.Columns(10).Width = 70
        DataGridView1VPETTSC.Columns(11).HeaderText = "Fin"
        DataGridView1VPETTSC.Columns(11).Width = 70
        DataGridView1VPETTSC.Columns(12).HeaderText = "Entrada"
        DataGridView1VPETTSC.Columns(12).Width = 45
        DataGridView1VPETTSC.Columns(13).HeaderText = "Salida"
        DataGridView1VPETTSC.Columns(13).Width = 45
        DataGridView1VPETTSC.Columns(14).HeaderText = "H"
        DataGridView1VPETTSC.Columns(14).Width = 40
        DataGridView1VPETTSC.Columns(15).HeaderText = "Salon"
        DataGridView1VPETTSC.Columns(15).Width = 100
        DataGridView1VPETTSC.Columns(16).HeaderText = "Grupo"
        DataGridView1VPETTSC.Columns(16).Width = 100
        DataGridView1VPETTSC.Columns(17).HeaderText = "Proyecto"
        DataGridView1VPETTSC.Columns(17).Width = 100
        DataGridView1VPETTSC.Columns(18).HeaderText = "Observaciones"
        DataGridView1VPETTSC.Columns(18).Width = 100
        DataGridView1VPETTSC.Columns(19).HeaderText = "Pedido"
        DataGridView1VPETTSC.Columns(19).Width = 75
        DataGridView1VPETTSC.Columns(20).HeaderText = "Dpto."
        DataGridView1VPETTSC.Columns(20).Width = 80

        ' Columns 21 to 34 run from empresa to BBDD; they are hidden but still read by name in the
        ' loop below (TIPOCONTRATO, USUARIORESERVA, BBDD).
        DataGridView1VPETTSC.Columns(21).Visible = False
        DataGridView1VPETTSC.Columns(22).Visible = False
        DataGridView1VPETTSC.Columns(23).Visible = False
        DataGridView1VPETTSC.Columns(24).Visible = False
        DataGridView1VPETTSC.Columns(25).Visible = False
        DataGridView1VPETTSC.Columns(26).Visible = False
        DataGridView1VPETTSC.Columns(27).Visible = False
        DataGridView1VPETTSC.Columns(28).Visible = False
        DataGridView1VPETTSC.Columns(29).Visible = False
        DataGridView1VPETTSC.Columns(30).Visible = False
        DataGridView1VPETTSC.Columns(31).Visible = False
        DataGridView1VPETTSC.Columns(32).Visible = False
        DataGridView1VPETTSC.Columns(33).Visible = False
        DataGridView1VPETTSC.Columns(34).Visible = False

        ' Headers 0 to 27 are coloured, which includes the three inserted columns and several
        ' hidden ones.
        For i As Integer = 0 To 27
            DataGridView1VPETTSC.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next

        DataGridView1VPETTSC.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1VPETTSC.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1VPETTSC.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1VPETTSC.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        SUMA = 0
        SUMA2 = 0

        Dim plazasTotal As Integer = 0
        Dim plazasCubiertas As Integer = 0
        Dim plazasSinCubrir As Integer
        Dim FECHAcomprobacion As String = ""

        ' Totals only count PRESENCIA SIN rows. plazasTotal adds up F, while plazasCubiertas adds one per
        ' row that has a worker, whatever its F. For example, rows with F = 2, 1, 1, one of them
        ' with a worker, give 4 in total, 1 filled and 3 missing.
        For Each cat3 As DataGridViewRow In DataGridView1VPETTSC.Rows
            If Not cat3.Cells("TIPOCONTRATO").Value Is DBNull.Value Then
                If Trim(cat3.Cells("TIPOCONTRATO").Value) = "PRESENCIA SIN" Then
                    plazasTotal = plazasTotal + Trim(cat3.Cells("faltan").Value)
                End If
                If Not cat3.Cells("TRABAJADOR").Value Is DBNull.Value Then
                    If Trim(cat3.Cells("TIPOCONTRATO").Value) = "PRESENCIA SIN" And Trim(cat3.Cells("TRABAJADOR").Value) <> "" Then
                        plazasCubiertas = plazasCubiertas + 1
                    End If
                End If
            End If

            ' Rows arrive ordered by FECHAINICIO, so the first row of each new start date is
            ' painted salmon as a day separator; the very first row is painted too, because the
            ' tracker starts empty.
            If Not Trim(cat3.Cells("FECHAINICIO").Value) = FECHAcomprobacion Then
                cat3.DefaultCellStyle.BackColor = Color.LightSalmon
                FECHAcomprobacion = Trim(cat3.Cells("FECHAINICIO").Value)
            End If

            ' Requests in bbdd 2 that the current user reserved come back with their selpc cell
            ' ticked.
            If Not cat3.Cells("BBDD").Value Is DBNull.Value And Not cat3.Cells("USUARIORESERVA").Value Is DBNull.Value Then
                If Trim(cat3.Cells("BBDD").Value) = "2" And Trim(cat3.Cells("USUARIORESERVA").Value) = Trim(NOMBREACCESO) Then
                    cat3.Cells("selpc").Value = True

                End If
            End If
        Next

        plazasSinCubrir = plazasTotal - plazasCubiertas

        ' The filled count goes to both Label13VPETTSC and Label11VPETTSC, and Label15VPETTSC
        ' shows the missing places.
        Label13VPETTSC.Text = plazasCubiertas
        Label15VPETTSC.Text = plazasSinCubrir
        Label11VPETTSC.Text = plazasCubiertas

        Cursor = Cursors.Default

    End Sub

    Private Sub DateTimePicker1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DateTimePicker1VPETTSC.KeyPress
        ' Enter arrives as character 13, which equals Keys.Enter; marking the key handled stops
        ' further processing of it before focus jumps to the end date picker.
        If Asc(e.KeyChar) = Keys.Enter Then
            e.Handled = True
            Me.ActiveControl = DateTimePicker2VPETTSC
        End If
    End Sub

    Private Sub DateTimePicker2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DateTimePicker2VPETTSC.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            e.Handled = True
            'calculamos dias transcurridos entre fecha de inicio y fecha fin

            Dim stfecha As String
            Dim STFECHA2 As String


            ' Positions 1-2, 4-5 and 7-10 assume day/month/year text with a two-digit day and
            ' month.
            stfecha = Mid(DateTimePicker1VPETTSC.Value, 1, 2)
            STFECHA2 = Mid(DateTimePicker1VPETTSC.Value, 4, 2)
            Dim stFECHA3 As String
            stFECHA3 = Mid(DateTimePicker1VPETTSC.Value, 7, 4)

            USUARIOTXT = ""
            Dim VALORINT1 As Integer
            VALORINT1 = stFECHA3 & STFECHA2 & stfecha
            USUARIOTXT = stfecha & "/" & STFECHA2 & "/" & stFECHA3
            Dim FECHA1VALOR As String
            ' Rebuilding the date as year, month, day makes a plain string comparison
            ' chronological; with day-first text, day 02 of a later month would sort before day 15
            ' of an earlier one.
            FECHA1VALOR = stFECHA3 & STFECHA2 & stfecha

            stfecha = Mid(DateTimePicker2VPETTSC.Value, 1, 2)
            STFECHA2 = Mid(DateTimePicker2VPETTSC.Value, 4, 2)
            stFECHA3 = Mid(DateTimePicker2VPETTSC.Value, 7, 4)
            Dim VALORINT2 As Integer
            VALORINT2 = stFECHA3 & STFECHA2 & stfecha
            USUARIOTXT2 = ""
            USUARIOTXT2 = stfecha & "/" & STFECHA2 & "/" & stFECHA3
            Dim FECHA2VALOR As String
            FECHA2VALOR = stFECHA3 & STFECHA2 & stfecha
            ' On a reversed range the focus stays on the end picker and DiasSemanal keeps its
            ' previous value.
            If FECHA2VALOR < FECHA1VALOR Then
                MsgBox("NO PUEDE SER LA FECHA FINAL MENOR QUE LA INICIAL")
                Cursor = Cursors.Default
                Exit Sub
            End If

            ' DateDiff counts whole days between the two texts and +1 includes both ends, so equal
            ' dates give 1 and a start one day before the end gives 2; the search button
            ' recomputes USUARIOTXT and USUARIOTXT2 from the pickers, so the values set here are
            ' overwritten.
            DiasSemanal = DateDiff("d", USUARIOTXT, USUARIOTXT2) + 1
            Me.ActiveControl = Button1VPETTSC
        End If
    End Sub

End Class
