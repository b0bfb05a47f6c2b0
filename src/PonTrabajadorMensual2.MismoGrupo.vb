' Handles the search button of the monthly worker form. It turns each filter on the form into a
' SQL fragment and runs one large UNION ALL query that lists candidate workers for the client and
' date range in CliTraMensual, finiTraMensual and ffinTraMensual. Those values, together with
' HoraNuevPet and ModoSG2, are set outside this method and must hold valid data before the click.
' The handler overwrites valorCentro, vermens and verfd, which are declared outside the method,
' and then replaces the grid's data source with the result. It relabels the grid's columns by
' position, shows the row count, and enables a further step when an unrestricted search finds
' nothing.
Imports System.Data.SqlClient

Partial Public Class PonTrabajadorMensual2
    Inherits Form

    ''' <summary>
    ''' The whole query runs synchronously on the UI thread, so the form stays unresponsive until
    ''' Fill returns or the long timeout set below expires.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click


        Me.Cursor = Cursors.WaitCursor

        ' Maps the centre name to the code used in every ct.ctcentro and CENTRO comparison of the
        ' query. A name that matches no case leaves valorCentro with whatever value it already
        ' held.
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

        Dim buscadpto As String
        ' The department filter applies only while CheckBoxcatVPETT is unchecked. 'Otros' takes
        ' every department code above '3', and any other combo text adds no condition at all.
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

        ' Empties the table currently bound to the grid so the previous results are gone before
        ' the new table is bound. On the first search the grid has no data source yet, which is
        ' why the check below skips the clear.
        dtLimpia = DataGridViewRPNPTM.DataSource
        If dtLimpia IsNot Nothing Then
            dtLimpia.Rows.Clear()
        End If


        ' These are declared without a type, so they hold Object. They are only used as string
        ' fragments concatenated into the SQL text.
        Dim vertrab, veirechazos, clicon2, mostrarechazo

        ' An empty worker code adds no condition. Otherwise the code must match exactly, through
        ' the @trabajador parameter that is bound after the query text is built.
        If TextBox1ptm.Text = "" Then
            vertrab = ""
        Else
            vertrab = " and (trabajador.trtrabajador = @trabajador)"
        End If



        ' The two contract-type boxes filter on trfijodiscontinuo. Box 2 keeps rows with 'N' or
        ' null, and box 3 keeps rows with 'S'.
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

        ' With both boxes checked the query would require 'N'/null and 'S' at once and return
        ' nothing, so both fragments are cleared. Checking both boxes and checking neither
        ' therefore give the same unfiltered list.
        If CheckBox2ptm.Checked = True And CheckBox3ptm.Checked = True Then
            vermens = ""
            verfd = ""
        End If

        ' With CheckBox2vr checked, only certain workers are kept: those with an open record
        ' (state neither 'F' nor 'C', or null) in RESTAURACION joined to DOCUMENTOS, with a
        ' contract type other than the two excluded ones, and with a DSFECHAINI–DSFECHAFIN span
        ' that covers the start date. With the box unchecked, exactly those workers are excluded
        ' instead.
        If CheckBox2vr.Checked = True Then
            veirechazos = "AND CT.cttrabajador IN ( SELECT dsIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
left join  PRIVAVIA" & ModoSG2 & ".DBO.DOCUMENTOS on dsidtrabajador = idtrabajador and DSEMPRESA = EMPRESA 
where(TIPOCONTRATO <> 'DIARIO DE CONTRATO' AND TIPOCONTRATO <> 'PRESENCIA SIN')
AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
AND '" & finiTraMensual & "' BETWEEN DSFECHAINI AND DSFECHAFIN)"
            ' Every row is marked 'R' in this mode. The column ends up last in the grid, after
            ' trnombre, and the formatting below leaves it with its default header and width.
            mostrarechazo = ", 'R' as rechazo"

        Else
            veirechazos = "AND CT.cttrabajador not IN ( SELECT dsIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
left join  PRIVAVIA" & ModoSG2 & ".DBO.DOCUMENTOS on dsidtrabajador = idtrabajador and DSEMPRESA = EMPRESA 
where(TIPOCONTRATO <> 'DIARIO DE CONTRATO' AND TIPOCONTRATO <> 'PRESENCIA SIN')
AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
AND '" & finiTraMensual & "' BETWEEN DSFECHAINI AND DSFECHAFIN)"
            ' The blank marker keeps the column list identical in both modes, so the index-based
            ' grid formatting below lines up either way.
            mostrarechazo = ", '' as rechazo"
        End If


        Dim lafecha, horascond
        Dim ccc As Long
        Dim diferenciaDias As Long
        Dim diaFechini As String
        Dim numdiadesemana As Integer
        Dim diassemana As String
        Dim esteotrodia As String

        Dim clicon

        ' Inclusive day count. A start and end two days apart give DateDiff 2 plus 1, so 3
        ' iterations, and the loop visits every date of the range once.
        diferenciaDias = DateDiff(DateInterval.Day, finiTraMensual, ffinTraMensual) + 1
        ' lafecha is untyped and advances as a dd/MM/yyyy string. Each pass converts it back with
        ' CDate, which parses according to the current culture.
        lafecha = finiTraMensual
        diaFechini = ""
        numdiadesemana = 0
        diassemana = ""
        esteotrodia = ""
        ' This client condition is only appended in the union branches that join the client
        ' association table. A worker with no client associations is therefore never tested
        ' against CliTraMensual here.
        clicon = " and cdidcliente = '" & CliTraMensual & "'"
        clicon2 = " and cdidcliente = '" & CliTraMensual & "'"

        ' HoraNuevPet picks a single hour, and 0 is treated like 24. For 9 the fragment is AND
        ' (HAHORA1 <= '9' AND HAHORA2 >= '9'), so one of the worker's associated hour bands must
        ' contain that hour. Outside 0–24 no case matches; horascond stays Nothing, concatenates
        ' as an empty string and adds no hour test. The fragment is used only in branches that
        ' join the hours association table.
        Select Case HoraNuevPet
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



        ' Collects the weekday number of every date in the range. Weekday with its default first
        ' day counts Sunday as 1 and Saturday as 7. A range longer than a week repeats terms,
        ' which only duplicates OR conditions without changing which rows match.
        For ccc = 1 To diferenciaDias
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

            ' Re-formats the following date as a dd/MM/yyyy string, so the next Weekday call reads
            ' the correct day.
            lafecha = CDate(lafecha).AddDays(1).ToString("dd/MM/yyyy")

        Next


        ' Mid from position 4 drops the leading ' or' of the first term. For example, ' or
        ' DADIASSEMANA = '2' or DADIASSEMANA = '3'' becomes ' and (  DADIASSEMANA = '2' or
        ' DADIASSEMANA = '3' )', so a worker needs at least one associated weekday inside the
        ' range. This requires at least one loop pass, meaning an end date not before the start.
        ' The fragment is only used in branches that join the days association table.
        esteotrodia = " and ( " & Mid(diassemana, 4, 3000) & " )"


        Dim filtrolibre

        ' Unless CheckBox1Libre is checked, a worker is kept only when the sum of HORAS2 is null.
        ' The sum covers their open daily contracts in this centre with fechainicio inside the
        ' range, and it is null only when no such row exists or all its HORAS2 are null. A worker
        ' whose rows sum to 0 is still excluded.
        If CheckBox1Libre.Checked = False Then
            filtrolibre = " and (SELECT SUM(HORAS2) AS HORAS2        
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION       
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' AND      
        EMPRESA = '1' and CENTRO = '" & valorCentro & "'and (fechainicio >= '" & finiTraMensual & "'  and  fechainicio  <= '" & ffinTraMensual & "')   
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador    and EMPRESA = ct.ctempresa) is null"
        Else
            filtrolibre = ""
        End If


        ' Eight SELECT branches share one column list. Each branch covers one combination of
        ' whether the worker has rows in CLIENTESASOCIADOSTRA, DIASASOCIADOSTRA and
        ' HORASASOCIADASTRA: an inner join requires the table, and a NOT IN subquery forbids it. A
        ' branch applies clicon, esteotrodia or horascond only for the tables it joins, so each
        ' worker is tested only against the associations they actually have, and no worker can
        ' fall in two branches. RowNum is ranked separately within each branch, and the closing
        ' ORDER BY sorts the whole union by ctfechaini.
        Dim cmd As New SqlCommand("SELECT distinct DENSE_RANK() OVER(ORDER BY ctfechaini,TRTRABAJADOR,cthorhas1) AS RowNum, trfijodiscontinuo,
        TRTRABAJADOR,trnombrecompleto as elnombre,ctcliente,clnombre, ctcatepuesto,canombre, trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = '" & valorCentro & "'   
        and EMPRESA = '1' 
        and (fechainicio >= '" & finiTraMensual & "'  and  fechainicio  <= '" & ffinTraMensual & "')
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador
        ) as Horas2, trnif, ctfechaini,(select COUNT (ID) from PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        where IDCLIENTE = '" & CliTraMensual & "' AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
        and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO > '1/1/2022'
        AND IDTRABAJADOR = CT.cttrabajador and empresa = 1) AS VECES, trnombre " & mostrarechazo & "
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		inner join PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA on CDIDTRABAJADOR = CT.cttrabajador 
		inner join PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA on DAIDTRABAJADOR = CT.cttrabajador
		inner join PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA on HAIDTRABAJADOR = CT.cttrabajador
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND CT.CTEMPRESA = '1'  and ct.ctcentro = '" & valorCentro & "'AND
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador) 
        and CT.ctfechaini >= '31/3/2022' and CT.ctcpd is null  and (trabajador.trnombrecompleto like N'%' + @nombre + '%')
		" & clicon & " " & horascond & "
		" & esteotrodia & " " & vertrab & " " & filtrolibre & " " & verfd & " " & vermens & " " & buscadpto & " " & veirechazos & "
UNION ALL
		SELECT distinct DENSE_RANK() OVER(ORDER BY ctfechaini,TRTRABAJADOR,cthorhas1) AS RowNum,
        trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre,ctcliente,clnombre, ctcatepuesto,canombre, 
        trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = '" & valorCentro & "'   
        and EMPRESA = '1' 
       and (fechainicio >= '" & finiTraMensual & "'  and  fechainicio  <= '" & ffinTraMensual & "')
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador
        ) as Horas2, trnif, ctfechaini,(select COUNT (ID) from PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        where IDCLIENTE = '" & CliTraMensual & "' AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
        and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO > '1/1/2022'
        AND IDTRABAJADOR = CT.cttrabajador and empresa = 1) AS VECES, trnombre " & mostrarechazo & "
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador)  and ct.ctcentro = '" & valorCentro & "' 
        and trempresa = '1' and ctfechaini >= '31/3/2022' and ctcpd is null  " & vertrab & "  " & filtrolibre & " " & verfd & " " & vermens & " " & buscadpto & "
         and (trabajador.trnombrecompleto like N'%' + @nombre + '%') 
		AND cttrabajador NOT IN ( SELECT CDIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA 
		where CDIDTRABAJADOR = CT.cttrabajador )
		AND cttrabajador NOT IN ( SELECT DAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA 
		where DAIDTRABAJADOR = CT.cttrabajador )
		AND cttrabajador NOT IN ( SELECT HAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA 
		where HAIDTRABAJADOR = CT.cttrabajador ) " & veirechazos & "
UNION ALL
		SELECT  distinct DENSE_RANK() OVER(ORDER BY ctfechaini,TRTRABAJADOR,cthorhas1) AS RowNum,
         trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre,ctcliente,clnombre, ctcatepuesto,canombre, 
        trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = '" & valorCentro & "'   
        and EMPRESA = '1' 
        and (fechainicio >= '" & finiTraMensual & "'  and  fechainicio  <= '" & ffinTraMensual & "') 
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador
        ) as Horas2, trnif, ctfechaini,(select COUNT (ID) from PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        where IDCLIENTE = '" & CliTraMensual & "' AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
        and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO > '1/1/2022'
        AND IDTRABAJADOR = CT.cttrabajador and empresa = 1) AS VECES, trnombre " & mostrarechazo & "
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		inner join PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA on CDIDTRABAJADOR = CT.cttrabajador
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador)  and ct.ctcentro = '" & valorCentro & "' 
        and trempresa = '1' and ctfechaini >= '31/3/2022' and ctcpd is null and (trabajador.trnombrecompleto like N'%' + @nombre + '%')
		" & clicon & " " & vertrab & "  " & filtrolibre & " " & verfd & " " & vermens & " " & buscadpto & "
		AND cttrabajador NOT IN ( SELECT DAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA 
		where DAIDTRABAJADOR = CT.cttrabajador )
		AND cttrabajador NOT IN ( SELECT HAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA 
		where HAIDTRABAJADOR = CT.cttrabajador ) " & veirechazos & "
UNION ALL
		SELECT distinct  DENSE_RANK() OVER(ORDER BY ctfechaini,TRTRABAJADOR,cthorhas1) AS RowNum,
        trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre,ctcliente,clnombre, ctcatepuesto,canombre, 
        trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = '" & valorCentro & "'   
        and EMPRESA = '1' 
        and (fechainicio >= '" & finiTraMensual & "'  and  fechainicio  <= '" & ffinTraMensual & "')
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador
        ) as Horas2, trnif, ctfechaini,(select COUNT (ID) from PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        where IDCLIENTE = '" & CliTraMensual & "' AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
        and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO > '1/1/2022'
        AND IDTRABAJADOR = CT.cttrabajador and empresa = 1) AS VECES, trnombre " & mostrarechazo & "
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		inner join PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA on DAIDTRABAJADOR = CT.cttrabajador
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador)  and ct.ctcentro = '" & valorCentro & "' 
        and trempresa = '1' and ctfechaini >= '31/3/2022' and ctcpd is null and 
        (trabajador.trnombrecompleto like N'%' + @nombre + '%') 
		" & esteotrodia & " " & vertrab & "  " & filtrolibre & " " & verfd & " " & vermens & " " & buscadpto & "
		AND cttrabajador NOT IN ( SELECT CDIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA 
		where CDIDTRABAJADOR = CT.cttrabajador )
		AND cttrabajador NOT IN ( SELECT HAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA 
		where HAIDTRABAJADOR = CT.cttrabajador ) " & veirechazos & "
UNION ALL
		SELECT  distinct DENSE_RANK() OVER(ORDER BY ctfechaini,TRTRABAJADOR,cthorhas1) AS RowNum,
        trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre,ctcliente,clnombre, ctcatepuesto,canombre, 
        trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = '" & valorCentro & "'   
        and EMPRESA = '1' 
        and (fechainicio >= '" & finiTraMensual & "'  and  fechainicio  <= '" & ffinTraMensual & "')
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador
        ) as Horas2, trnif, ctfechaini,(select COUNT (ID) from PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        where IDCLIENTE = '" & CliTraMensual & "' AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
        and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO > '1/1/2022'
        AND IDTRABAJADOR = CT.cttrabajador and empresa = 1) AS VECES, trnombre " & mostrarechazo & "
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		inner join PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA on HAIDTRABAJADOR = CT.cttrabajador
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador)  and ct.ctcentro = '" & valorCentro & "' 
        and trempresa = '1' and ctfechaini >= '31/3/2022' and ctcpd is null and 
        (trabajador.trnombrecompleto like N'%' + @nombre + '%') 
		" & horascond & " " & vertrab & "  " & filtrolibre & " " & verfd & " " & vermens & " " & buscadpto & "
		AND cttrabajador NOT IN ( SELECT CDIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA 
		where CDIDTRABAJADOR = CT.cttrabajador )
		AND cttrabajador NOT IN ( SELECT DAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA 
		where DAIDTRABAJADOR = CT.cttrabajador ) " & veirechazos & "

UNION ALL
		SELECT  distinct DENSE_RANK() OVER(ORDER BY ctfechaini,TRTRABAJADOR,cthorhas1) AS RowNum,
        trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre,ctcliente,clnombre, ctcatepuesto,canombre, 
        trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = '" & valorCentro & "'   
        and EMPRESA = '1' 
        and (fechainicio >= '" & finiTraMensual & "'  and  fechainicio  <= '" & ffinTraMensual & "')
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador
        ) as Horas2, trnif, ctfechaini,(select COUNT (ID) from PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        where IDCLIENTE = '" & CliTraMensual & "' AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
        and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO > '1/1/2022'
        AND IDTRABAJADOR = CT.cttrabajador and empresa = 1) AS VECES, trnombre " & mostrarechazo & "
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		inner join PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA on CDIDTRABAJADOR = CT.cttrabajador
		inner join PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA on HAIDTRABAJADOR = CT.cttrabajador
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador)  and ct.ctcentro = '" & valorCentro & "' 
        and trempresa = '1' and ctfechaini >= '31/3/2022' and ctcpd is null 
        and (trabajador.trnombrecompleto like N'%' + @nombre + '%') and cdidcliente = '" & CliTraMensual & "'
		" & clicon & " " & horascond & " " & vertrab & "  " & filtrolibre & " " & verfd & " " & vermens & " " & buscadpto & "
		AND cttrabajador NOT IN ( SELECT DAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA 
		where DAIDTRABAJADOR = CT.cttrabajador ) " & veirechazos & "
		
UNION ALL
		SELECT distinct DENSE_RANK() OVER(ORDER BY ctfechaini,TRTRABAJADOR,cthorhas1) AS RowNum,
        trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre,ctcliente,clnombre, ctcatepuesto,canombre, 
        trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = '" & valorCentro & "'   
        and EMPRESA = '1' 
        and (fechainicio >= '" & finiTraMensual & "'  and  fechainicio  <= '" & ffinTraMensual & "')
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador
        ) as Horas2, trnif, ctfechaini,(select COUNT (ID) from PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        where IDCLIENTE = '" & CliTraMensual & "' AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
        and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO > '1/1/2022'
        AND IDTRABAJADOR = CT.cttrabajador and empresa = 1) AS VECES, trnombre " & mostrarechazo & "
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		inner join PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA on DAIDTRABAJADOR = CT.cttrabajador
		inner join PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA on HAIDTRABAJADOR = CT.cttrabajador
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador)  and ct.ctcentro = '" & valorCentro & "' 
        and trempresa = '1' and ctfechaini >= '31/3/2022' and ctcpd is null and (trabajador.trnombrecompleto like N'%' + @nombre + '%')
		" & esteotrodia & " " & horascond & " " & vertrab & "  " & filtrolibre & " " & verfd & " " & vermens & " " & buscadpto & " 
		AND cttrabajador NOT IN ( SELECT CDIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA 
		where CDIDTRABAJADOR = CT.cttrabajador ) " & veirechazos & "
		
UNION ALL
		SELECT  distinct DENSE_RANK() OVER(ORDER BY ctfechaini,TRTRABAJADOR,cthorhas1) AS RowNum,
        trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre,ctcliente,clnombre, ctcatepuesto,canombre, 
        trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = '" & valorCentro & "'   
        and EMPRESA = '1' 
       and (fechainicio >= '" & finiTraMensual & "'  and  fechainicio  <= '" & ffinTraMensual & "')
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador
        ) as Horas2, trnif, ctfechaini,(select COUNT (ID) from PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        where IDCLIENTE = '" & CliTraMensual & "' AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
        and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO > '1/1/2022'
        AND IDTRABAJADOR = CT.cttrabajador and empresa = 1) AS VECES, trnombre " & mostrarechazo & "
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		inner join PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA on CDIDTRABAJADOR = CT.cttrabajador
		inner join PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA on DAIDTRABAJADOR = CT.cttrabajador
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador)  and ct.ctcentro = '" & valorCentro & "' 
        and trempresa = '1' and ctfechaini >= '31/3/2022' and ctcpd is null 
        and (trabajador.trnombrecompleto like N'%' + @nombre + '%')
		" & clicon & " " & esteotrodia & " " & vertrab & " " & filtrolibre & " " & verfd & " " & vermens & " " & buscadpto & "
		AND cttrabajador NOT IN ( SELECT HAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA 
		where HAIDTRABAJADOR = CT.cttrabajador ) " & veirechazos & " ORDER BY ctfechaini", ConexionSYDANIA)

        ' @trabajador is bound even when vertrab is empty. SQL Server ignores a parameter the text
        ' does not reference.
        cmd.Parameters.AddWithValue("@trabajador", TextBox1ptm.Text)
        ' @nombre is used as LIKE '%' + @nombre + '%', so an empty box matches every non-null full
        ' name. Any % or _ typed in the box still acts as a LIKE wildcard.
        cmd.Parameters.AddWithValue("@nombre", TextBox2ptm.Text)

        Dim dt As New DataTable
        Dim da As New SqlDataAdapter(cmd)

        ' CommandTimeout is in seconds, so 10000 lets the query run close to three hours before
        ' Fill gives up.
        cmd.CommandTimeout = 10000
        ' Fill opens the connection if it is closed and returns it to that state afterwards. A
        ' timeout or SQL error propagates out of the handler.
        da.Fill(dt)


        ' The count is taken over the full union, so a worker appears once for each distinct
        ' combination of contract columns, not once in total.
        Label7cant.Text = dt.Rows.Count
        ' The next step is offered only when the search with no worker code and no name text still
        ' returns nothing. VB's And evaluates all three conditions here, and none of them has side
        ' effects.
        If dt.Rows.Count = 0 And TextBox1ptm.Text = "" And TextBox2ptm.Text = "" Then
            MsgBox("Se va a activar el 3º paso")
            Button3.Enabled = True
            CheckBoxcatVPETT.Enabled = True
            CheckBox2P4.Enabled = True
        End If


        ' The formatting below addresses columns by index, so it depends on the SELECT order: 0
        ' RowNum, 1 trfijodiscontinuo, 2 worker code, 3 full name, 4 client code, 5 client name, 6
        ' category code, 7 category name, 8 mobile phone, 9 Horas2, 10 trnif, 11 ctfechaini, 12
        ' VECES, 13 trnombre and 14 rechazo. Adding or reordering a SELECT column in every branch
        ' shifts all of these.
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
        ' Column 8 is the mobile phone. It is hidden from view but remains in the bound row data.
        DataGridViewRPNPTM.Columns(8).Visible = False
        ' Horas shows the worker's summed HORAS2 for open daily contracts in the centre and date
        ' range. While the free filter is active this column is empty on every returned row,
        ' because that filter keeps only workers whose sum is null.
        DataGridViewRPNPTM.Columns(9).HeaderText = "Horas"
        DataGridViewRPNPTM.Columns(9).Width = 50
        ' Column 10 is trnif, hidden like the phone.
        DataGridViewRPNPTM.Columns(10).Visible = False
        ' Antiguedad shows ctfechaini, the same contract start date the union is ordered by.
        DataGridViewRPNPTM.Columns(11).HeaderText = "Antiguedad"
        DataGridViewRPNPTM.Columns(11).Width = 80
        ' Turnos is VECES: the number of the worker's open daily contracts for CliTraMensual after
        ' a fixed cutoff. Unlike Horas2, this count has no centre condition, so it counts across
        ' all centres.
        DataGridViewRPNPTM.Columns(12).HeaderText = "Turnos"
        DataGridViewRPNPTM.Columns(12).Width = 40
        ' Column 13 is trnombre, hidden. The rechazo column at index 14 is not touched by this
        ' block.
        DataGridViewRPNPTM.Columns(13).Visible = False

        ' Headers 0 to 12 turn orange, including the hidden ones. Column 13 and the rechazo column
        ' keep the default header style.
        Dim v As Integer
        For v = 0 To 12
            DataGridViewRPNPTM.Columns(v).HeaderCell.Style.BackColor = Color.Orange
        Next
        DataGridViewRPNPTM.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter


        ' VECES is looked up by column name, so this loop does not depend on the column order.
        ' COUNT never returns null, so Trim always receives a number.
        For Each Fila As DataGridViewRow In DataGridViewRPNPTM.Rows
            ' A count of 0 is painted white, so that zero is not drawn in the default text colour
            ' and only workers with earlier turns show a visible number.
            If Trim(Fila.Cells("VECES").Value) = "0" Then
                Fila.Cells("VECES").Style.ForeColor = Color.White
            End If
        Next

        ' Closing an already closed SqlConnection does nothing. This makes sure neither shared
        ' connection stays open after a search, whatever state Fill left them in.
        ConexionPrivavia.Close()
        ConexionSYDANIA.Close()

        ' Restores the cursor set at the start, once the grid has been filled and formatted.
        Me.Cursor = Cursors.Default
    End Sub

End Class
