' Loads the reconciliation screen for one client, centre and day when PictureBox1 is clicked. It
' reads STATUS and CONCILIACIONES to set the status labels, then fills DataGridView2cnf with the
' saved reconciliation lines or, if there are none, a blank list of reconciliation values. It also
' fills DataGridView1 with the day's work from PISOS. Filter text is kept in the shared fields
' Cadena1 and Cadenacostes, and the parameter values in USUARIOTXT, CLI2 and VarIdcli.
' AgregarParametrosConciliacion reads those fields when it is called, so each must be set before
' the command that uses it.
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports BelteLio.AsignacionVariables

Partial Public Class Conciliacion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Validates the client inputs, then runs the queries in a fixed order: status, reconciliation
    ''' header, reconciliation detail, and work detail. The header query sets varidconciliacion,
    ''' which the detail query needs.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox1.Click

        ' A client number and a client name are both required. A subclient is required only when
        ' CheckBox4 is unchecked.
        If TextBox11con.Text = "" Then

            MsgBox("Falta el nº cliente")
            Exit Sub
        End If
        If TextBox8con.Text = "" Then

            MsgBox("Falta el nombre del cliente")
            Exit Sub
        End If

        If ComboBox1.Text = "" And Not CheckBox4.Checked Then
            MsgBox("Falta el subcliente")
            Exit Sub
        End If
        ' Empties the table already bound to the grid, so rows from the previous search don't show
        ' while the new data loads.
        dtLimpia3 = DataGridView2cnf.DataSource
        If (dtLimpia3 IsNot Nothing) Then
            dtLimpia3.Rows.Clear()
        End If

        ' Mid turns the Date into text using the current culture's short format and takes
        ' characters 1-2, 4-5 and 7-10. A dd/MM/yyyy text therefore gives day, month and year.
        Dim dia As String = Mid(DateTimePickerconcilia.Value, 1, 2)
        Dim mes As String = Mid(DateTimePickerconcilia.Value, 4, 2)
        Dim Ano As String = Mid(DateTimePickerconcilia.Value, 7, 4)

        Me.Cursor = Cursors.WaitCursor

        USUARIOTXT = ""
        ' USUARIOTXT becomes the @fecha value for every query, so it must be set before the first
        ' AgregarParametrosConciliacion call.
        USUARIOTXT = dia & "/" & mes & "/" & Ano

        valorcentrovcon = ComboBox2.SelectedValue

        ' Dpto changes only for these four department names. Any other text leaves its previous
        ' value.
        Select Case ComboBox6.Text
            Case "PisosAD"
                Dpto = "PisosAD"
            Case "PisosPP"
                Dpto = "PisosPP"
            Case "PisosNH"
                Dpto = "PisosNH"
            Case "PisosETT"
                Dpto = "PisosETT"
        End Select

        Dim hab
        ' Client "24" in company "6" sees only validation type 267. Every other client sees every
        ' type except 267.
        If TextBox11con.Text = "24" And valorEmpresaVCOn = "6" Then
            hab = " AND [TIPOVALIDACION] = '267'"
        Else
            hab = " AND [TIPOVALIDACION] <> '267'"
        End If


        ' First layout of the grid, with valid values only. It is replaced further down, either by
        ' saved details or by a fresh value list.
        Dim sqlcommendc As New SqlCommand("SELECT [VALORCONCILIACION],[IDVALORCONCILIACION]
        FROM [PRIVAVIA].[dbo].[VALORCONCILIACION] WHERE VALORVALIDO = 'S' " & hab & "
         ORDER BY VALORCONCILIACION", ConexionPrivavia)
        Dim objDAdco As New SqlDataAdapter(sqlcommendc)
        Dim objTatco As New DataTable

        objDAdco.Fill(objTatco)

        ' The unbound colob22 column goes after the two bound columns, so it becomes index 2 and
        ' can be styled below.
        colob22.Name = "Observacion"
        colob22.HeaderText = "Observacion"
        colob22.Width = 400

        DataGridView2cnf.DataSource = objTatco

        DataGridView2cnf.Columns(0).HeaderText = "Trabajo"
        DataGridView2cnf.Columns(0).Width = 200
        DataGridView2cnf.Columns(1).Visible = False
        DataGridView2cnf.Columns.Add(colob22)

        DataGridView2cnf.Columns(0).HeaderCell.Style.BackColor = Color.Orange
        DataGridView2cnf.Columns(1).HeaderCell.Style.BackColor = Color.Orange
        DataGridView2cnf.Columns(2).HeaderCell.Style.BackColor = Color.Orange

        Dim hotel As String = ""
        If CheckBox4.Checked = False Then
            hotel = ""
        End If
        ' Cadena1 names restauracion.IDCLIENTE for the joined PISOS query. Cadenacostes uses bare
        ' columns for the single-table STATUS and CONCILIACIONES queries.
        If TextBox11con.Text <> "" Then
            Cadena1 = " and (restauracion.IDCLIENTE = @idcliente AND EMPRESA = @empresa and centro = @centro) "
            Cadenacostes = " and (IDCLIENTE = @idcliente AND EMPRESA = @empresa and centro = @centro) "

            Cli = TextBox11con.Text
            ' The subclient clause is added only when an item is selected and CheckBox4 is
            ' unchecked. Otherwise CLI2 keeps its earlier value, and @subcliente is sent but not
            ' referenced.
            If ComboBox1.SelectedIndex >= 0 And ComboBox1.Text <> "" And Not CheckBox4.Checked Then
                CLI2 = ComboBox1.SelectedValue.ToString


                Cadena1 = ""
                Cadena1 = " and (restauracion.IDCLIENTE = @idcliente AND EMPRESA = @empresa and centro = @centro AND RESTAURACION.IDSUBCLIENTE = @subcliente) "
                Cadenacostes = " and (IDCLIENTE = @idcliente AND EMPRESA = @empresa and centro = @centro AND IDSUBCLIENTE = @subcliente) "
            End If
        Else

            MsgBox("Falta el cliente")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        Dim sqlcommendst As New SqlCommand("SELECT IDSTATUS,ENVIADO,ENVIADOC FROM  STATUS  Where FECHA = @fecha " & Cadenacostes & "", ConexionPrivavia)
        AgregarParametrosConciliacion(sqlcommendst)
        Dim objDAdst As New SqlDataAdapter(sqlcommendst)
        Dim objTatst As New DataTable

        objDAdst.Fill(objTatst)

        ' With no STATUS row the day shows as pending and varidstatus is empty. Otherwise,
        ' ENVIADOC "N" means done but not sent. Any other value, including NULL (which
        ' Convert.ToString turns into ""), shows as sent.
        If objTatst.Rows.Count = 0 Then
            Label5.Text = "Pendiente"
            Label5.ForeColor = Color.DarkRed
            varidstatus = ""
        Else
            Dim enviado = Convert.ToString(objTatst.Rows(0).Item("ENVIADOC"))

            If enviado = "N" Then
                Label5.Text = "Realizado sin enviar"
                Label5.ForeColor = Color.DarkSlateBlue
            Else
                Label5.Text = "Realizado y enviado"
                Label5.ForeColor = Color.DarkGreen
            End If

            varidstatus = Convert.ToString(objTatst.Rows(0).Item("IDSTATUS"))
        End If

        ' Grouping by ENVIADOC can return one row per ENVIADOC value. Only Rows(0) sets the
        ' labels, varidconciliacion and the client observation.
        Dim sqlcommendcn As New SqlCommand("SELECT max(IDCONCILIACION) as IDCONCILIACION,ENVIADOC,max(observacioncl) as observacioncl FROM  CONCILIACIONES  Where FECHA = @fecha " & Cadenacostes & " group by ENVIADOC", ConexionPrivavia)
        AgregarParametrosConciliacion(sqlcommendcn)
        Dim objDAdcn As New SqlDataAdapter(sqlcommendcn)
        Dim objTatcn As New DataTable
        objDAdcn.Fill(objTatcn)

        ' Label12 and Label7 always show the same state.
        If objTatcn.Rows.Count = 0 Then
            Label12.Text = "Pendiente"
            Label12.ForeColor = Color.DarkRed
            Label7.Text = "Pendiente"
            Label7.ForeColor = Color.DarkRed
            varidconciliacion = ""
        Else
            Dim enviado = Convert.ToString(objTatcn.Rows(0).Item("ENVIADOC"))

            If enviado = "N" Then
                Label12.Text = "Realizado sin enviar"
                Label12.ForeColor = Color.DarkSlateBlue
                Label7.Text = "Realizado sin enviar"
                Label7.ForeColor = Color.DarkSlateBlue
            Else
                Label12.Text = "Realizado y enviado"
                Label12.ForeColor = Color.DarkGreen
                Label7.Text = "Realizado y enviado"
                Label7.ForeColor = Color.DarkGreen
            End If

            ' varidconciliacion is "" when there is no header. Sent as @idconciliacion, that empty
            ' value matches no detail rows, so the grid falls through to the blank value list.
            varidconciliacion = Convert.ToString(objTatcn.Rows(0).Item("IDCONCILIACION"))
            TextBox1CONCI.Text = Convert.ToString(objTatcn.Rows(0).Item("observacioncl"))

        End If

        Dim habe
        ' Same validation-type rule as the first value query: client "24" with company "6" keeps
        ' only type 267.
        If TextBox11con.Text = "24" And valorEmpresaVCOn = "6" Then
            habe = " AND [TIPOVALIDACION] = '267'"
        Else
            habe = " AND [TIPOVALIDACION] <> '267'"
        End If

        Dim sqlcontOBS As String =
             "SELECT VALORCONCILIACION.VALORCONCILIACION, DETALLECONCILIACION.OBSERVACION, VALORCONCILIACION.IDVALORCONCILIACION, CONCILIACIONES.OBSERVACIONcl
            FROM CONCILIACIONES INNER JOIN DETALLECONCILIACION ON CONCILIACIONES.IDCONCILIACION = DETALLECONCILIACION.IDCONCILIACION 
            INNER JOIN VALORCONCILIACION ON DETALLECONCILIACION.IDVLAORCONCILIA = VALORCONCILIACION.IDVALORCONCILIACION  
            Where CONCILIACIONES.IDCONCILIACION = @idconciliacion  " & habe & " ORDER BY VALORCONCILIACION.VALORCONCILIACION"

        Dim sqlcomOBS As New SqlCommand(sqlcontOBS, ConexionPrivavia)
        sqlcomOBS.Parameters.AddWithValue("@idconciliacion", Convert.ToString(Trim(varidconciliacion)))
        Dim objDAOBS As New SqlDataAdapter(sqlcomOBS)

        Dim objTatOBS As New DataTable

        objDAOBS.Fill(objTatOBS)

        ' Clearing the columns removes the unbound Observacion column added earlier, so rebinding
        ' starts with only the four query columns.
        DataGridView2cnf.Columns.Clear()

        DataGridView2cnf.DataSource = objTatOBS


        ' Saved detail rows are shown with their observations. The two id columns (2 and 3) are
        ' hidden.
        If DataGridView2cnf.Rows.Count > 0 Then


            DataGridView2cnf.Columns(0).HeaderText = "Trabajo"
            DataGridView2cnf.Columns(0).Width = 200

            DataGridView2cnf.Columns(1).HeaderText = "Observación"
            DataGridView2cnf.Columns(1).Width = 220
            DataGridView2cnf.Columns(2).Visible = False
            DataGridView2cnf.Columns(3).Visible = False

            DataGridView2cnf.Columns(0).HeaderCell.Style.BackColor = Color.Orange
            DataGridView2cnf.Columns(1).HeaderCell.Style.BackColor = Color.Orange
            DataGridView2cnf.Columns(2).HeaderCell.Style.BackColor = Color.Orange
            DataGridView2cnf.Columns(3).HeaderCell.Style.BackColor = Color.Orange

            ' Overwrites the observation set from the header query with a trimmed copy taken from
            ' the detail join.
            TextBox1CONCI.Text = Trim(Convert.ToString(objTatOBS.Rows(0).Item("OBSERVACIONcl")))

        Else
            ' This branch uses "where" instead of "AND", because this value query has no other
            ' condition. Unlike the first value query, it doesn't filter on VALORVALIDO.
            Dim habed
            If TextBox11con.Text = "24" And valorEmpresaVCOn = "6" Then
                habed = " where [TIPOVALIDACION] = '267'"
            Else
                habed = "where [TIPOVALIDACION] <> '267'"
            End If

            Dim sqlcommend As New SqlCommand("SELECT [VALORCONCILIACION],[IDVALORCONCILIACION]
        FROM [PRIVAVIA].[dbo].[VALORCONCILIACION] " & habed & "
         ORDER BY VALORCONCILIACION", ConexionPrivavia)

            Dim objDA As New SqlDataAdapter(sqlcommend)
            Dim objTat As New DataTable

            objDA.Fill(objTat)

            ' colob2 again becomes index 2 after the two bound columns, so the header styling can
            ' reach it.
            colob2.Name = "Observacion"
            colob2.HeaderText = "Observacion"
            colob2.Width = 400

            ' Clears any columns left from the empty detail binding before binding the value list.
            DataGridView2cnf.Columns.Clear()

            DataGridView2cnf.DataSource = objTat

            DataGridView2cnf.Columns(0).HeaderText = "Trabajo"
            DataGridView2cnf.Columns(0).Width = 200
            DataGridView2cnf.Columns(1).Visible = False
            DataGridView2cnf.Columns.Add(colob2)

            DataGridView2cnf.Columns(0).HeaderCell.Style.BackColor = Color.Orange
            DataGridView2cnf.Columns(1).HeaderCell.Style.BackColor = Color.Orange
            DataGridView2cnf.Columns(2).HeaderCell.Style.BackColor = Color.Orange

        End If

        ' Pads the client number to three digits to match SUBSTRING(ZONA,2,3). For example, "7"
        ' becomes "007" and "24" becomes "024". Longer input leaves VarIdcli unchanged, which is
        ' "" after a previous run, since it is cleared at the end.
        If Len(TextBox11con.Text) = 2 Then
            VarIdcli = "0" & TextBox11con.Text
        End If
        If Len(TextBox11con.Text) = 1 Then
            VarIdcli = "00" & TextBox11con.Text
        End If

        If Len(TextBox11con.Text) = 3 Then
            VarIdcli = TextBox11con.Text
        End If

        ' Three blocks joined by UNION, which also drops duplicate rows. Labours 550-799, other
        ' than 702, 716, 725, 760 and 761, get blank observations. Labours 702, 725, 760 and 761
        ' are grouped by their own observations. Labours 716 and 801 get the client's observations
        ' of the day joined by STUFF/FOR XML PATH, e.g. ", A, B" becomes "A, B". Each block matches rows
        ' either by the Cadena1 client filter or by ZONA with @empresa and @varidcli. States F and
        ' C are excluded, while a NULL state is kept.
        Dim sqlcommenddetT As New SqlCommand("SELECT substring(no3001.dbo.valuni.vunombre,2,39) as nombre, sum(PISOS.HABITACIONES) as TotalHabitaciones, 
                        sum(PISOS.HORASPISOS) as TotalHoras,habitacion, '' as OBSERVACIONES,PISOS.CONCILIADO
                        FROM PISOS left JOIN RESTAURACION ON RESTAURACION.ID = PISOS.IDPETICION INNER JOIN
                        no3001.dbo.valuni ON PISOS.IDLABOR = no3001.dbo.valuni.vucodigo 
                        inner join [no3001].[dbo].[servlineas] on
                        [sliservcontra] = CONTRASERV   and (sliempresa = EMPRESA or SUBSTRING(ZONA,1,1) = sliempresa) and (slicentro = CENTRO)  and slilinea = PLINEA   
                        and [slilinea] = PLINEA   and (slicliente =  SUBSTRING(ZONA,2,3) or slicliente = IDCLIENTE)     
						where (RESTAURACION.FECHAinicio = @fecha  and (pisos.idlabor > '549' and pisos.idlabor < '800' )
                        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
						and RESTAURACION.tipocontrato = 'DIARIO DE CONTRATO' and ( PISOS.IDLABOR not in (702,725,760,761) and PISOS.IDLABOR <> '716'
						and PISOS.IDLABOR NOT IN (725,760,761)  )  " & Cadena1 & ") or (RESTAURACION.FECHAinicio = @fecha  and (pisos.idlabor > '549' and pisos.idlabor < '800' )
						and RESTAURACION.tipocontrato = 'DIARIO DE CONTRATO' and ( PISOS.IDLABOR not in (702,725,760,761) and PISOS.IDLABOR <> '716'
						and PISOS.IDLABOR NOT IN (725,760,761) ) AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)  and  centro = @centro and
						SUBSTRING(ZONA,1,1) = @empresa AND SUBSTRING(ZONA,2,3) = @varidcli)
                        Group by no3001.dbo.valuni.vunombre,habitacion,PISOS.CONCILIADO
                    union
                        SELECT substring(no3001.dbo.valuni.vunombre,2,39) as nombre, sum(PISOS.HABITACIONES) as TotalHabitaciones, 
                        sum(PISOS.HORASPISOS) as TotalHoras,habitacion,  PISOS.OBSERVACIONES,PISOS.CONCILIADO
                        FROM PISOS left JOIN RESTAURACION ON RESTAURACION.ID = PISOS.IDPETICION INNER JOIN
                        no3001.dbo.valuni ON PISOS.IDLABOR = no3001.dbo.valuni.vucodigo 
                        inner join [no3001].[dbo].[servlineas] on
                        [sliservcontra] = CONTRASERV   and (sliempresa = EMPRESA or SUBSTRING(ZONA,1,1) = sliempresa) and (slicentro = CENTRO)  and slilinea = PLINEA    
                        and (slicliente =  SUBSTRING(ZONA,2,3) or slicliente = IDCLIENTE)
						where (RESTAURACION.FECHAinicio = @fecha AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)  
						and RESTAURACION.tipocontrato = 'DIARIO DE CONTRATO' and ( PISOS.IDLABOR  in (702,725,760,761) )  " & Cadena1 & ") 
                        or (RESTAURACION.FECHAinicio = @fecha  and (pisos.idlabor  in (702,725,760,761) )
						and SUBSTRING(ZONA,1,1) = @empresa AND SUBSTRING(ZONA,2,3) = @varidcli 
                        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)  ) and centro = @centro
                        Group by no3001.dbo.valuni.vunombre,habitacion,  PISOS.OBSERVACIONES,PISOS.CONCILIADO
                    union
                        SELECT substring(no3001.dbo.valuni.vunombre,2,39) as nombre, sum(PISOS.HABITACIONES) as TotalHabitaciones, 
                        sum(PISOS.HORASPISOS) as TotalHoras,habitacion ,
                        STUFF((SELECT  ', '  + PISOS.OBSERVACIONES FROM PISOS
                        INNER JOIN RESTAURACION ON RESTAURACION.ID = PISOS.IDPETICION
                        WHERE RESTAURACION.FECHAinicio = @fecha and pisos.idlabor <> '807' and pisos.idlabor <> '806'
                        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
						and RESTAURACION.tipocontrato = 'DIARIO DE CONTRATO' and ( PISOS.IDLABOR = '716'
						or PISOS.IDLABOR = '801' ) and PISOS.IDLABOR not IN (725,760,761)  
                        and (1 = 1 " & Cadena1 & " or (SUBSTRING(ZONA,1,1) = @empresa AND SUBSTRING(ZONA,2,3) = @varidcli and centro = @centro))
                        FOR XML PATH('')), 1, 2, '') As OBSERVACIONES,PISOS.CONCILIADO FROM  PISOS left JOIN
                        RESTAURACION ON RESTAURACION.ID = PISOS.IDPETICION INNER JOIN
                        no3001.dbo.valuni ON PISOS.IDLABOR = no3001.dbo.valuni.vucodigo
						where (RESTAURACION.FECHAinicio = @fecha and pisos.idlabor <> '807' and pisos.idlabor <> '806'
						and RESTAURACION.tipocontrato = 'DIARIO DE CONTRATO' and (PISOS.IDLABOR = '716'
						or PISOS.IDLABOR = '801'  ) AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and PISOS.IDLABOR not IN (725,760,761)  
                        " & Cadena1 & ") or 
                        (RESTAURACION.FECHAinicio = @fecha  and (PISOS.IDLABOR = '716'
						or PISOS.IDLABOR = '801'  ) AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and PISOS.IDLABOR not IN (725,760,761)  
						and SUBSTRING(ZONA,1,1) = @empresa AND SUBSTRING(ZONA,2,3) = @varidcli and centro = @centro)
                        Group by no3001.dbo.valuni.vunombre,habitacion,PISOS.CONCILIADO", ConexionPrivavia)
        ' Parameters are added after the padding above, because AgregarParametrosConciliacion
        ' reads VarIdcli when it is called.
        AgregarParametrosConciliacion(sqlcommenddetT)

        Dim objDAD As New SqlDataAdapter(sqlcommenddetT)
        Dim objTatD As New DataTable

        objDAD.Fill(objTatD)

        'DataGridView1
        dtLimpia3 = DataGridView1.DataSource
        ' Same clearing of the old bound table as for DataGridView2cnf, here done before
        ' DataGridView1 is rebound.
        If (dtLimpia3 IsNot Nothing) Then
            dtLimpia3.Rows.Clear()
        End If

        ' The column indexes follow the SELECT order: nombre, TotalHabitaciones, TotalHoras,
        ' habitacion, OBSERVACIONES, CONCILIADO. CONCILIADO is kept bound but hidden.
        DataGridView1.DataSource = objTatD
        DataGridView1.Columns(0).HeaderText = "Trabajo realizado"
        DataGridView1.Columns(0).Width = 150
        DataGridView1.Columns(1).HeaderText = "Total Habitaciones"
        DataGridView1.Columns(1).Width = 80
        DataGridView1.Columns(2).HeaderText = "Total Horas"
        DataGridView1.Columns(2).Width = 80
        DataGridView1.Columns(3).HeaderText = "Habitación"
        DataGridView1.Columns(3).Width = 60
        DataGridView1.Columns(4).HeaderText = "Observaciones"
        DataGridView1.Columns(4).Width = 200
        DataGridView1.Columns(5).Visible = False

        ' Resets the shared filter fields so this search's client clauses don't carry over into
        ' queries run elsewhere.
        Cadena1 = ""
        CadenaDPTO = ""

        Dim ENVIADOC As String
        ' Falls back to "N" when no STATUS row exists.
        If objTatst.Rows.Count > 0 Then
            ENVIADOC = Convert.ToString(objTatst.Rows(0).Item("ENVIADOC"))
        Else
            ENVIADOC = "N"
        End If

        Dim CONCILIADO As String
        ' CONCILIADO comes from the first work row only and falls back to "N" when there is no
        ' work.
        If objTatD.Rows.Count > 0 Then
            CONCILIADO = Convert.ToString(objTatD.Rows(0).Item("CONCILIADO"))
        Else
            CONCILIADO = "N"
        End If

        ' VarIdcli is cleared so the next search pads the client number again.
        VarIdcli = ""
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Adds all six parameters to every command, whether the SQL references them or not. Each value
    ''' is read from the form or from a shared field at call time, so USUARIOTXT, CLI2 and VarIdcli
    ''' must already hold this search's values.
    ''' </summary>
    Private Sub AgregarParametrosConciliacion(cmd As SqlCommand)
        cmd.Parameters.AddWithValue("@fecha", Convert.ToString(USUARIOTXT))
        cmd.Parameters.AddWithValue("@idcliente", TextBox11con.Text)
        cmd.Parameters.AddWithValue("@empresa", valorEmpresaVCOn)
        cmd.Parameters.AddWithValue("@centro", Convert.ToString(valorcentrovcon))
        cmd.Parameters.AddWithValue("@subcliente", CLI2)
        cmd.Parameters.AddWithValue("@varidcli", Convert.ToString(VarIdcli))
    End Sub

End Class
