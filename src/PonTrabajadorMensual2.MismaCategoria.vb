' Finds candidate workers for a date range, centre, client and category, and shows them in a grid.
' It reads the form's check boxes, text boxes and several fields that this method reads but never
' assigns, and turns each choice into an SQL fragment. The fragments are built first because each
' one is spliced into several of the eight SELECTs that UNION ALL joins into one query. The query
' runs once through a data adapter, and its table replaces the grid's data source. The grid's
' columns are then labelled and styled by fixed position. An empty result with no name or worker
' typed enables the controls of a second step.
Imports System.Math
Imports System.Data.SqlClient
Imports System.Net.Mail
Partial Public Class PonTrabajadorMensual2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs finiTraMensual, ffinTraMensual, CliTraMensual, CAT, HoraNuevPet and ModoSG2 to be set
    ''' before the click, because the query text and its parameters are built from them. ModoSG2
    ''' goes into the text of every cross-database table name, so it decides which database each
    ''' subquery and join reads.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The wait cursor stays on while the query builds and runs. It is reset only at the very
        ' end of the method.
        Cursor = Cursors.WaitCursor

        ' Only these four names map to a centre code. Any other text leaves valorCentro with
        ' whatever value it already held, and that value is sent as @centro.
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
        ' This starts as the category filter bound to @cat, and the monthly-only fragment is
        ' appended to it below. Every one of the eight branches includes it, so both filters reach
        ' every branch through this one variable.
        Dim SentBusCategoMensual = " and idcategoria = @cat"

        'Limpiar la tabla
        dtLimpia = DataGridViewRPNPTM.DataSource
        ' On the first search the grid may have no data source yet, so the clear is skipped. Later
        ' searches empty the previous table before the new one replaces it.
        If Not dtLimpia Is Nothing Then
            dtLimpia.Rows.Clear()
        End If
        Dim SentBusCandidatos1
        Dim veirechazos
        Dim mostrarechazo

        ' When CheckBox2IA is ticked, no exclusion is applied. Otherwise a worker is dropped if
        ' RESTAURACION holds a row for them in company 1 that is not a daily or presence-only
        ' contract type, is not in state F or C (or has no state), and covers @fini between its
        ' start and end dates.
        If CheckBox2IA.Checked = True Then
            SentBusCandidatos1 = ""
        Else
            SentBusCandidatos1 = " AND CT.cttrabajador NOT IN ( SELECT IDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION   
        where IDTRABAJADOR = CT.cttrabajador  AND EMPRESA = 1 AND (TIPOCONTRATO <> 'DIARIO DE CONTRATO' AND TIPOCONTRATO <> 'PRESENCIA SIN')
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) 
        AND @fini BETWEEN FECHAINICIO AND FECHAFIN)"
        End If

        ' Ticked, this keeps only workers that have a DOCUMENTOS row covering @fini, and it adds a
        ' constant 'R' column named rechazo. Unticked, it drops those workers, and rechazo is an
        ' empty string. The column sits after trnombre, so it is the fifteenth column, index 14,
        ' and the grid setup below leaves it visible with its own name as the header.
        If CheckBox2vr.Checked = True Then
            veirechazos = "AND CT.cttrabajador IN ( SELECT dsIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
left join  PRIVAVIA" & ModoSG2 & ".DBO.DOCUMENTOS on dsidtrabajador = idtrabajador and DSEMPRESA = EMPRESA 
where(TIPOCONTRATO <> 'DIARIO DE CONTRATO' AND TIPOCONTRATO <> 'PRESENCIA SIN')
AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
AND @fini BETWEEN DSFECHAINI AND DSFECHAFIN)"
            mostrarechazo = ", 'R' as rechazo"
        Else
            veirechazos = "AND CT.cttrabajador not IN ( SELECT dsIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
left join  PRIVAVIA" & ModoSG2 & ".DBO.DOCUMENTOS on dsidtrabajador = idtrabajador and DSEMPRESA = EMPRESA 
where(TIPOCONTRATO <> 'DIARIO DE CONTRATO' AND TIPOCONTRATO <> 'PRESENCIA SIN')
AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
AND @fini BETWEEN DSFECHAINI AND DSFECHAFIN)"
            mostrarechazo = ", '' as rechazo"
        End If

        Dim vertrab
        ' The worker-number filter exists only when TextBox1ptm has text. The @trabajador
        ' parameter is still added later either way.
        If TextBox1ptm.Text <> "" Then vertrab = " and (trabajador.trtrabajador = @trabajador)" Else vertrab = ""

        ' CheckBox2ptm keeps workers whose trfijodiscontinuo is 'N' or null, and CheckBox3ptm
        ' keeps those with 'S'. With both ticked, or neither, both strings are empty and no filter
        ' on that field applies. For example, ticking only CheckBox3ptm gives vermens "" and verfd
        ' " and trfijodiscontinuo = 'S'".
        If CheckBox2ptm.Checked = True Then vermens = " and (trfijodiscontinuo = 'N' or trfijodiscontinuo is null)" Else vermens = ""
        If CheckBox3ptm.Checked = True Then verfd = " and trfijodiscontinuo = 'S'" Else verfd = ""
        If CheckBox2ptm.Checked = True And CheckBox3ptm.Checked = True Then
            vermens = ""
            verfd = ""
        End If
        ' vermens travels inside SentBusCategoMensual from here on. verfd is inserted into each
        ' branch separately.
        SentBusCategoMensual = SentBusCategoMensual & vermens
        'diferencia de días entre una fecha y otra
        Dim numdiadesemana
        Dim diassemana = ""
        Dim rellenoHorasem = ""
        ' This is an inclusive day count. The same start and end date gives 1, and a range from
        ' the 1st to the 7th of a month gives 7. The loop below runs once per day.
        Dim diferenciaDias As Long = DateDiff(DateInterval.Day, finiTraMensual, ffinTraMensual) + 1
        ' lafecha starts as the range start. Inside the loop it becomes a string, one day later on
        ' each pass.
        Dim lafecha = finiTraMensual
        Dim i = 0
        Dim SentBusRBDA = ""
        Dim horascond = ""

        Dim clicon = " and cdidcliente = @cli"
        Dim clicon2 = " and cdidcliente = @cli"

        ' HoraNuevPet 0 is treated as hour 24, so midnight matches ranges that end at 24. Any
        ' value outside 0 to 24 leaves horascond empty, and the branches that join the hours
        ' table then apply no hour filter. SentBusRBDA is still empty at this point, so the prefix
        ' adds nothing.
        Select Case HoraNuevPet
            Case 0
                horascond = SentBusRBDA & " AND (HAHORA1 <= '24' AND HAHORA2 >= '24')"
            Case 1
                horascond = SentBusRBDA & " AND (HAHORA1 <= '1' AND HAHORA2 >= '1')"
            Case 2
                horascond = SentBusRBDA & " AND (HAHORA1 <= '2' AND HAHORA2 >= '2')"
            Case 3
                horascond = SentBusRBDA & " AND (HAHORA1 <= '3' AND HAHORA2 >= '3')"
            Case 4
                horascond = SentBusRBDA & " AND (HAHORA1 <= '4' AND HAHORA2 >= '4')"
            Case 5
                horascond = SentBusRBDA & " AND (HAHORA1 <= '5' AND HAHORA2 >= '5')"
            Case 6
                horascond = SentBusRBDA & " AND (HAHORA1 <= '6' AND HAHORA2 >= '6')"
            Case 7
                horascond = SentBusRBDA & " AND (HAHORA1 <= '7' AND HAHORA2 >= '7')"
            Case 8
                horascond = SentBusRBDA & " AND (HAHORA1 <= '8' AND HAHORA2 >= '8')"
            Case 9
                horascond = SentBusRBDA & " AND (HAHORA1 <= '9' AND HAHORA2 >= '9')"
            Case 10
                horascond = SentBusRBDA & " AND (HAHORA1 <= '10' AND HAHORA2 >= '10')"
            Case 11
                horascond = SentBusRBDA & " AND (HAHORA1 <= '11' AND HAHORA2 >= '11')"
            Case 12
                horascond = SentBusRBDA & " AND (HAHORA1 <= '12' AND HAHORA2 >= '12')"
            Case 13
                horascond = SentBusRBDA & " AND (HAHORA1 <= '13' AND HAHORA2 >= '13')"
            Case 14
                horascond = SentBusRBDA & " AND (HAHORA1 <= '14' AND HAHORA2 >= '14')"
            Case 15
                horascond = SentBusRBDA & " AND (HAHORA1 <= '15' AND HAHORA2 >= '15')"
            Case 16
                horascond = SentBusRBDA & " AND (HAHORA1 <= '16' AND HAHORA2 >= '16')"
            Case 17
                horascond = SentBusRBDA & " AND (HAHORA1 <= '17' AND HAHORA2 >= '17')"
            Case 18
                horascond = SentBusRBDA & " AND (HAHORA1 <= '18' AND HAHORA2 >= '18')"
            Case 19
                horascond = SentBusRBDA & " AND (HAHORA1 <= '19' AND HAHORA2 >= '19')"
            Case 20
                horascond = SentBusRBDA & " AND (HAHORA1 <= '20' AND HAHORA2 >= '20')"
            Case 21
                horascond = SentBusRBDA & " AND (HAHORA1 <= '21' AND HAHORA2 >= '21')"
            Case 22
                horascond = SentBusRBDA & " AND (HAHORA1 <= '22' AND HAHORA2 >= '22')"
            Case 23
                horascond = SentBusRBDA & " AND (HAHORA1 <= '23' AND HAHORA2 >= '23')"
            Case 24
                horascond = SentBusRBDA & " AND (HAHORA1 <= '24' AND HAHORA2 >= '24')"
        End Select

        ' For every day in the range, the weekday number is appended as an OR alternative. A range
        ' longer than a week appends the same numbers again, which adds repeats but doesn't change
        ' which rows match.
        For countFecha As Long = 1 To diferenciaDias Step 1

            'A saber que fecha es cada dia
            numdiadesemana = DateAndTime.Weekday(lafecha, FirstDayOfWeek.Sunday)

            'Monto el SQL con la condición de los días seleccionados
            Select Case numdiadesemana
                ' Weekday with FirstDayOfWeek.Sunday returns 1 for Sunday up to 7 for Saturday,
                ' and DADIASSEMANA is compared with those same digits as text. A
                ' Monday-to-Wednesday range yields " or DADIASSEMANA = '2' or DADIASSEMANA = '3'
                ' or DADIASSEMANA = '4'".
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

            ' From the second pass on, lafecha holds a "dd/MM/yyyy" string. CDate reads it back
            ' using the current culture's date order before adding the next day.
            lafecha = CDate(lafecha).AddDays(1).ToString("dd/MM/yyyy")
        Next

        ' Mid from position 4 drops the leading " or" so the list can be wrapped in "and ( ... )".
        ' The Monday-to-Wednesday example becomes " and (  DADIASSEMANA = '2' or DADIASSEMANA =
        ' '3' or DADIASSEMANA = '4' )". A non-empty list needs at least one day in the range, so
        ' the start date must not be after the end date.
        diassemana = " and ( " & Mid(diassemana, 4, 3000) & " )"

        Dim filtrolibre
        ' Unless CheckBox1Libre is ticked, a worker is kept only if the SUM of their
        ' daily-contract HORAS2 in the centre between @fini and @ffin is null. SUM over no rows is
        ' null, so only workers with no such row in the range pass.
        If CheckBox1Libre.Checked <> True Then
            filtrolibre = " and (SELECT SUM(HORAS2) AS HORAS2        
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION       
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' AND      
        EMPRESA = '1' and CENTRO = @centro and (fechainicio >= @fini  and  fechainicio  <= @ffin)   
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) AND IDTRABAJADOR = CT.cttrabajador and empresa = 1    ) is null"
        Else
            filtrolibre = ""
        End If

        ' Eight SELECTs, one for each mix of rows a worker may have in CLIENTESASOCIADOSTRA,
        ' DIASASOCIADOSTRA and HORASASOCIADASTRA. Each branch inner-joins the tables the worker
        ' has rows in and uses NOT IN to exclude the others, so every worker falls into exactly
        ' one branch. Only the joined tables' filters apply: clicon for clients, diassemana for
        ' days and horascond for hours. A worker with no rows in a table is therefore never
        ' filtered by that criterion. Each branch computes DENSE_RANK on its own, so RowNum
        ' restarts per branch, and the final ORDER BY sorts the combined rows by contract start.
        Dim SQL = "SELECT distinct DENSE_RANK() OVER(ORDER BY ctfechaini,TRTRABAJADOR,cthorhas1) AS RowNum, trfijodiscontinuo,
        TRTRABAJADOR,trnombrecompleto as elnombre,ctcliente,clnombre, ctcatepuesto,canombre, trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = @centro   
        and EMPRESA = '1' 
        and (fechainicio >= @fini  and  fechainicio  <= @ffin)
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador
        ) as Horas2, trnif, ctfechaini,(select COUNT (ID) from PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        where IDCLIENTE = @cli AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
        and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO > '1/1/2022' and CENTRO = @centro 
        AND IDTRABAJADOR = CT.cttrabajador and empresa = 1) AS VECES, trnombre " & mostrarechazo & "
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		inner join PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA on CDIDTRABAJADOR = CT.cttrabajador 
		inner join PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA on DAIDTRABAJADOR = CT.cttrabajador
		inner join PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA on HAIDTRABAJADOR = CT.cttrabajador
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND CT.CTEMPRESA = '1'  and ct.ctcentro = @centro AND
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador) 
        and CT.ctfechaini >= '31/3/2022' and CT.ctcpd is null  and (trabajador.trnombrecompleto like N'%' + @nombre + '%')
		" & clicon & " " & horascond & "
		" & diassemana & " " & vertrab & " " & filtrolibre & " " & verfd & " " & SentBusCategoMensual & " " & SentBusCandidatos1 & " " & veirechazos & "
        
UNION ALL
		SELECT distinct DENSE_RANK() OVER(ORDER BY ctfechaini,TRTRABAJADOR,cthorhas1) AS RowNum,
        trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre,ctcliente,clnombre, ctcatepuesto,canombre, 
        trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = @centro   
        and EMPRESA = '1' 
       and (fechainicio >= @fini  and  fechainicio  <= @ffin)
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador
        ) as Horas2, trnif, ctfechaini,(select COUNT (ID) from PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        where IDCLIENTE = @cli AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
        and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO > '1/1/2022' and CENTRO = @centro 
        AND IDTRABAJADOR = CT.cttrabajador and empresa = 1) AS VECES, trnombre " & mostrarechazo & "
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador)  and ct.ctcentro = @centro 
        and trempresa = '1' and ctfechaini >= '31/3/2022' and ctcpd is null  " & vertrab & "  " & filtrolibre & " " & verfd & " " & SentBusCategoMensual & "
         and (trabajador.trnombrecompleto like N'%' + @nombre + '%') 
		AND cttrabajador NOT IN ( SELECT CDIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA 
		where CDIDTRABAJADOR = CT.cttrabajador )
		AND cttrabajador NOT IN ( SELECT DAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA 
		where DAIDTRABAJADOR = CT.cttrabajador )
		AND cttrabajador NOT IN ( SELECT HAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA 
		where HAIDTRABAJADOR = CT.cttrabajador )
        " & SentBusCandidatos1 & " " & veirechazos & "
UNION ALL
		SELECT  distinct DENSE_RANK() OVER(ORDER BY ctfechaini,TRTRABAJADOR,cthorhas1) AS RowNum,
         trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre,ctcliente,clnombre, ctcatepuesto,canombre, 
        trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = @centro   
        and EMPRESA = '1' 
        and (fechainicio >= @fini  and  fechainicio  <= @ffin) 
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador
        ) as Horas2, trnif, ctfechaini,(select COUNT (ID) from PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        where IDCLIENTE = @cli AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
        and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO > '1/1/2022' and CENTRO = @centro 
        AND IDTRABAJADOR = CT.cttrabajador and empresa = 1) AS VECES, trnombre " & mostrarechazo & "
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		inner join PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA on CDIDTRABAJADOR = CT.cttrabajador
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador)  and ct.ctcentro = @centro 
        and trempresa = '1' and ctfechaini >= '31/3/2022' and ctcpd is null and (trabajador.trnombrecompleto like N'%' + @nombre + '%')
		" & clicon & " " & vertrab & "  " & filtrolibre & " " & verfd & " " & SentBusCategoMensual & "
		AND cttrabajador NOT IN ( SELECT DAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA 
		where DAIDTRABAJADOR = CT.cttrabajador )
		AND cttrabajador NOT IN ( SELECT HAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA 
		where HAIDTRABAJADOR = CT.cttrabajador )
        " & SentBusCandidatos1 & " " & veirechazos & "
UNION ALL
		SELECT distinct  DENSE_RANK() OVER(ORDER BY ctfechaini,TRTRABAJADOR,cthorhas1) AS RowNum,
        trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre,ctcliente,clnombre, ctcatepuesto,canombre, 
        trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = @centro   
        and EMPRESA = '1' 
        and (fechainicio >= @fini  and  fechainicio  <= @ffin)
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador
        ) as Horas2, trnif, ctfechaini,(select COUNT (ID) from PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        where IDCLIENTE = @cli AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
        and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO > '1/1/2022' and CENTRO = @centro 
        AND IDTRABAJADOR = CT.cttrabajador and empresa = 1) AS VECES, trnombre " & mostrarechazo & "
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		inner join PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA on DAIDTRABAJADOR = CT.cttrabajador
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador)  and ct.ctcentro = @centro 
        and trempresa = '1' and ctfechaini >= '31/3/2022' and ctcpd is null and 
        (trabajador.trnombrecompleto like N'%' + @nombre + '%') 
		" & diassemana & " " & vertrab & "  " & filtrolibre & " " & verfd & " " & SentBusCategoMensual & "
		AND cttrabajador NOT IN ( SELECT CDIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA 
		where CDIDTRABAJADOR = CT.cttrabajador )
		AND cttrabajador NOT IN ( SELECT HAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA 
		where HAIDTRABAJADOR = CT.cttrabajador )
        " & SentBusCandidatos1 & " " & veirechazos & "
UNION ALL
		SELECT  distinct DENSE_RANK() OVER(ORDER BY ctfechaini,TRTRABAJADOR,cthorhas1) AS RowNum,
        trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre,ctcliente,clnombre, ctcatepuesto,canombre, 
        trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = @centro   
        and EMPRESA = '1' 
        and (fechainicio >= @fini  and  fechainicio  <= @ffin)
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador
        ) as Horas2, trnif, ctfechaini,(select COUNT (ID) from PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        where IDCLIENTE = @cli AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
        and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO > '1/1/2022' and CENTRO = @centro 
        AND IDTRABAJADOR = CT.cttrabajador and empresa = 1) AS VECES, trnombre " & mostrarechazo & "
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		inner join PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA on HAIDTRABAJADOR = CT.cttrabajador
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador) 
        and trempresa = '1' and ctfechaini >= '31/3/2022' and ctcpd is null and ctCENTRO = @centro  and 
        (trabajador.trnombrecompleto like N'%' + @nombre + '%') 
		" & horascond & " " & vertrab & "  " & filtrolibre & " " & verfd & " " & SentBusCategoMensual & "
		AND cttrabajador NOT IN ( SELECT CDIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA 
		where CDIDTRABAJADOR = CT.cttrabajador )
		AND cttrabajador NOT IN ( SELECT DAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA 
		where DAIDTRABAJADOR = CT.cttrabajador )
        " & SentBusCandidatos1 & " " & veirechazos & "
UNION ALL
		SELECT  distinct DENSE_RANK() OVER(ORDER BY ctfechaini,TRTRABAJADOR,cthorhas1) AS RowNum,
        trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre,ctcliente,clnombre, ctcatepuesto,canombre, 
        trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = @centro   
        and EMPRESA = '1' 
        and (fechainicio >= @fini  and  fechainicio  <= @ffin)
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador
        ) as Horas2, trnif, ctfechaini,(select COUNT (ID) from PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        where IDCLIENTE = @cli AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
        and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO > '1/1/2022' and CENTRO = @centro 
        AND IDTRABAJADOR = CT.cttrabajador and empresa = 1) AS VECES, trnombre " & mostrarechazo & "
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		inner join PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA on CDIDTRABAJADOR = CT.cttrabajador
		inner join PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA on HAIDTRABAJADOR = CT.cttrabajador
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador)  and ct.ctcentro = @centro 
        and trempresa = '1' and ctfechaini >= '31/3/2022' and ctcpd is null 
        and (trabajador.trnombrecompleto like N'%' + @nombre + '%') and cdidcliente = @cli
		" & clicon & " " & horascond & " " & vertrab & "  " & filtrolibre & " " & verfd & " " & SentBusCategoMensual & "
		AND cttrabajador NOT IN ( SELECT DAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA 
		where DAIDTRABAJADOR = CT.cttrabajador )
        " & SentBusCandidatos1 & " " & veirechazos & "
		
UNION ALL
		SELECT distinct DENSE_RANK() OVER(ORDER BY ctfechaini,TRTRABAJADOR,cthorhas1) AS RowNum,
        trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre,ctcliente,clnombre, ctcatepuesto,canombre, 
        trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = @centro   
        and EMPRESA = '1' 
        and (fechainicio >= @fini  and  fechainicio  <= @ffin)
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador
        ) as Horas2, trnif, ctfechaini,(select COUNT (ID) from PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        where IDCLIENTE = @cli AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
        and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO > '1/1/2022' and CENTRO = @centro 
        AND IDTRABAJADOR = CT.cttrabajador and empresa = 1) AS VECES, trnombre " & mostrarechazo & "
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		inner join PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA on DAIDTRABAJADOR = CT.cttrabajador
		inner join PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA on HAIDTRABAJADOR = CT.cttrabajador
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador)  and ct.ctcentro = @centro 
        and trempresa = '1' and ctfechaini >= '31/3/2022' and ctcpd is null and (trabajador.trnombrecompleto like N'%' + @nombre + '%')
		" & diassemana & " " & horascond & " " & vertrab & "  " & filtrolibre & " " & verfd & " " & SentBusCategoMensual & " 
		AND cttrabajador NOT IN ( SELECT CDIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA 
		where CDIDTRABAJADOR = CT.cttrabajador )
        " & SentBusCandidatos1 & " " & veirechazos & "
		
UNION ALL
		SELECT  distinct DENSE_RANK() OVER(ORDER BY ctfechaini,TRTRABAJADOR,cthorhas1) AS RowNum,
        trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre,ctcliente,clnombre, ctcatepuesto,canombre, 
        trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = @centro   
        and EMPRESA = '1' 
       and (fechainicio >= @fini  and  fechainicio  <= @ffin)
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador
        ) as Horas2, trnif, ctfechaini,(select COUNT (ID) from PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        where IDCLIENTE = @cli AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
        and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO > '1/1/2022' and CENTRO = @centro 
        AND IDTRABAJADOR = CT.cttrabajador and empresa = 1) AS VECES, trnombre " & mostrarechazo & "
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		inner join PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA on CDIDTRABAJADOR = CT.cttrabajador
		inner join PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA on DAIDTRABAJADOR = CT.cttrabajador
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador)  and ct.ctcentro = @centro 
        and trempresa = '1' and ctfechaini >= '31/3/2022' and ctcpd is null 
        and (trabajador.trnombrecompleto like N'%' + @nombre + '%')
		" & clicon & " " & diassemana & " " & vertrab & " " & filtrolibre & " " & verfd & " " & SentBusCategoMensual & "
		AND cttrabajador NOT IN ( SELECT HAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA 
		where HAIDTRABAJADOR = CT.cttrabajador ) 
        " & SentBusCandidatos1 & " " & veirechazos & "
        ORDER BY ctfechaini"

        ' Every parameter is built by concatenating with "", so each one is sent as a string and
        ' none of them ever receives Nothing. A blank field therefore becomes an empty string.
        ' Date and number columns compared with @fini, @ffin, @centro, @cli or @cat rely on SQL
        ' Server converting that text.
        Dim SacarCandidatos As New SqlClient.SqlCommand(SQL, ConexionSYDANIA)
        SacarCandidatos.Parameters.AddWithValue("@cat", "" & CAT)
        SacarCandidatos.Parameters.AddWithValue("@centro", "" & valorCentro)
        SacarCandidatos.Parameters.AddWithValue("@fini", "" & finiTraMensual)
        SacarCandidatos.Parameters.AddWithValue("@ffin", "" & ffinTraMensual)
        SacarCandidatos.Parameters.AddWithValue("@cli", "" & CliTraMensual)
        ' This parameter is added even when vertrab is empty; SQL Server ignores a parameter
        ' the text doesn't use.
        SacarCandidatos.Parameters.AddWithValue("@trabajador", "" & TextBox1ptm.Text)
        SacarCandidatos.Parameters.AddWithValue("@nombre", "" & TextBox2ptm.Text)
        Dim dtSacarCandidatos As New DataTable
        Dim SdaSacarCandidatos As New SqlClient.SqlDataAdapter(SacarCandidatos)
        ' CommandTimeout is in seconds, so this lets the eight-branch query run for close to three
        ' hours before the command gives up.
        SacarCandidatos.CommandTimeout = 10000
        ' One Fill executes the whole UNION ALL text and loads every branch's rows into a single
        ' DataTable.
        SdaSacarCandidatos.Fill(dtSacarCandidatos)
        ' The row count goes straight into the label. Because the branches are disjoint, a worker
        ' is counted again only when one branch returns several distinct rows for them.
        Label7cant.Text = dtSacarCandidatos.Rows.Count

        ' The second step unlocks only for a general search that finds nothing. Any text in the
        ' worker or name box keeps it locked, even when no rows come back.
        If dtSacarCandidatos.Rows.Count = 0 And TextBox1ptm.Text = "" And TextBox2ptm.Text = "" Then
            MsgBox("Se va a activar el 2º paso")

            Button2.Enabled = True

            CheckBoxcatVPETT.Enabled = False
            ComboBoxcatVPETTpt.Enabled = True

            CheckBox1P4.Enabled = True
        End If

        ' The new table replaces the old data source. The grid builds its columns from the SELECT
        ' list in order, which is what the index-based setup below depends on.
        DataGridViewRPNPTM.DataSource = dtSacarCandidatos

        ' The indexes follow the SELECT list: 0 RowNum, 1 trfijodiscontinuo, 2 TRTRABAJADOR, 3
        ' elnombre, 4 ctcliente, 5 clnombre, 6 ctcatepuesto, 7 canombre, 8 trtelefmovil, 9 Horas2,
        ' 10 trnif, 11 ctfechaini, 12 VECES, 13 trnombre. Adding or reordering a selected column
        ' in all eight branches shifts these headers.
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
        ' The phone, the NIF and trnombre (indexes 8, 10 and 13) stay in the bound table but are
        ' not shown.
        DataGridViewRPNPTM.Columns(8).Visible = False
        DataGridViewRPNPTM.Columns(9).HeaderText = "Horas"
        DataGridViewRPNPTM.Columns(9).Width = 50
        DataGridViewRPNPTM.Columns(10).Visible = False
        DataGridViewRPNPTM.Columns(11).HeaderText = "Antiguedad"
        DataGridViewRPNPTM.Columns(11).Width = 80
        DataGridViewRPNPTM.Columns(12).HeaderText = "Turnos"
        DataGridViewRPNPTM.Columns(12).Width = 40
        DataGridViewRPNPTM.Columns(13).Visible = False

        ' The loop colours headers 0 to 12, hidden columns 8 and 10 included. trnombre and rechazo
        ' keep the default header colour.
        For doc = 0 To 12
            DataGridViewRPNPTM.Columns(doc).HeaderCell.Style.BackColor = Color.Orange
        Next
        DataGridViewRPNPTM.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' Each row whose VECES count reads "0" has that cell's text drawn in white. Every other
        ' count keeps its normal colour.
        For Each epa As DataGridViewRow In DataGridViewRPNPTM.Rows
            If Trim(epa.Cells.Item("VECES").Value) = "0" Then
                epa.Cells.Item("VECES").Style.ForeColor = Color.White
            End If
        Next

        ' Fill opens ConexionSYDANIA itself when it is closed and closes it again, so these calls
        ' matter only for connections that were already open. Close on a closed connection does
        ' nothing.
        ConexionPrivavia.Close()
        ConexionSYDANIA.Close()
        ' The cursor goes back to normal only here, after the grid has been filled and styled.
        Cursor = Cursors.Default
    End Sub

End Class
