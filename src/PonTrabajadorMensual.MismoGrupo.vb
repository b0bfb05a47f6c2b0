' Builds, runs and displays a worker search for one client over the date range finiTraMensual to
' ffinTraMensual. Button2_Click first turns the form's controls into SQL filter fragments, then
' splices them into one UNION ALL query, fills a DataTable and binds it to DataGridViewRPNPTM. It
' reads form-level state it does not set here: the range, CliTraMensual and SubTraMensual,
' EMPRESAPT, ModoSG2, lashoras and the two connections. It writes valorCentro, vermens, verfd,
' paso4 and dtLimpia. The fragments must exist before the command text is built, while the typed
' values and dates go in as parameters. Afterwards the grid is relabelled by column position.
Imports System.Data.SqlClient
Imports System.Security.Cryptography

Partial Public Class PonTrabajadorMensual
    Inherits Form

    ''' <summary>
    ''' The work runs in a fixed order: build the filters, run the query, bind the grid, then style
    ''' the columns. Each step depends on the one before it, so the order cannot change.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click


        Me.Cursor = Cursors.WaitCursor

        ' paso4 is a form-level field, reset to zero on every search before any filter is built.
        paso4 = 0
        ' Both are declared without a type, so they are Object and start as Nothing. Concatenating
        ' Nothing with & yields an empty string. That lets the first hour condition append
        ' cleanly, and an untouched horascond splices into the SQL as nothing.
        Dim horascond, vertrab

        ' The centre name becomes the code sent as @centro. valorCentro is a form field, so any
        ' text not listed here leaves the code from the previous search in place.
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
        ' A checked CheckBoxcatVPETT drops the department filter entirely, whatever the combo
        ' shows. An unlisted combo text also gives no filter.
        If CheckBoxcatVPETT.Checked = False Then
            Select Case ComboBoxcatVPETTpt.Text
                Case "Sala"
                    buscadpto = " and iddpto = '1'"
                Case "Cocina"
                    buscadpto = " and iddpto = '2'"
                Case "Pisos"
                    buscadpto = " and iddpto = '3'"
                Case "Otros"
                    ' Otros takes every department id above 3, so new department ids beyond 3 fall
                    ' in this group without code changes.
                    buscadpto = " and iddpto > '3'"
                Case Else
                    buscadpto = ""
            End Select
        Else
            buscadpto = ""
        End If


        ' The table bound by the previous search is emptied first, so the grid does not show stale
        ' rows while the new query runs. On the first search DataSource is Nothing and nothing is
        ' cleared.
        dtLimpia = DataGridViewRPNPTM.DataSource
        If Not dtLimpia Is Nothing Then

            dtLimpia.Rows.Clear()
        End If




        ' Filtering by worker code also pins the company, because a worker code is matched
        ' together with TREMPRESA = @empresa.
        If Not TextBox1ptm.Text = "" Then
            vertrab = " and (trabajador.trtrabajador = @trabajador AND TREMPRESA = @empresa)"
        Else
            vertrab = ""
        End If

        ' Only verfd reaches the query; vermens just feeds it. Only CheckBox2ptm checked gives
        ' verfd the non-discontinuous filter (N or null). Only CheckBox3ptm checked gives the S
        ' filter. Neither checked leaves verfd empty.
        If CheckBox2ptm.Checked = True Then
            vermens = " and (trfijodiscontinuo = 'N' or trfijodiscontinuo is null)"
        Else
            vermens = ""
        End If

        If CheckBox3ptm.Checked = True Then
            verfd = " and trfijodiscontinuo = 'S'"
        Else
            verfd = vermens
        End If
        ' Both boxes checked means both kinds are wanted, so both fragments are cleared and no
        ' discontinuous filter applies.
        If CheckBox2ptm.Checked = True And CheckBox3ptm.Checked = True Then
            vermens = ""
            verfd = ""
        End If

        Dim veirechazos As String = "", mostrarechazo As String = ""

        ' A FECHASASOCIADASTRA row whose FIDESDE to FIHASTA span contains @fini marks a rejection.
        ' When checked, only those workers are listed, tagged 'R'; when unchecked, they are left
        ' out. mostrarechazo adds the rechazo column in both cases, so the grid always has a column 14.
        If CheckBox2vr.Checked = True Then
            veirechazos = " AND cttrabajador IN ( SELECT FIIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.FECHASASOCIADASTRA 
		where FIIDTRABAJADOR = CT.cttrabajador and @fini BETWEEN FIDESDE AND FIHASTA)"
            mostrarechazo = ", 'R' as rechazo"
        Else
            veirechazos = " AND cttrabajador NOT IN ( SELECT FIIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.FECHASASOCIADASTRA 
		where FIIDTRABAJADOR = CT.cttrabajador and @fini BETWEEN FIDESDE AND FIHASTA)"
            mostrarechazo = " ,'' as rechazo"
        End If


        ' Inclusive day count. For example, a range from the 1st to the 3rd of a month gives
        ' DateDiff 2 plus 1, so 3 days, and the loop below visits each of them once.
        Dim diferenciaDias As Long = DateDiff(DateInterval.Day, finiTraMensual, ffinTraMensual) + 1
        ' lafecha walks the range one day at a time inside the loop, starting at the first day.
        Dim lafecha = finiTraMensual

        Dim lashoras2 As String = ""
        Dim numdiadesemana As Integer = 0
        Dim diassemana As String = ""

        ' The client condition is added only in the branches that join CLIENTESASOCIADOSTRA, where
        ' cdidcliente exists.
        Dim clicon = " and cdidcliente = @cliente"

        ' Builds two filters from every day of the inclusive range. Hour conditions are ANDed, so
        ' one HORASASOCIADASTRA row must span every hour lashoras gives for days 1 to diferenciaDias. Weekday
        ' conditions are ORed, so a single DADIASSEMANA match on any day in the range is enough.
        ' If ffin is before fini, diferenciaDias is zero or less, the loop does not run and neither filter is
        ' applied.
        For dtweek As Long = 1 To diferenciaDias

            ' lashoras2 is a String, so each Case compares it with an integer through implicit
            ' conversion. A value outside 0 to 24 matches no Case and adds no hour condition for
            ' that day.
            lashoras2 = lashoras(dtweek)
            Select Case lashoras2
                ' Hour 0 is tested as hour 24. A worker whose HORASASOCIADASTRA span reaches 24
                ' therefore also covers a midnight start.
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


            ' With vbSunday, Sunday is 1 and Saturday is 7. Monday therefore adds DADIASSEMANA =
            ' '2'. A range longer than a week repeats terms, which only duplicates OR conditions.
            numdiadesemana = Weekday(lafecha, vbSunday)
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
            ' The next day is formatted as dd/MM/yyyy and converted back on assignment. The round
            ' trip reads the day first, so it expects a culture that parses that order.
            lafecha = CDate(lafecha).AddDays(1).ToString("dd/MM/yyyy")
        Next

        ' An empty string means the loop never ran, and then no weekday filter is added.
        If Not diassemana = "" Then
            ' Mid from position 4 strips the leading " or" (three characters) from the first term.
            ' For Monday and Tuesday, " or DADIASSEMANA = '2' or DADIASSEMANA = '3'" becomes " and
            ' (  DADIASSEMANA = '2' or DADIASSEMANA = '3' )".
            diassemana = " and ( " & Mid(diassemana, 4, 3000) & " )"
        End If

        Dim filtrolibre

        ' Unchecked means only workers with no open contract-diary hours in the range are listed.
        ' SUM over zero matching RESTAURACION rows is null, which is what "is null" tests. Rows
        ' with ESTADO F or C do not count. Checked removes this restriction.
        If CheckBox1Libre.Checked = False Then
            filtrolibre = " and (SELECT SUM(HORAS2) AS HORAS2     
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION       
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' AND      
        EMPRESA = @empresa and CENTRO = @centro and (fechainicio >= @fini  and  fechainicio  <= @ffin)   
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador    and EMPRESA = ct.ctempresa) is null"
        Else
            filtrolibre = ""
        End If


        ' The query is eight UNION ALL branches, one for each combination of the link tables
        ' CLIENTESASOCIADOSTRA, DIASASOCIADOSTRA and HORASASOCIADASTRA. Each branch joins the
        ' tables a worker has rows in and applies their filter: clicon for the client, diassemana for
        ' weekdays, horascond for hours. It uses NOT IN to require no rows in the other tables. A
        ' worker with no rows in a table is unrestricted on that point and falls in exactly one
        ' branch. Adding a link table would double the branches, and every shared filter (vertrab,
        ' filtrolibre, verfd, buscadpto, veirechazos) must appear in all of them. The client NOT IN checks
        ' any client, so a worker linked only to other clients matches no branch. RowNum is ranked
        ' inside each branch, per category by contract start, so numbering restarts in each
        ' branch. The final ORDER BY ctfechaini sorts the whole union.
        Dim comando11 As New SqlCommand("SELECT distinct dense_rank() over(partition by ctcatepuesto order by ctfechaini ) AS RowNum, trfijodiscontinuo,
        TRTRABAJADOR,trnombrecompleto as elnombre,ctcliente,clnombre, ctcatepuesto,canombre, trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = @centro   
        and EMPRESA = @empresa 
        and (fechainicio >= @fini  and  fechainicio  <= @ffin)
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador
        ) as Horas2, trnif, ctfechaini,(select COUNT (ID) from PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        where IDCLIENTE = @cliente AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
        and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO > '1/1/2022' and CENTRO = @centro 
        AND IDTRABAJADOR = CT.cttrabajador and empresa = @empresa) AS VECES, trnombre " & mostrarechazo & "
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		inner join PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA on CDIDTRABAJADOR = CT.cttrabajador and CDIDCLIENTE = @cliente and CDIDSUBCLIENTE = @subcliente
		inner join PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA on DAIDTRABAJADOR = CT.cttrabajador
		inner join PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA on HAIDTRABAJADOR = CT.cttrabajador
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND CT.CTEMPRESA = @empresa  and ct.ctcentro = @centro AND
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador) 
        and CT.ctfechaini >= '31/3/2022' and CT.ctcpd is null  and (trabajador.trnombrecompleto like N'%' + @nombre + '%')
		" & clicon & " " & horascond & "
		" & diassemana & " " & vertrab & " " & filtrolibre & " " & verfd & " " & buscadpto & " " & veirechazos & "
UNION ALL
		SELECT distinct dense_rank() over(partition by ctcatepuesto order by ctfechaini ) AS RowNum,
        trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre,ctcliente,clnombre, ctcatepuesto,canombre, 
        trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = @centro   
        and EMPRESA = @empresa 
       and (fechainicio >= @fini  and  fechainicio  <= @ffin)
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador
        ) as Horas2, trnif, ctfechaini,(select COUNT (ID) from PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        where IDCLIENTE = @cliente AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
        and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO > '1/1/2022' and CENTRO = @centro 
        AND IDTRABAJADOR = CT.cttrabajador and empresa = @empresa) AS VECES, trnombre " & mostrarechazo & "
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null)  and ctCENTRO = @centro AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador) 
        and trempresa = @empresa and ctfechaini >= '31/3/2022' and ctcpd is null  " & vertrab & "  " & filtrolibre & " " & verfd & " " & buscadpto & "
         and (trabajador.trnombrecompleto like N'%' + @nombre + '%') 
		AND cttrabajador NOT IN ( SELECT CDIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA 
		where CDIDTRABAJADOR = CT.cttrabajador )
		AND cttrabajador NOT IN ( SELECT DAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA 
		where DAIDTRABAJADOR = CT.cttrabajador )
		AND cttrabajador NOT IN ( SELECT HAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA 
		where HAIDTRABAJADOR = CT.cttrabajador ) " & veirechazos & "
UNION ALL
		SELECT  distinct dense_rank() over(partition by ctcatepuesto order by ctfechaini ) AS RowNum,
         trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre,ctcliente,clnombre, ctcatepuesto,canombre, 
        trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = @centro   
        and EMPRESA = @empresa 
        and (fechainicio >= @fini  and  fechainicio  <= @ffin) 
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador
        ) as Horas2, trnif, ctfechaini,(select COUNT (ID) from PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        where IDCLIENTE = @cliente AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
        and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO > '1/1/2022' and CENTRO = @centro 
        AND IDTRABAJADOR = CT.cttrabajador and empresa = @empresa) AS VECES, trnombre " & mostrarechazo & "
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		inner join PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA on CDIDTRABAJADOR = CT.cttrabajador and CDIDCLIENTE = @cliente and CDIDSUBCLIENTE = @subcliente
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) and ctCENTRO = @centro AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador) 
        and trempresa = @empresa and ctfechaini >= '31/3/2022' and ctcpd is null and (trabajador.trnombrecompleto like N'%' + @nombre + '%')
		" & clicon & " " & vertrab & "  " & filtrolibre & " " & verfd & " " & buscadpto & "
		AND cttrabajador NOT IN ( SELECT DAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA 
		where DAIDTRABAJADOR = CT.cttrabajador )
		AND cttrabajador NOT IN ( SELECT HAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA 
		where HAIDTRABAJADOR = CT.cttrabajador ) " & veirechazos & "
UNION ALL
		SELECT distinct  dense_rank() over(partition by ctcatepuesto order by ctfechaini ) AS RowNum,
        trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre,ctcliente,clnombre, ctcatepuesto,canombre, 
        trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = @centro   
        and EMPRESA = @empresa 
        and (fechainicio >= @fini  and  fechainicio  <= @ffin)
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador
        ) as Horas2, trnif, ctfechaini,(select COUNT (ID) from PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        where IDCLIENTE = @cliente AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
        and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO > '1/1/2022' and CENTRO = @centro 
        AND IDTRABAJADOR = CT.cttrabajador and empresa = @empresa) AS VECES, trnombre " & mostrarechazo & "
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		inner join PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA on DAIDTRABAJADOR = CT.cttrabajador
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) and ctCENTRO = @centro AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador) 
        and trempresa = @empresa and ctfechaini >= '31/3/2022' and ctcpd is null and 
        (trabajador.trnombrecompleto like N'%' + @nombre + '%') 
		" & diassemana & " " & vertrab & "  " & filtrolibre & " " & verfd & " " & buscadpto & "
		AND cttrabajador NOT IN ( SELECT CDIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA 
		where CDIDTRABAJADOR = CT.cttrabajador )
		AND cttrabajador NOT IN ( SELECT HAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA 
		where HAIDTRABAJADOR = CT.cttrabajador ) " & veirechazos & "
UNION ALL
		SELECT  distinct dense_rank() over(partition by ctcatepuesto order by ctfechaini ) AS RowNum,
        trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre,ctcliente,clnombre, ctcatepuesto,canombre, 
        trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = @centro   
        and EMPRESA = @empresa 
        and (fechainicio >= @fini  and  fechainicio  <= @ffin)
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador
        ) as Horas2, trnif, ctfechaini,(select COUNT (ID) from PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        where IDCLIENTE = @cliente AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
        and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO > '1/1/2022' and CENTRO = @centro 
        AND IDTRABAJADOR = CT.cttrabajador and empresa = @empresa) AS VECES, trnombre " & mostrarechazo & "
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		inner join PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA on HAIDTRABAJADOR = CT.cttrabajador
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) and ctCENTRO = @centro AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador) 
        and trempresa = @empresa and ctfechaini >= '31/3/2022' and ctcpd is null and 
        (trabajador.trnombrecompleto like N'%' + @nombre + '%') 
		" & horascond & " " & vertrab & "  " & filtrolibre & " " & verfd & " " & buscadpto & "
		AND cttrabajador NOT IN ( SELECT CDIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA 
		where CDIDTRABAJADOR = CT.cttrabajador )
		AND cttrabajador NOT IN ( SELECT DAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA 
		where DAIDTRABAJADOR = CT.cttrabajador ) " & veirechazos & "

UNION ALL
		SELECT  distinct dense_rank() over(partition by ctcatepuesto order by ctfechaini ) AS RowNum,
        trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre,ctcliente,clnombre, ctcatepuesto,canombre, 
        trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = @centro   
        and EMPRESA = @empresa 
        and (fechainicio >= @fini  and  fechainicio  <= @ffin)
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador
        ) as Horas2, trnif, ctfechaini,(select COUNT (ID) from PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        where IDCLIENTE = @cliente AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
        and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO > '1/1/2022' and CENTRO = @centro 
        AND IDTRABAJADOR = CT.cttrabajador and empresa = @empresa) AS VECES, trnombre " & mostrarechazo & "
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		inner join PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA on CDIDTRABAJADOR = CT.cttrabajador and CDIDCLIENTE = @cliente and CDIDSUBCLIENTE = @subcliente
		inner join PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA on HAIDTRABAJADOR = CT.cttrabajador
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) and ctCENTRO = @centro AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador) 
        and trempresa = @empresa and ctfechaini >= '31/3/2022' and ctcpd is null 
        and (trabajador.trnombrecompleto like N'%' + @nombre + '%') and cdidcliente = @cliente
		" & clicon & " " & horascond & " " & vertrab & "  " & filtrolibre & " " & verfd & " " & buscadpto & "
		AND cttrabajador NOT IN ( SELECT DAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA 
		where DAIDTRABAJADOR = CT.cttrabajador ) " & veirechazos & "
		
UNION ALL
		SELECT distinct dense_rank() over(partition by ctcatepuesto order by ctfechaini ) AS RowNum,
        trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre,ctcliente,clnombre, ctcatepuesto,canombre, 
        trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = @centro   
        and EMPRESA = @empresa 
        and (fechainicio >= @fini  and  fechainicio  <= @ffin)
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador
        ) as Horas2, trnif, ctfechaini,(select COUNT (ID) from PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        where IDCLIENTE = @cliente AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
        and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO > '1/1/2022' and CENTRO = @centro 
        AND IDTRABAJADOR = CT.cttrabajador and empresa = @empresa) AS VECES, trnombre " & mostrarechazo & "
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		inner join PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA on DAIDTRABAJADOR = CT.cttrabajador
		inner join PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA on HAIDTRABAJADOR = CT.cttrabajador
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) and ctCENTRO = @centro AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador) 
        and trempresa = @empresa and ctfechaini >= '31/3/2022' and ctcpd is null and (trabajador.trnombrecompleto like N'%' + @nombre + '%')
		" & diassemana & " " & horascond & " " & vertrab & "  " & filtrolibre & " " & verfd & " " & buscadpto & " 
		AND cttrabajador NOT IN ( SELECT CDIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA 
		where CDIDTRABAJADOR = CT.cttrabajador ) " & veirechazos & "
		
UNION ALL
		SELECT  distinct dense_rank() over(partition by ctcatepuesto order by ctfechaini ) AS RowNum,
        trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre,ctcliente,clnombre, ctcatepuesto,canombre, 
        trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = @centro   
        and EMPRESA = @empresa 
       and (fechainicio >= @fini  and  fechainicio  <= @ffin)
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador
        ) as Horas2, trnif, ctfechaini,(select COUNT (ID) from PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        where IDCLIENTE = @cliente AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
        and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO > '1/1/2022' and CENTRO = @centro 
        AND IDTRABAJADOR = CT.cttrabajador and empresa = @empresa) AS VECES, trnombre " & mostrarechazo & "
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		inner join PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA on CDIDTRABAJADOR = CT.cttrabajador and CDIDCLIENTE = @cliente and CDIDSUBCLIENTE = @subcliente
		inner join PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA on DAIDTRABAJADOR = CT.cttrabajador
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) and ctCENTRO = @centro AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador) 
        and trempresa = @empresa and ctfechaini >= '31/3/2022' and ctcpd is null 
        and (trabajador.trnombrecompleto like N'%' + @nombre + '%')
		" & clicon & " " & diassemana & " " & vertrab & " " & filtrolibre & " " & verfd & " " & buscadpto & "
		AND cttrabajador NOT IN ( SELECT HAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA 
		where HAIDTRABAJADOR = CT.cttrabajador ) " & veirechazos & " ORDER BY ctfechaini", ConexionSYDANIA)
        ' @trabajador is added even when vertrab is empty, and an unused parameter is accepted. An
        ' empty name gives LIKE '%%', which matches every non-null name.
        comando11.Parameters.AddWithValue("@trabajador", TextBox1ptm.Text)
        ' The name goes in as a parameter and is wrapped in % on the server, so it matches any
        ' part of trnombrecompleto.
        comando11.Parameters.AddWithValue("@nombre", TextBox2ptm.Text)
        comando11.Parameters.AddWithValue("@empresa", EMPRESAPT)
        comando11.Parameters.AddWithValue("@centro", valorCentro)
        ' @fini serves three places: the rejection subquery (inside FIDESDE to FIHASTA), the
        ' Horas2 sum and the filtrolibre sum. @ffin only bounds the two sums.
        comando11.Parameters.AddWithValue("@fini", finiTraMensual)
        comando11.Parameters.AddWithValue("@ffin", ffinTraMensual)
        ' @cliente is used by the client join, the clicon fragment and the VECES count.
        ' @subcliente is used only by the client join, so a worker linked to this client under
        ' another subclient is excluded from the branches that join it.
        comando11.Parameters.AddWithValue("@cliente", CliTraMensual)
        comando11.Parameters.AddWithValue("@subcliente", SubTraMensual)
        Dim tablavacio2 As New DataTable
        Dim dataAdapter As New SqlDataAdapter(comando11)
        ' CommandTimeout is in seconds, so this query may run for a long time before SqlCommand
        ' gives up.
        comando11.CommandTimeout = 10000
        ' When ConexionSYDANIA is closed, SqlDataAdapter.Fill opens it and closes it again
        ' afterwards. The Close calls at the end then act on a closed connection.
        dataAdapter.Fill(tablavacio2)
        ' The row count is converted implicitly to text. With UNION ALL, a worker matched by more
        ' than one branch would be counted once per branch.
        Label7cant.Text = tablavacio2.Rows.Count

        ' The third step opens only when an unfiltered search, with no worker code and no name
        ' typed, finds nobody. A typed filter that returns nothing keeps the step locked.
        If tablavacio2.Rows.Count = 0 And TextBox1ptm.Text = "" And TextBox2ptm.Text = "" Then
            MsgBox("Se va a activar el 3º paso")
            ' Button3 and the two check boxes are enabled here but not disabled when rows are
            ' found. Once enabled, they stay so for later searches.
            Button3.Enabled = True
            CheckBoxcatVPETT.Enabled = True
            CheckBox2P4.Enabled = True
        End If

        ' The grid's columns take the table's column order, which is the select list order. The
        ' index-based setup below relies on that.
        DataGridViewRPNPTM.DataSource = tablavacio2
        ' Column indexes follow the select list order. Column 8 is trtelefmovil, 10 trnif and 13
        ' trnombre, all hidden; 11 is ctfechaini and 12 is VECES. Reordering the select list or
        ' dropping mostrarechazo shifts all of these.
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
        ' Column 8 carries the mobile phone, kept in the row data but hidden from view.
        DataGridViewRPNPTM.Columns(8).Visible = False

        DataGridViewRPNPTM.Columns(9).HeaderText = "Horas"
        DataGridViewRPNPTM.Columns(9).Width = 50
        ' Column 10 is the NIF, hidden but still in the bound row data.
        DataGridViewRPNPTM.Columns(10).Visible = False
        DataGridViewRPNPTM.Columns(11).HeaderText = "Antiguedad"
        DataGridViewRPNPTM.Columns(11).Width = 80

        DataGridViewRPNPTM.Columns(12).HeaderText = "Turnos"
        DataGridViewRPNPTM.Columns(12).Width = 40

        ' Column 13 is trnombre, hidden while column 3 shows the full name.
        DataGridViewRPNPTM.Columns(13).Visible = False
        DataGridViewRPNPTM.Columns(14).HeaderText = "Rechz"
        DataGridViewRPNPTM.Columns(14).Width = 40

        ' Assumes exactly 15 columns, which holds because mostrarechazo always adds the last one.
        For emp = 0 To 14
            DataGridViewRPNPTM.Columns(emp).HeaderCell.Style.BackColor = Color.Orange
        Next
        ' Column 12 is VECES, the count of open contract-diary rows for this client and centre
        ' after a fixed start date. It is centred because it shows a small count.
        DataGridViewRPNPTM.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        For Each row2 As DataGridViewRow In DataGridViewRPNPTM.Rows
            ' VECES is the select list's alias for column 12, so the cell is found by name. Trim
            ' turns the integer count into text for the comparison. The new-row placeholder has
            ' Nothing, which becomes an empty string and is left alone.
            If Trim(row2.Cells("VECES").Value) = "0" Then
                ' A zero count is painted in white so only workers with earlier shifts show a
                ' visible number.
                row2.Cells("VECES").Style.ForeColor = Color.White
            End If
        Next

        ' Both form-level connections are closed here. SqlConnection.Close on a connection that is
        ' already closed does nothing.
        ConexionPrivavia.Close()

        ConexionSYDANIA.Close()

        ' The wait cursor set at the start is restored only when every step above completes.
        Me.Cursor = Cursors.Default
    End Sub

End Class
