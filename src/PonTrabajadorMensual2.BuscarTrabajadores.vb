' Runs the worker search behind PictureBox1vp and binds the result to DataGridViewRPNPTM. It reads
' the form's checkboxes and text boxes and the shared values finiTraMensual, ffinTraMensual,
' valorCentro, CliTraMensual, HoraNuevPet and ModoSG2, and turns them into SQL filter fragments.
' With CheckBox2ptm checked it runs a plain worker query. Otherwise it runs a contract query that
' matches workers against their stored client, weekday and hour associations, held in tables whose
' database name is built with ModoSG2. Both queries return the same eleven columns in the same
' order, so the grid setup after each fill addresses columns by index. The period fields must be
' set before the click, because they drive both the weekday list and the hours totals.
Imports System.Data.SqlClient


Partial Public Class PonTrabajadorMensual2
    Inherits Form

    ''' <summary>
    ''' The handler runs entirely on the UI thread, because SqlDataAdapter.Fill is synchronous, so
    ''' the form stays unresponsive until the query returns.
    ''' </summary>
    Private Sub PictureBox1vp_Click(sender As Object, e As EventArgs) Handles PictureBox1vp.Click

        ' The cursor is put back at each normal exit: the two early returns after the empty-result
        ' prompt and the end of the method.
        Cursor = Cursors.WaitCursor
        ' These are declared As Object and left Nothing. horascond relies on that, because Nothing
        ' &= text yields the text, and a HoraNuevPet outside 0 to 24 leaves it Nothing, which
        ' concatenates as an empty string and adds no hour filter.
        Dim horascond, lafecha, filtrolibre, vertrab, buscadpto As Object
        Dim diferenciaDias As Long
        ' This department filter is used only by the contract query. With CheckBoxcatVPETT checked
        ' the combo is ignored. Otherwise the combo text maps to an iddpto condition, and 'Otros'
        ' takes codes compared above '3' as text. Any other text adds no filter.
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

        ' This empties the table bound to the grid before querying, so that if the empty-result
        ' prompt below returns early the grid shows no old rows. On the first search the grid has
        ' no data source and the clear is skipped.
        dtLimpia = DataGridViewRPNPTM.DataSource

        If Not dtLimpia Is Nothing Then
            dtLimpia.Rows.Clear()
        End If

        ' An empty worker id box adds no id filter. Otherwise the id must match exactly through
        ' @trabajador, which both commands declare whether or not vertrab references it.
        If TextBox1ptm.Text <> "" Then
            vertrab = " and (trabajador.trtrabajador = @trabajador)"
        Else
            vertrab = ""
        End If

        ' CheckBox2ptm also chooses the query branch further down. When it is checked, the plain
        ' worker query runs, which builds its own trfijodiscontinuo condition and does not read
        ' verfd.
        If CheckBox2ptm.Checked = True Then
            vermens = " and (trfijodiscontinuo = 'N' or trfijodiscontinuo is null)"
        Else
            vermens = ""
        End If

        ' verfd restricts the contract query to workers whose trfijodiscontinuo is 'S'.
        If CheckBox3ptm.Checked = True Then
            verfd = " and trfijodiscontinuo = 'S'"
        Else
            verfd = ""
        End If

        ' Checking both boxes cancels both restrictions, since ANDing 'N'-or-null with 'S' would
        ' match no row.
        If CheckBox2ptm.Checked = True And CheckBox3ptm.Checked = True Then
            vermens = ""
            verfd = ""

        End If

        ' This is an inclusive day count for the period. From the 1st to the 7th of a month,
        ' DateDiff gives 6, plus 1 makes 7 loop passes. A start after the end gives zero or less,
        ' and the loop does not run.
        diferenciaDias = DateDiff(DateInterval.Day, finiTraMensual, ffinTraMensual) + 1

        ' lafecha walks the period one day per pass, starting from the Date in finiTraMensual.
        lafecha = finiTraMensual

        Dim numdiadesemana As Integer = 0
        Dim diassemana As String = ""

        ' This builds a condition that hour HoraNuevPet lies inside the worker's stored HAHORA1 to
        ' HAHORA2 window, bounds included. Hour 0 is matched the same way as 24. horascond goes
        ' only into the contract-query branches that join the hour association table.
        Select Case HoraNuevPet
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

        ' The loop collects one DADIASSEMANA term per day of the period. A three-day period
        ' starting on a Monday adds '2', '3' and '4'. Periods longer than a week repeat terms,
        ' which leaves the OR result unchanged.
        For diasxxx As Long = 1 To diferenciaDias
            ' Weekday uses its default numbering here, Sunday 1 to Saturday 7, so the stored
            ' DADIASSEMANA codes are read in that scheme.
            numdiadesemana = Weekday(lafecha)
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

            ' lafecha goes back to text in dd/MM/yyyy form and is parsed again by CDate with the
            ' current culture. The date stays right only where the culture reads day first.
            lafecha = CDate(lafecha).AddDays(1).ToString("dd/MM/yyyy")

        Next

        ' Mid is 1-based, so starting at 4 drops the leading ' or' of the first term. For example,
        ' ' or DADIASSEMANA = '2' or DADIASSEMANA = '3'' becomes ' and (  DADIASSEMANA = '2' or
        ' DADIASSEMANA = '3' )'. The result goes only into branches that join the day association
        ' table.
        diassemana = " and ( " + Mid(diassemana, 4, 3000) + " )"


        ' In this worker branch no contract, client, category or association table is joined.
        ' ctcliente, clnombre, ctcatepuesto, canombre and ctfechaini therefore come back as empty
        ' literals, which keeps the eleven-column shape the grid code expects.
        If CheckBox2ptm.Checked = True Then

            ' SUM over no matching rows returns NULL, so IS NULL keeps only workers with no
            ' 'DIARIO DE CONTRATO' hours at this centre in the period, counting rows whose ESTADO
            ' is null or other than F and C. It correlates on trtrabajador and trempresa because
            ' this query has no contract alias.
            If CheckBox1Libre.Checked = True Then
                filtrolibre = " and (SELECT SUM(HORAS2) AS HORAS2        
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION       
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' AND      
        EMPRESA = '1' and CENTRO = @centro and (fechainicio >= @fini  and  fechainicio  <= @ffin)   
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = trtrabajador    and EMPRESA = trempresa) is null"

            Else
                filtrolibre = ""
            End If

            ' This selects workers that are not marked trestructura, not blocked and not
            ' fixed-discontinuous, are in company '1', and have a full name containing @nombre. An
            ' empty name box gives LIKE '%%', which matches every non-null name. Horas2 is the
            ' same sum the free filter tests; it is shown as Horas and is NULL for a worker with
            ' none.
            Dim cmblibres As New SqlCommand("SELECT 'N' as trfijodiscontinuo,TRTRABAJADOR,TRNOMBRECOMPLETO as elnombre,
            '' as ctcliente,'' as clnombre, '' as ctcatepuesto,'' as canombre, trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = @centro   
        and EMPRESA = '1' 
        and (fechainicio >= @fini  and  fechainicio  <= @ffin) 
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = trtrabajador and EMPRESA = trempresa
        ) as Horas2, trnif, '' as ctfechaini
        FROM TRABAJADOR WHERE (trestructura = 'N' or trestructura is null) 
            AND (trTRABAJADOR is NOT null)  AND (trfijodiscontinuo is null or trfijodiscontinuo = 'N') and
            (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trnombrecompleto like N'%' + @nombre + N'%') and trempresa = '1' 
            " & vertrab & " and trempresa = '1' " & filtrolibre & "
            ORDER BY TRNOMBRECOMPLETO", ConexionSYDANIA)
            ' The period goes in as strings built from the period fields, and @fini and @ffin
            ' bound fechainicio inclusively at both ends.
            cmblibres.Parameters.AddWithValue("@centro", valorCentro & "")
            cmblibres.Parameters.AddWithValue("@fini", finiTraMensual & "")
            cmblibres.Parameters.AddWithValue("@ffin", ffinTraMensual & "")
            cmblibres.Parameters.AddWithValue("@nombre", TextBox2ptm.Text)
            cmblibres.Parameters.AddWithValue("@trabajador", TextBox1ptm.Text)

            Dim dtatlibres As New DataTable
            ' The adapter runs on the command's connection. RESTAURACION and the association
            ' tables are reached by database-qualified names built with ModoSG2.
            Dim sdalibres As New SqlDataAdapter(cmblibres)
            sdalibres.Fill(dtatlibres)
            Label7cant.Text = dtatlibres.Rows.Count

            ' Grid columns are configured by position, so this code depends on the SELECT order.
            ' The order is: 0 trfijodiscontinuo, 1 TRTRABAJADOR, 2 elnombre to 6 canombre, 7
            ' trtelefmovil (hidden), 8 Horas2, 9 trnif (hidden), 10 ctfechaini. Adding or
            ' reordering a selected column shifts every header after it.
            DataGridViewRPNPTM.DataSource = dtatlibres
            DataGridViewRPNPTM.Columns(0).HeaderText = "FD"
            DataGridViewRPNPTM.Columns(0).Width = 30
            DataGridViewRPNPTM.Columns(1).HeaderText = "SYDANIA"
            DataGridViewRPNPTM.Columns(1).Width = 50
            DataGridViewRPNPTM.Columns(2).HeaderText = "Trabajador"
            DataGridViewRPNPTM.Columns(2).Width = 180
            DataGridViewRPNPTM.Columns(3).HeaderText = "CLI"
            DataGridViewRPNPTM.Columns(3).Width = 40
            DataGridViewRPNPTM.Columns(4).HeaderText = "Cliente"
            DataGridViewRPNPTM.Columns(4).Width = 180
            DataGridViewRPNPTM.Columns(5).HeaderText = "Cat"
            DataGridViewRPNPTM.Columns(5).Width = 40
            DataGridViewRPNPTM.Columns(6).HeaderText = "Categoria"
            DataGridViewRPNPTM.Columns(6).Width = 140
            DataGridViewRPNPTM.Columns(7).Visible = False
            DataGridViewRPNPTM.Columns(8).HeaderText = "Horas"
            DataGridViewRPNPTM.Columns(8).Width = 50
            DataGridViewRPNPTM.Columns(9).Visible = False
            DataGridViewRPNPTM.Columns(10).HeaderText = "Antiguedad"
            DataGridViewRPNPTM.Columns(10).Width = 80

            Dim iicl As Integer = 0
            ' The loop colours headers 0 to 10. It stops at 11 because both queries return exactly
            ' eleven columns, and a shorter result would fail on the index.
            Do Until iicl = 11
                DataGridViewRPNPTM.Columns(iicl).HeaderCell.Style.BackColor = Color.Orange
                iicl = iicl + 1
            Loop

        Else

            ' This is the same free-worker test, correlated instead on the contract alias CT.
            ' Every SELECT of the contract query defines CT, so the fragment can be placed in each
            ' branch.
            If CheckBox1Libre.Checked = True Then
                filtrolibre = " and (SELECT SUM(HORAS2) AS HORAS2        
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION       
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' AND      
        EMPRESA = '1' and CENTRO = @centro and (fechainicio >= @fini  and  fechainicio  <= @ffin)   
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) AND IDTRABAJADOR = CT.cttrabajador and empresa = 1    and EMPRESA = ct.ctempresa) is null"

            Else
                filtrolibre = ""
            End If


            ' The query is a union of eight SELECTs, one per combination of whether the contract's
            ' worker has rows in the client, day and hour association tables. Each branch
            ' inner-joins the tables that have rows and excludes the others with NOT IN, so a
            ' contract lands in at most one branch. A stored preference filters only when it
            ' exists: client rows must include @cli, day rows must hit a weekday of the period,
            ' and hour rows must cover HoraNuevPet.
            Dim cmdvpp As New SqlCommand("SELECT distinct trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre,ctcliente,clnombre, ctcatepuesto,canombre, 
        trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = @centro   
        and EMPRESA = '1' 
        and (fechainicio >= @fini  and  fechainicio  <= @ffin)
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) AND IDTRABAJADOR = CT.cttrabajador and empresa = 1
        ) as Horas2, trnif, ctfechaini
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		inner join PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA on CDIDTRABAJADOR = CT.cttrabajador 
		inner join PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA on DAIDTRABAJADOR = CT.cttrabajador
		inner join PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA on HAIDTRABAJADOR = CT.cttrabajador
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND CT.CTEMPRESA = '1'  and ct.ctcentro = @centro AND
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador) 
        and CT.ctfechaini >= '31/3/2022' and CT.ctcpd is null  and (trabajador.trnombrecompleto like N'%' + @nombre + N'%')
		and cdidcliente = @cli " & horascond & "
		" & diassemana & " " & vertrab & " " & filtrolibre & " " & verfd & " " & buscadpto & "
UNION ALL
		SELECT distinct trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre,ctcliente,clnombre, ctcatepuesto,canombre, 
        trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = @centro   
        and EMPRESA = '1' 
       and (fechainicio >= @fini  and  fechainicio  <= @ffin)
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) AND IDTRABAJADOR = CT.cttrabajador and empresa = 1
        ) as Horas2, trnif, ctfechaini
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador)  and ct.ctcentro = @centro 
        and trempresa = '1' and ctfechaini >= '31/3/2022' and ctcpd is null  " & vertrab & "  " & filtrolibre & " " & verfd & " " & buscadpto & "
         and (trabajador.trnombrecompleto like N'%' + @nombre + N'%')
		AND cttrabajador NOT IN ( SELECT CDIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA 
		where CDIDTRABAJADOR = CT.cttrabajador )
		AND cttrabajador NOT IN ( SELECT DAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA 
		where DAIDTRABAJADOR = CT.cttrabajador )
		AND cttrabajador NOT IN ( SELECT HAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA 
		where HAIDTRABAJADOR = CT.cttrabajador )
UNION ALL
		SELECT  distinct trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre,ctcliente,clnombre, ctcatepuesto,canombre, 
        trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = @centro   
        and EMPRESA = '1' 
        and (fechainicio >= @fini  and  fechainicio  <= @ffin) 
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) AND IDTRABAJADOR = CT.cttrabajador and empresa = 1
        ) as Horas2, trnif, ctfechaini
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		inner join PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA on CDIDTRABAJADOR = CT.cttrabajador
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador)  and ct.ctcentro = @centro 
        and trempresa = '1' and ctfechaini >= '31/3/2022' and ctcpd is null and (trabajador.trnombrecompleto like N'%' + @nombre + N'%')
		and cdidcliente = @cli  " & vertrab & "  " & filtrolibre & " " & verfd & " " & buscadpto & "
		AND cttrabajador NOT IN ( SELECT DAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA 
		where DAIDTRABAJADOR = CT.cttrabajador )
		AND cttrabajador NOT IN ( SELECT HAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA 
		where HAIDTRABAJADOR = CT.cttrabajador )
UNION ALL
		SELECT distinct  trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre,ctcliente,clnombre, ctcatepuesto,canombre, 
        trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = @centro   
        and EMPRESA = '1' 
        and (fechainicio >= @fini  and  fechainicio  <= @ffin)
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) AND IDTRABAJADOR = CT.cttrabajador and empresa = 1
        ) as Horas2, trnif, ctfechaini
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		inner join PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA on DAIDTRABAJADOR = CT.cttrabajador
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador)  and ct.ctcentro = @centro 
        and trempresa = '1' and ctfechaini >= '31/3/2022' and ctcpd is null and (trabajador.trnombrecompleto like N'%' + @nombre + N'%')
		" & diassemana & " " & vertrab & "  " & filtrolibre & " " & verfd & " " & buscadpto & "
		AND cttrabajador NOT IN ( SELECT CDIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA 
		where CDIDTRABAJADOR = CT.cttrabajador )
		AND cttrabajador NOT IN ( SELECT HAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA 
		where HAIDTRABAJADOR = CT.cttrabajador )
UNION ALL
		SELECT  distinct trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre,ctcliente,clnombre, ctcatepuesto,canombre, 
        trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = @centro   
        and EMPRESA = '1' 
        and (fechainicio >= @fini  and  fechainicio  <= @ffin)
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) AND IDTRABAJADOR = CT.cttrabajador and empresa = 1
        ) as Horas2, trnif, ctfechaini
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		inner join PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA on HAIDTRABAJADOR = CT.cttrabajador
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador)  and ct.ctcentro = @centro 
        and trempresa = '1' and ctfechaini >= '31/3/2022' and ctcpd is null and (trabajador.trnombrecompleto like N'%' + @nombre + N'%')
		" & horascond & " " & vertrab & "  " & filtrolibre & " " & verfd & " " & buscadpto & "
		AND cttrabajador NOT IN ( SELECT CDIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA 
		where CDIDTRABAJADOR = CT.cttrabajador )
		AND cttrabajador NOT IN ( SELECT DAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA 
		where DAIDTRABAJADOR = CT.cttrabajador )

UNION ALL
		SELECT  distinct trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre,ctcliente,clnombre, ctcatepuesto,canombre, 
        trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = @centro   
        and EMPRESA = '1' 
        and (fechainicio >= @fini  and  fechainicio  <= @ffin)
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) AND IDTRABAJADOR = CT.cttrabajador and empresa = 1
        ) as Horas2, trnif, ctfechaini
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		inner join PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA on CDIDTRABAJADOR = CT.cttrabajador
		inner join PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA on HAIDTRABAJADOR = CT.cttrabajador
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador)  and ct.ctcentro = @centro 
        and trempresa = '1' and ctfechaini >= '31/3/2022' and ctcpd is null and (trabajador.trnombrecompleto like N'%' + @nombre + N'%')
		and cdidcliente = @cli " & horascond & " " & vertrab & "  " & filtrolibre & " " & verfd & " " & buscadpto & "
		AND cttrabajador NOT IN ( SELECT DAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA 
		where DAIDTRABAJADOR = CT.cttrabajador )
		
UNION ALL
		SELECT distinct  trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre,ctcliente,clnombre, ctcatepuesto,canombre, 
        trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = @centro   
        and EMPRESA = '1' 
        and (fechainicio >= @fini  and  fechainicio  <= @ffin)
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) AND IDTRABAJADOR = CT.cttrabajador and empresa = 1
        ) as Horas2, trnif, ctfechaini
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		inner join PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA on DAIDTRABAJADOR = CT.cttrabajador
		inner join PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA on HAIDTRABAJADOR = CT.cttrabajador
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador)  and ct.ctcentro = @centro 
        and trempresa = '1' and ctfechaini >= '31/3/2022' and ctcpd is null and (trabajador.trnombrecompleto like N'%' + @nombre + N'%')
		" & diassemana & " " & horascond & " " & vertrab & "  " & filtrolibre & " " & verfd & " " & buscadpto & "
		AND cttrabajador NOT IN ( SELECT CDIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA 
		where CDIDTRABAJADOR = CT.cttrabajador )
		
UNION ALL
		SELECT  distinct trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre,ctcliente,clnombre, ctcatepuesto,canombre, 
        trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = @centro   
        and EMPRESA = '1' 
       and (fechainicio >= @fini  and  fechainicio  <= @ffin)
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) AND IDTRABAJADOR = CT.cttrabajador and empresa = 1
        ) as Horas2, trnif, ctfechaini
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		inner join PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA on CDIDTRABAJADOR = CT.cttrabajador
		inner join PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA on DAIDTRABAJADOR = CT.cttrabajador
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador)  and ct.ctcentro = @centro 
        and trempresa = '1' and ctfechaini >= '31/3/2022' and ctcpd is null and (trabajador.trnombrecompleto like N'%' + @nombre + N'%')
		and cdidcliente = @cli " & diassemana & " " & vertrab & " " & filtrolibre & " " & verfd & " " & buscadpto & "
		AND cttrabajador NOT IN ( SELECT HAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA 
		where HAIDTRABAJADOR = CT.cttrabajador ) ORDER BY ctfechaini", ConexionSYDANIA)
            ' @cli takes CliTraMensual and is compared with cdidcliente in the four branches that
            ' join the client association table.
            cmdvpp.Parameters.AddWithValue("@centro", valorCentro & "")
            cmdvpp.Parameters.AddWithValue("@fini", finiTraMensual & "")
            cmdvpp.Parameters.AddWithValue("@ffin", ffinTraMensual & "")
            cmdvpp.Parameters.AddWithValue("@cli", CliTraMensual & "")
            cmdvpp.Parameters.AddWithValue("@nombre", TextBox2ptm.Text)
            cmdvpp.Parameters.AddWithValue("@trabajador", TextBox1ptm.Text)

            Dim dtatvpp As New DataTable
            Dim sdavpp As New SqlDataAdapter(cmdvpp)
            ' CommandTimeout is in seconds and must be set before Fill to take effect. Without it,
            ' the default of 30 seconds would apply to this eight-branch query.
            cmdvpp.CommandTimeout = 10000
            sdavpp.Fill(dtatvpp)
            ' The count is set before the empty check, so Label7cant reads 0 when the prompt below
            ' appears.
            Label7cant.Text = dtatvpp.Rows.Count

            ' An empty result opens a Yes/No prompt. Yes unchecks and disables CheckBox3ptm and
            ' checks CheckBox2ptm, so the next click runs the worker query. No keeps contract
            ' mode. Either way the method returns with the grid already emptied, so the cursor is
            ' reset here.
            If dtatvpp.Rows.Count = 0 Then
                Dim opcionfdis As MsgBoxResult

                opcionfdis = MsgBox("No ha fijos discontinuos disponible en ese grupo de categorias. se va a activar en modo de ver cualquier trabajador", MsgBoxStyle.YesNo, "¿Es correcto?")
                If opcionfdis = MsgBoxResult.Yes Then
                    CheckBox3ptm.Checked = False
                    CheckBox3ptm.Enabled = False
                    CheckBox2ptm.Checked = True
                    Cursor = Cursors.Default
                    Exit Sub
                Else
                    CheckBox3ptm.Checked = True
                    CheckBox3ptm.Enabled = True
                    CheckBox2ptm.Checked = False
                    Cursor = Cursors.Default
                    Exit Sub
                End If
            End If
            ' This uses the same positional column setup as the worker branch, so both SELECT
            ' lists must stay in the same eleven-column order.
            DataGridViewRPNPTM.DataSource = dtatvpp
            DataGridViewRPNPTM.Columns(0).HeaderText = "FD"
            DataGridViewRPNPTM.Columns(0).Width = 30
            DataGridViewRPNPTM.Columns(1).HeaderText = "SYDANIA"
            DataGridViewRPNPTM.Columns(1).Width = 50
            DataGridViewRPNPTM.Columns(2).HeaderText = "Trabajador"
            DataGridViewRPNPTM.Columns(2).Width = 180
            DataGridViewRPNPTM.Columns(3).HeaderText = "CLI"
            DataGridViewRPNPTM.Columns(3).Width = 40
            DataGridViewRPNPTM.Columns(4).HeaderText = "Cliente"
            DataGridViewRPNPTM.Columns(4).Width = 180
            DataGridViewRPNPTM.Columns(5).HeaderText = "Cat"
            DataGridViewRPNPTM.Columns(5).Width = 40
            DataGridViewRPNPTM.Columns(6).HeaderText = "Categoria"
            DataGridViewRPNPTM.Columns(6).Width = 140
            DataGridViewRPNPTM.Columns(7).Visible = False
            DataGridViewRPNPTM.Columns(8).HeaderText = "Horas"
            DataGridViewRPNPTM.Columns(8).Width = 50
            DataGridViewRPNPTM.Columns(9).Visible = False
            DataGridViewRPNPTM.Columns(10).HeaderText = "Antiguedad"
            DataGridViewRPNPTM.Columns(10).Width = 80

            Dim iju As Integer = 0
            Do Until iju = 11
                DataGridViewRPNPTM.Columns(iju).HeaderCell.Style.BackColor = Color.Orange
                iju = iju + 1
            Loop

        End If
        ' Fill opens and closes ConexionSYDANIA itself when it starts closed. These Close calls matter
        ' only for a connection left open elsewhere.
        ConexionPrivavia.Close()
        ' The early returns after the empty-result prompt skip these calls.
        ConexionSYDANIA.Close()
        Cursor = Cursors.Default
    End Sub

End Class
