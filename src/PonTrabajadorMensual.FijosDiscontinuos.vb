' Lists candidate workers for a client and period on this form, in steps. The company combo sets
' EMPRESAPT and fills the centre list. The centre combo resets the later steps, and check boxes
' unlock the step buttons. The step-four button maps the chosen centre to a code and builds SQL
' fragments from the check boxes and the period finiTraMensual to ffinTraMensual. It then runs one
' worker query and binds the result to DataGridViewRPNPTM. State passes between handlers through
' form-level fields such as EMPRESAPT, valorCentro, CliTraMensual and the period bounds, so the
' company and centre must be chosen before step four runs.
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.xml
Imports System.Data.SqlClient
Imports System.Deployment.Application
Imports System.Security.Cryptography

Partial Public Class PonTrabajadorMensual
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the grid with workers of company EMPRESAPT who are not structural, not
    ''' fixed-discontinuous and not blocked, and whose full name contains TextBox2ptm's text. The
    ''' list can be narrowed to one worker number and, unless CheckBox1Libre is ticked, to workers
    ''' with no open daily contracts in the period.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4P4.Click
        Cursor = Cursors.WaitCursor
        paso4 = 1
        Dim filtrolibre
        ' Maps the centre name to the code used in the RESTAURACION subqueries; a name with no
        ' case here, such as "Servicios internos", leaves valorCentro holding whatever value it
        ' already had.
        Select Case ComboBox2NPIpt.Text
            Case "Madrid"
                valorCentro = "1"
            Case "Guadalajara"
                valorCentro = "19"
            Case "Malaga"
                valorCentro = "2"
            Case "Sevilla"
                valorCentro = "3"
        End Select
        Dim buscadpto
        ' The department fragment is only built while CheckBoxcatVPETT is unticked; "Otros"
        ' compares iddpto as text greater than '3'.
        If CheckBoxcatVPETT.Checked = False Then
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

        ' Empties the rows of the table currently bound to the grid, so earlier results disappear
        ' before the new query runs.
        dtLimpia = DataGridViewRPNPTM.DataSource

        If dtLimpia IsNot Nothing Then
            dtLimpia.Rows.Clear()

        End If
        Dim vertrab
        ' The worker number travels as the @trabajador parameter, while the company code is
        ' concatenated into the text.
        If TextBox1ptm.Text <> "" Then
            vertrab = " and (trabajador.trtrabajador = @trabajador AND TREMPRESA = '" & EMPRESAPT & "')"
        Else
            vertrab = ""
        End If

        ' When both boxes are ticked, both fragments are blanked below, meaning no restriction on
        ' fixed-discontinuous status.
        If CheckBox2ptm.Checked = True Then
            vermens = " and (trfijodiscontinuo = 'N' or trfijodiscontinuo is null)"
        Else
            vermens = ""
        End If
        If CheckBox3ptm.Checked = True Then
            verfd = " and trfijodiscontinuo = 'S'"
        Else
            verfd = ""
        End If
        If CheckBox2ptm.Checked = True And CheckBox3ptm.Checked = True Then
            vermens = ""
            verfd = ""
        End If

        Dim diferenciaDias As Long
        Dim lafecha
        ' Counts days inclusively: a period from 01/03 to 03/03 gives DateDiff 2, plus 1, so the
        ' loop runs 3 times with i = 1, 2, 3 indexing lashoras.
        diferenciaDias = DateDiff(DateInterval.Day, finiTraMensual, ffinTraMensual) + 1
        lafecha = finiTraMensual
        Dim diaHora = ""
        Dim numdiadesemana = 0
        Dim horascond = ""
        Dim diassemana = ""
        Dim clicon = " and cdidcliente = '" & CliTraMensual & "'"
        Dim clicon2 = " and cdidcliente = '" & CliTraMensual & "'"
        For i = 1 To diferenciaDias
            diaHora = lashoras(i)
            ' For each day's hour value h from lashoras, appends a condition that HAHORA1 <= h and
            ' HAHORA2 >= h; 0 is treated like 24, and a value outside 0 to 24 appends nothing.
            Select Case diaHora
                Case 0
                    horascond = horascond & " AND (HAHORA1 <= '24' AND HAHORA2 >= '24')"
                Case 1
                    horascond = horascond & " AND (HAHORA1 <= '1' AND HAHORA2 >= '1')"
                Case 2
                    horascond = horascond & " AND (HAHORA1 <= '2' AND HAHORA2 >= '2')"
                Case 3
                    horascond = horascond & " AND (HAHORA1 <= '3' AND HAHORA2 >= '3')"
                Case 4
                    horascond = horascond & " AND (HAHORA1 <= '4' AND HAHORA2 >= '4')"
                Case 5
                    horascond = horascond & " AND (HAHORA1 <= '5' AND HAHORA2 >= '5')"
                Case 6
                    horascond = horascond & " AND (HAHORA1 <= '6' AND HAHORA2 >= '6')"
                Case 7
                    horascond = horascond & " AND (HAHORA1 <= '7' AND HAHORA2 >= '7')"
                Case 8
                    horascond = horascond & " AND (HAHORA1 <= '8' AND HAHORA2 >= '8')"
                Case 9
                    horascond = horascond & " AND (HAHORA1 <= '9' AND HAHORA2 >= '9')"
                Case 10
                    horascond = horascond & " AND (HAHORA1 <= '10' AND HAHORA2 >= '10')"
                Case 11
                    horascond = horascond & " AND (HAHORA1 <= '11' AND HAHORA2 >= '11')"
                Case 12
                    horascond = horascond & " AND (HAHORA1 <= '12' AND HAHORA2 >= '12')"
                Case 13
                    horascond = horascond & " AND (HAHORA1 <= '13' AND HAHORA2 >= '13')"
                Case 14
                    horascond = horascond & " AND (HAHORA1 <= '14' AND HAHORA2 >= '14')"
                Case 15
                    horascond = horascond & " AND (HAHORA1 <= '15' AND HAHORA2 >= '15')"
                Case 16
                    horascond = horascond & " AND (HAHORA1 <= '16' AND HAHORA2 >= '16')"
                Case 17
                    horascond = horascond & " AND (HAHORA1 <= '17' AND HAHORA2 >= '17')"
                Case 18
                    horascond = horascond & " AND (HAHORA1 <= '18' AND HAHORA2 >= '18')"
                Case 19
                    horascond = horascond & " AND (HAHORA1 <= '19' AND HAHORA2 >= '19')"
                Case 20
                    horascond = horascond & " AND (HAHORA1 <= '20' AND HAHORA2 >= '20')"
                Case 21
                    horascond = horascond & " AND (HAHORA1 <= '21' AND HAHORA2 >= '21')"
                Case 22
                    horascond = horascond & " AND (HAHORA1 <= '22' AND HAHORA2 >= '22')"
                Case 23
                    horascond = horascond & " AND (HAHORA1 <= '23' AND HAHORA2 >= '23')"
                Case 24
                    horascond = horascond & " AND (HAHORA1 <= '24' AND HAHORA2 >= '24')"
            End Select
            ' Weekday counts Sunday as day 1 by default, so a Sunday appends " or DADIASSEMANA =
            ' '1'" and a Monday appends '2'.
            numdiadesemana = Weekday(lafecha)
            Select Case numdiadesemana
                Case 1
                    diassemana = diassemana & " or DADIASSEMANA = '1'"
                Case 2
                    diassemana = diassemana & " or DADIASSEMANA = '2'"
                Case 3
                    diassemana = diassemana & " or DADIASSEMANA = '3'"
                Case 4
                    diassemana = diassemana & " or DADIASSEMANA = '4'"
                Case 5
                    diassemana = diassemana & " or DADIASSEMANA = '5'"
                Case 6
                    diassemana = diassemana & " or DADIASSEMANA = '6'"
                Case 7
                    diassemana = diassemana & " or DADIASSEMANA = '7'"
            End Select

            ' Advances one day; the date is kept as a dd/MM/yyyy string and turned back into a
            ' date by CDate on the next pass.
            lafecha = CDate(lafecha).AddDays(1).ToString("dd/MM/yyyy")
        Next
        ' Mid from position 4 drops the leading " or", so a Sunday-and-Monday period becomes " and
        ' (  DADIASSEMANA = '1' or DADIASSEMANA = '2' )".
        diassemana = " and ( " & Mid(diassemana, 4, 3000) & " )"

        paso4 = 1

        ' Unticked means free workers only: the correlated subquery sums HORAS2 of this worker's
        ' daily contracts in the centre and period whose ESTADO is neither F nor C. A null sum
        ' means no such contract exists.
        If CheckBox1Libre.Checked = False Then
            filtrolibre = " and (SELECT SUM(HORAS2) AS HORAS2       
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION       
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' AND      
        EMPRESA = '" & EMPRESAPT & "' and CENTRO = '" & valorCentro & "'and (fechainicio >= '" & finiTraMensual & "'" & "  and  fechainicio  <= '" & ffinTraMensual & "')   
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = TRtrabajador  and EMPRESA = '" & EMPRESAPT & "') is null"
        Else
            filtrolibre = ""
        End If

        ' Column order matters, because the formatting below addresses the result by index 0 to
        ' 13; the blank literal columns fill the client and category slots. Horas2 is the same sum
        ' the free filter tests, shown per worker. VECES counts the worker's non-closed daily
        ' contracts for client CliTraMensual in this centre after a fixed cutoff date, without the
        ' period limit.
        Dim cmd As New SqlCommand(("SELECT '1' AS num,'N' as trfijodiscontinuo,TRTRABAJADOR,TRNOMBRECOMPLETO as elnombre,
            '' as ctcliente,'' as clnombre, '' as ctcatepuesto,'' as canombre, trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = '" & valorCentro & "'   
        and EMPRESA = '" & EMPRESAPT & "' 
       and (fechainicio >= '" & finiTraMensual & "'" & "  and  fechainicio  <= '" & ffinTraMensual & "')
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = trtrabajador
        ) as Horas2, trnif, '' as ctfechaini,(select COUNT (ID) from PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        where IDCLIENTE = '" & CliTraMensual & "' AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
        and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO > '1/1/2022' and CENTRO = '" & valorCentro & "' 
        AND IDTRABAJADOR = TRtrabajador) AS VECES, trnombre 
        FROM TRABAJADOR WHERE (trestructura = 'N' or trestructura is null) AND (trfijodiscontinuo IS NULL OR trfijodiscontinuo = 'N')
            AND (trTRABAJADOR is NOT null)  AND (trfijodiscontinuo is null or trfijodiscontinuo = 'N') and
            (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trnombrecompleto like N'%' + @nombre + '%') and trempresa = '" & EMPRESAPT & "' 
            " & vertrab & " and trempresa = '" & EMPRESAPT & "' " & filtrolibre & "
            ORDER BY TRNOMBRECOMPLETO "), ConexionSYDANIA)
        ' Both parameters are always added, even when the worker fragment that uses @trabajador is
        ' empty.
        cmd.Parameters.AddWithValue("@nombre", TextBox2ptm.Text)
        cmd.Parameters.AddWithValue("@trabajador", TextBox1ptm.Text)


        Dim dt As New DataTable
        Dim da As New SqlDataAdapter(cmd)

        ' CommandTimeout is in seconds, so the query may run for a long time while the wait cursor
        ' shows.
        cmd.CommandTimeout = 10000
        da.Fill(dt)
        ' Shows how many workers matched.
        Label7cant.Text = dt.Rows.Count

        DataGridViewRPNPTM.DataSource = dt

        ' Indexes follow the SELECT: 8 is the mobile phone, 10 the NIF and 13 the first name, all
        ' hidden. Column 11 shows the blank ctfechaini and column 12 the VECES count.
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
        DataGridViewRPNPTM.Columns(13).Visible = False
        ' Colours headers 0 to 12; the hidden column 13 is left out.
        For index As Integer = 0 To 12
            DataGridViewRPNPTM.Columns(index).HeaderCell.Style.BackColor = Color.Orange
        Next index

        DataGridViewRPNPTM.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' A VECES value of "0" is drawn in white text.
        For Each fila As DataGridViewRow In DataGridViewRPNPTM.Rows
            If Trim(fila.Cells("VECES").Value) = "0" Then
                fila.Cells("VECES").Style.ForeColor = Color.White
            End If
        Next
        ' Closes both shared connections once the grid is filled.
        ConexionPrivavia.Close()
        ConexionSYDANIA.Close()
        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Ticking either this box or CheckBox2P4 enables the step-four button after a notice;
    ''' unticking disables it.
    ''' </summary>
    Private Sub CheckBox1P4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1P4.CheckedChanged
        If CheckBox1P4.Checked = True Then

            MsgBox("Se va a activar el 4º paso")
            Button4P4.Enabled = True

        Else
            Button4P4.Enabled = False
        End If
    End Sub

    Private Sub CheckBox2P4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2P4.CheckedChanged
        If CheckBox2P4.Checked = True Then

            MsgBox("Se va a activar el 4º paso")
            Button4P4.Enabled = True

        Else
            Button4P4.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Unlocks step two: Button2, the department combo and the step-four check box.
    ''' CheckBoxcatVPETT is disabled in both branches.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = True Then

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


    ''' <summary>
    ''' Choosing a centre invalidates the later steps: their buttons are disabled, the grid is
    ''' emptied and CheckBox3ptm is ticked. The user must re-enable step four through CheckBox1P4
    ''' before querying with the new valorCentro.
    ''' </summary>
    Private Sub ComboBox2NPIpt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2NPIpt.SelectedIndexChanged
        CheckBox3ptm.Checked = True
        CheckBox3ptm.Enabled = True
        CheckBox1P4.Enabled = False
        Button2.Enabled = False
        Button3.Enabled = False
        Button4P4.Enabled = False
        ComboBoxcatVPETTpt.Enabled = False
        dtLimpia = DataGridViewRPNPTM.DataSource
        If dtLimpia IsNot Nothing Then
            dtLimpia.Rows.Clear()
        End If

        ' Shows the current period bounds beside the centre.
        Label3pt.Text = finiTraMensual
        Label4pt.Text = ffinTraMensual
        CheckBox1P4.Visible = True
    End Sub

    ''' <summary>
    ''' Opens BuscarTrabajadorV2 as a modal dialog and waits until it closes.
    ''' </summary>
    Private Sub Button4_Click_1(sender As Object, e As EventArgs) Handles Button4.Click
        BuscarTrabajadorV2.ShowDialog()
    End Sub

    ''' <summary>
    ''' Sets the company code EMPRESAPT used in every step-four query and rebuilds the centre list
    ''' for that company; clearing the list first keeps repeated selections from duplicating items.
    ''' </summary>
    Private Sub ComboBox4VPETTSC_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4VPETTSC.SelectedIndexChanged
        Select Case ComboBox4VPETTSC.SelectedItem
            Case "ETT"
                EMPRESAPT = "1"
                VarBBDD = "1"
                LabelPTDEL.Visible = True
                ComboBox2NPIpt.Visible = True
                ComboBox2NPIpt.Items.Clear()
                ComboBox2NPIpt.Items.Add("Madrid")
                ComboBox2NPIpt.Items.Add("Malaga")
                ComboBox2NPIpt.Items.Add("Sevilla")
                ComboBox2NPIpt.Items.Add("Guadalajara")
            Case "OUTSOURCING"
                EMPRESAPT = "3"
                VarBBDD = "1"
                LabelPTDEL.Visible = True
                ComboBox2NPIpt.Visible = True
                ComboBox2NPIpt.Items.Clear()
                ComboBox2NPIpt.Items.Add("Madrid")
                ComboBox2NPIpt.Items.Add("Servicios internos")
            Case "EVVOMEX"
                EMPRESAPT = "5"
                VarBBDD = "1"
                LabelPTDEL.Visible = True
                ComboBox2NPIpt.Visible = True
                ComboBox2NPIpt.Items.Clear()
                ComboBox2NPIpt.Items.Add("Madrid")
                ComboBox2NPIpt.Items.Add("Malaga")
                ComboBox2NPIpt.Items.Add("Sevilla")
            ' This option hides the centre selector without clearing its items and leaves
            ' valorCentro unchanged.
            Case "GALVONOR"
                EMPRESAPT = "6"
                VarBBDD = "1"
                LabelPTDEL.Visible = False
                ComboBox2NPIpt.Visible = False
        End Select

    End Sub

    Partial Public Class CClassPDFPage
        Inherits PdfPageEventHelper

    End Class

End Class
