' Searches for workers to offer for a client and date range, and shows them in a grid with their
' contract hours and how many times they have worked for that client. Button4_Click reads the
' centre, date range, client and database suffix from AsignacionVariables, along with the form's
' filter controls. It builds one SQL query against TRABAJADOR, with correlated subqueries over the
' RESTAURACION table, and binds the result to DataGridViewRPNPTM. The checkbox handlers enable
' Button2, Button4 and CheckBox1P4, so each step unlocks only after the previous one is confirmed.
Imports System.Data.SqlClient

Partial Public Class PonTrabajadorMensual2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lists unblocked, non-structure, non-fixed-discontinuous workers of company 1, ordered by
    ''' name. Horas2 sums HORAS2 over 'DIARIO DE CONTRATO' rows in the chosen centre whose start
    ''' date falls in the range and whose ESTADO is neither F nor C. VECES counts such contracts for
    ''' the chosen client.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Me.Cursor = Cursors.WaitCursor
        Dim horascond
        ' Turns the centre name into the code sent as @centro. Any other text leaves valorCentro
        ' at whatever value it already held.
        Select Case ComboBox2NPIpt.Text
            Case "Madrid"
                AsignacionVariables.valorCentro = "1"
            Case "Guadalajara"
                AsignacionVariables.valorCentro = "19"
            Case "Malaga"
                AsignacionVariables.valorCentro = "2"
            Case "Sevilla"
                AsignacionVariables.valorCentro = "3"
        End Select

        Dim buscadpto
        If Not CheckBoxcatVPETT.Checked Then
            Select Case ComboBoxcatVPETTpt.Text
                Case "Sala"
                    buscadpto = " and iddpto = '1'"
                Case "Cocina"
                    buscadpto = " and iddpto = '2'"
                Case "Pisos"
                    buscadpto = " and iddpto = '3'"
                Case "Otros"
                    buscadpto = " and iddpto > '3'"
                Case Else
                    buscadpto = ""
            End Select
        Else
            buscadpto = ""
        End If


        ' Empties the table currently bound to the grid before the new result is bound. When
        ' nothing is bound yet, there is nothing to clear.
        dtLimpia = DataGridViewRPNPTM.DataSource
        If Not dtLimpia Is Nothing Then
            dtLimpia.Rows.Clear()
        End If

        Dim nombre111
        Dim vertrab
        ' A non-empty worker code adds an exact match on trtrabajador, using the @trabajador
        ' parameter added below.
        If TextBox1ptm.Text <> "" Then
            vertrab = " and (trabajador.trtrabajador = @trabajador)"
        Else
            vertrab = ""
        End If

        If CheckBox2ptm.Checked Then
            vermens = " and (trfijodiscontinuo = 'N' or trfijodiscontinuo is null)"
        Else
            vermens = ""
        End If
        If CheckBox3ptm.Checked Then
            verfd = " and trfijodiscontinuo = 'S'"
        Else
            verfd = ""
        End If
        ' Each box alone narrows by the fixed-discontinuous flag. With both checked, both
        ' conditions are cleared, so no flag filter applies.
        If CheckBox2ptm.Checked = True And CheckBox3ptm.Checked = True Then
            vermens = ""
            verfd = ""
        End If

        ''' No mostramos trabajadores de restaurante por días.
        Dim diferenciaDias As Long
        ' Inclusive day count: a range from the 1st to the 3rd gives DateDiff 2, plus 1, so 3
        ' days.
        diferenciaDias = DateDiff(DateInterval.Day, AsignacionVariables.finiTraMensual, AsignacionVariables.ffinTraMensual) + 1
        Dim lafecha
        lafecha = AsignacionVariables.finiTraMensual
        Dim salidas As String = ""
        Dim numdiadesemana As Integer = 0
        Dim diassemana As String = ""
        Dim sallidaas As String = ""
        Dim clicon = " and cdidcliente = '" & AsignacionVariables.CliTraMensual & "'"
        Dim clicon2 = " and cdidcliente = '" & AsignacionVariables.CliTraMensual & "'"
        Dim buscapa1

        Select Case AsignacionVariables.HoraNuevPet
            Case 0
                horascond &= " AND (HAHORA1 <= '24' AND HAHORA2 >= '24')"
            Case 1
                horascond &= " AND (HAHORA1 <= '1' AND HAHORA2 >= '1')"
            Case 2
                horascond &= " AND (HAHORA1 <= '2' AND HAHORA2 >= '2')"
            Case 3
                horascond &= " AND (HAHORA1 <= '3' AND HAHORA2 >= '3')"
            Case 4
                horascond &= " AND (HAHORA1 <= '4' AND HAHORA2 >= '4')"
            Case 5
                horascond &= " AND (HAHORA1 <= '5' AND HAHORA2 >= '5')"
            Case 6
                horascond &= " AND (HAHORA1 <= '6' AND HAHORA2 >= '6')"
            Case 7
                horascond &= " AND (HAHORA1 <= '7' AND HAHORA2 >= '7')"
            Case 8
                horascond &= " AND (HAHORA1 <= '8' AND HAHORA2 >= '8')"
            Case 9
                horascond &= " AND (HAHORA1 <= '9' AND HAHORA2 >= '9')"
            Case 10
                horascond &= " AND (HAHORA1 <= '10' AND HAHORA2 >= '10')"
            Case 11
                horascond &= " AND (HAHORA1 <= '11' AND HAHORA2 >= '11')"
            Case 12
                horascond &= " AND (HAHORA1 <= '12' AND HAHORA2 >= '12')"
            Case 13
                horascond &= " AND (HAHORA1 <= '13' AND HAHORA2 >= '13')"
            Case 14
                horascond &= " AND (HAHORA1 <= '14' AND HAHORA2 >= '14')"
            Case 15
                horascond &= " AND (HAHORA1 <= '15' AND HAHORA2 >= '15')"
            Case 16
                horascond &= " AND (HAHORA1 <= '16' AND HAHORA2 >= '16')"
            Case 17
                horascond &= " AND (HAHORA1 <= '17' AND HAHORA2 >= '17')"
            Case 18
                horascond &= " AND (HAHORA1 <= '18' AND HAHORA2 >= '18')"
            Case 19
                horascond &= " AND (HAHORA1 <= '19' AND HAHORA2 >= '19')"
            Case 20
                horascond &= " AND (HAHORA1 <= '20' AND HAHORA2 >= '20')"
            Case 21
                horascond &= " AND (HAHORA1 <= '21' AND HAHORA2 >= '21')"
            Case 22
                horascond &= " AND (HAHORA1 <= '22' AND HAHORA2 >= '22')"
            Case 23
                horascond &= " AND (HAHORA1 <= '23' AND HAHORA2 >= '23')"
            Case 24
                horascond &= " AND (HAHORA1 <= '24' AND HAHORA2 >= '24')"
        End Select

        For x = 1 To diferenciaDias
            numdiadesemana = Weekday(CDate(lafecha), FirstDayOfWeek.Sunday)
            Select Case numdiadesemana
                Case 1
                    diassemana += " or DADIASSEMANA = '1'"
                Case 2
                    diassemana += " or DADIASSEMANA = '2'"
                Case 3
                    diassemana += " or DADIASSEMANA = '3'"
                Case 4
                    diassemana += " or DADIASSEMANA = '4'"
                Case 5
                    diassemana += " or DADIASSEMANA = '5'"
                Case 6
                    diassemana += " or DADIASSEMANA = '6'"
                Case 7
                    diassemana += " or DADIASSEMANA = '7'"
            End Select
            lafecha = CDate(lafecha).AddDays(1).ToString("dd/MM/yyyy")
        Next
        diassemana = " and ( " & Mid(diassemana, 4, 3000) & " )"

        Dim filtrolibre
        ' Unless CheckBox1Libre is checked, a worker is kept only when the hours subquery yields
        ' NULL. SUM over no matching rows gives NULL, so only workers with no open daily contract
        ' in the centre and range remain. Checking the box drops this filter.
        If Not CheckBox1Libre.Checked Then
            filtrolibre = " and (SELECT SUM(HORAS2) AS HORAS2        
        FROM PRIVAVIA" & AsignacionVariables.ModoSG2 & ".DBO.RESTAURACION       
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' AND      
        EMPRESA = '1' and CENTRO = @centro and (fechainicio >= @fini  and  fechainicio  <= @ffin)   
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = TRtrabajador  and EMPRESA = 1) is null"
        Else
            filtrolibre = ""
        End If

        ' The '' and constant columns keep thirteen fixed positions, 0 to 12, that the grid
        ' formatting below addresses by index. Adding or reordering select columns shifts every
        ' header and width. An empty @nombre turns the LIKE into '%%', which matches every
        ' non-null name.
        Dim cmd As New SqlCommand("SELECT '1' AS num,'N' as trfijodiscontinuo,TRTRABAJADOR,TRNOMBRECOMPLETO as elnombre,
            '' as ctcliente,'' as clnombre, '' as ctcatepuesto,'' as canombre, trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & AsignacionVariables.ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = @centro   
        and EMPRESA = '1' 
       and (fechainicio >= @fini  and  fechainicio  <= @ffin)
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = trtrabajador
        ) as Horas2, trnif, '' as ctfechaini,(select COUNT (ID) from PRIVAVIA" & AsignacionVariables.ModoSG2 & ".DBO.RESTAURACION
        where IDCLIENTE = @cliente AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
        and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO > '1/1/2022'
        AND IDTRABAJADOR = TRtrabajador) AS VECES
        FROM TRABAJADOR WHERE (trestructura = 'N' or trestructura is null) AND (trfijodiscontinuo IS NULL OR trfijodiscontinuo = 'N')
            AND (trTRABAJADOR is NOT null)  AND (trfijodiscontinuo is null or trfijodiscontinuo = 'N') and
            (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trnombrecompleto like N'%' + @nombre + '%') and trempresa = '1' 
            " & vertrab & " and trempresa = '1' " & filtrolibre & "
            ORDER BY TRNOMBRECOMPLETO ", ConexionSYDANIA)
        ' Appending "" turns a Nothing field into an empty string, so every parameter the query
        ' names still gets a value.
        cmd.Parameters.AddWithValue("@centro", AsignacionVariables.valorCentro & "")
        cmd.Parameters.AddWithValue("@fini", AsignacionVariables.finiTraMensual & "")
        cmd.Parameters.AddWithValue("@ffin", AsignacionVariables.ffinTraMensual & "")
        cmd.Parameters.AddWithValue("@cliente", AsignacionVariables.CliTraMensual & "")
        cmd.Parameters.AddWithValue("@nombre", TextBox2ptm.Text)
        ' This parameter is always added, but the query only refers to it when vertrab adds the
        ' worker-code condition.
        cmd.Parameters.AddWithValue("@trabajador", TextBox1ptm.Text)


        Dim dt As New DataTable
        Dim da As New SqlDataAdapter(cmd)
        ' The timeout is in seconds and must be set before Fill, which opens and runs the command.
        cmd.CommandTimeout = 10000
        da.Fill(dt)
        Label7cant.Text = dt.Rows.Count
        ' The next step unlocks only when both the code and the name filters are empty and still
        ' nothing is found. An empty result from a filtered search leaves Button3 and CheckBox2ptm
        ' as they were.
        If dt.Rows.Count = 0 And TextBox1ptm.Text = "" And TextBox2ptm.Text = "" Then
            MsgBox("Se va a activar el 4º paso")
            Button3.Enabled = True
            CheckBox2ptm.Enabled = True
        End If
        ' Column order comes from the query. Index 8 is the mobile phone and 10 the NIF, both
        ' hidden. Index 11 holds the empty ctfechaini placeholder, shown as "Antiguedad". Index 12
        ' is VECES, shown as "Turnos".
        DataGridViewRPNPTM.DataSource = dt
        DataGridViewRPNPTM.Columns(0).HeaderText = "Num"
        DataGridViewRPNPTM.Columns(0).Width = 30
        DataGridViewRPNPTM.Columns(1).HeaderText = "FD"
        DataGridViewRPNPTM.Columns(1).Width = 30
        DataGridViewRPNPTM.Columns(2).HeaderText = "SYDANIA"
        DataGridViewRPNPTM.Columns(2).Width = 50
        DataGridViewRPNPTM.Columns(3).HeaderText = "Trabajador"
        DataGridViewRPNPTM.Columns(3).Width = 180
        DataGridViewRPNPTM.Columns(4).HeaderText = "CLI"
        DataGridViewRPNPTM.Columns(4).Width = 40
        DataGridViewRPNPTM.Columns(5).HeaderText = "Cliente"
        DataGridViewRPNPTM.Columns(5).Width = 180
        DataGridViewRPNPTM.Columns(6).HeaderText = "Cat"
        DataGridViewRPNPTM.Columns(6).Width = 40
        DataGridViewRPNPTM.Columns(7).HeaderText = "Categoria"
        DataGridViewRPNPTM.Columns(7).Width = 140
        DataGridViewRPNPTM.Columns(8).Visible = False
        DataGridViewRPNPTM.Columns(9).HeaderText = "Horas"
        DataGridViewRPNPTM.Columns(9).Width = 50
        DataGridViewRPNPTM.Columns(10).Visible = False
        DataGridViewRPNPTM.Columns(11).HeaderText = "Antiguedad"
        DataGridViewRPNPTM.Columns(11).Width = 80
        DataGridViewRPNPTM.Columns(12).HeaderText = "Turnos"
        DataGridViewRPNPTM.Columns(12).Width = 40


        ' 0 to 12 covers all thirteen query columns.
        For cpd = 0 To 12
            DataGridViewRPNPTM.Columns(cpd).HeaderCell.Style.BackColor = Color.Orange
        Next
        DataGridViewRPNPTM.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' A worker who has never worked for this client, with VECES equal to 0, has that count
        ' drawn in white. Trim turns the integer cell value into text for the comparison.
        For Each dni As DataGridViewRow In DataGridViewRPNPTM.Rows
            If Trim(dni.Cells("VECES").Value) = "0" Then
                dni.Cells("VECES").Style.ForeColor = Color.White
            End If
        Next

        ' Both shared connections are closed once the grid is loaded.
        ConexionPrivavia.Close()
        ConexionSYDANIA.Close()

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' CheckBox1P4 and CheckBox2P4 drive the same button. Unchecking either one disables Button4
    ''' even if the other is still checked.
    ''' </summary>
    Private Sub CheckBox1P4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1P4.CheckedChanged
        If CheckBox1P4.Checked Then
            MsgBox("Se va a activar el 4º paso")
            Button4.Enabled = True
        Else
            Button4.Enabled = False
        End If
    End Sub

    Private Sub CheckBox2P4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2P4.CheckedChanged
        If CheckBox2P4.Checked Then
            MsgBox("Se va a activar el 4º paso")
            Button4.Enabled = True
        Else
            Button4.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Checking enables step 2: Button2, the department combo and CheckBox1P4. Unchecking disables
    ''' all three. CheckBoxcatVPETT is disabled in both branches, so after any change it stays
    ''' disabled. Button4 is not changed here: if CheckBox1P4 was already checked, Button4 keeps its
    ''' state.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked Then
            MsgBox("Se va a activar el 2º paso")
            Button2.Enabled = True
            CheckBoxcatVPETT.Enabled = False
            ComboBoxcatVPETTpt.Enabled = True
            CheckBox1P4.Enabled = True
        Else
            Button2.Enabled = False
            CheckBoxcatVPETT.Enabled = False
            ComboBoxcatVPETTpt.Enabled = False
            CheckBox1P4.Enabled = False
        End If
    End Sub
End Class
