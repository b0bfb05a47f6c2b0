' Runs a search for workers to assign to a client over a date range and shows the result in
' DataGridViewRPNPTM. The click handler reads the centre, the worker code, the name and several
' checkboxes, and turns each into a SQL fragment. It combines these with hour and weekday filters,
' built day by day from finiTraMensual, ffinTraMensual and lashoras, into one UNION ALL query
' across the local tables and the PRIVAVIA database selected by ModoSG2. Values are bound as named
' parameters through TextoParametro. The grid then gets its headers by column position, and an
' empty result with both text boxes blank enables the controls for a second step.
Imports System.Data.SqlClient

Imports System.Net.Mail


Partial Public Class PonTrabajadorMensual
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every filter fragment is rebuilt from the current control state on each click. The
    ''' form-level values it reads (finiTraMensual, ffinTraMensual, CliTraMensual, SubTraMensual,
    ''' CatTraMensual, Empresapt and lashoras) must already be set, because they feed both the day
    ''' loop and the SQL parameters. Any of them that is Nothing reaches SQL as an empty string
    ''' through TextoParametro.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Cursor = Cursors.WaitCursor
        paso4 = 0



        Dim verfd1
        Dim vertrab
        ' Maps the centre name to the code sent as @centro. For example, 'Sevilla' gives '3'. Text
        ' that matches no case leaves valorCentro holding whatever value it had before this click,
        ' so the previous centre code is reused.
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

        ' This fragment is spliced into every UNION branch with no condition. That is why
        ' @categoria is bound below on every run. An empty CatTraMensual therefore searches for an
        ' empty category id rather than dropping the filter.
        verfd1 = " and idcategoria = @categoria"

        ' Empties the table currently bound to the grid before the new result is bound at the end.
        ' On the first click the grid has no data source yet, so this step is skipped.
        dtLimpia = DataGridViewRPNPTM.DataSource
        If Not dtLimpia Is Nothing Then
            dtLimpia.Rows.Clear()
        End If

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


        ' A typed worker code restricts the search to that worker within the selected company.
        ' With an empty box the fragment is empty, and @trabajador is still bound but never
        ' referenced.
        If Not TextBox1ptm.Text = "" Then
            vertrab = " and (trabajador.trtrabajador = @trabajador AND TREMPRESA = @empresa)"
        Else
            vertrab = ""
        End If



        ' CheckBox2ptm and CheckBox3ptm select rows by trfijodiscontinuo. The second box alone
        ' keeps 'S' rows, and the first alone keeps 'N' or null rows. vermens and verfd are
        ' form-level values that are overwritten here on every click.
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


        ' With both boxes checked the two fragments would contradict each other, requiring 'S' and
        ' also 'N' or null. Both are cleared instead, which shows every contract kind, the same
        ' result as leaving both boxes unchecked.
        If CheckBox2ptm.Checked = True And CheckBox3ptm.Checked = True Then
            vermens = ""
            verfd = ""
        End If
        ' Only verfd is spliced into the query, so the combined text must end up here. At most one
        ' of the two fragments is non-empty at this point.
        verfd = verfd & vermens

        Dim existediariosart2

        ' Unless CheckBox2IA is checked, a worker is dropped when RESTAURACION holds a row for
        ' them in this company that meets three conditions. Its TIPOCONTRATO is neither of the two
        ' listed values, its ESTADO is neither 'F' nor 'C' (or is null), and its FECHAINICIO to
        ' FECHAFIN range contains @fini. Checking the box removes this exclusion.
        If CheckBox2IA.Checked = True Then
            existediariosart2 = ""
        Else
            existediariosart2 = " AND CT.cttrabajador NOT IN ( SELECT IDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION   
        where IDTRABAJADOR = CT.cttrabajador  AND EMPRESA = @empresa AND (TIPOCONTRATO <> 'DIARIO DE CONTRATO' AND TIPOCONTRATO <> 'PRESENCIA SIN')
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) 
        AND @fini BETWEEN FECHAINICIO AND FECHAFIN)"
        End If
        Dim veirechazos As String = ""
        Dim mostrarechazo As String = ""

        ' The checkbox flips the same FECHASASOCIADASTRA test. Checked keeps only workers with a
        ' range covering @fini and marks them 'R'; unchecked excludes those workers. Either way
        ' mostrarechazo adds exactly one column, which the grid reads as column 14.
        If CheckBox2vr.Checked = True Then
            veirechazos = " AND cttrabajador IN ( SELECT FIIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.FECHASASOCIADASTRA 
		where FIIDTRABAJADOR = CT.cttrabajador and @fini BETWEEN FIDESDE AND FIHASTA)"
            mostrarechazo = ", 'R' as rechazo"

        Else
            veirechazos = " AND cttrabajador NOT IN ( SELECT FIIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.FECHASASOCIADASTRA 
		where FIIDTRABAJADOR = CT.cttrabajador and @fini BETWEEN FIDESDE AND FIHASTA)"
            mostrarechazo = " ,'' as rechazo"
        End If

        ' CType parses the two stored date strings using the current culture. The week arguments
        ' do not change a count of days.
        Dim diferenciaDias = DateDiff(DateInterval.Day, CType(finiTraMensual, Date), CType(ffinTraMensual, Date), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1
        ' lafecha advances one day per pass in step with b, so lashoras(b) and the weekday taken
        ' from lafecha describe the same day of the range.
        Dim lafecha = finiTraMensual
        Dim NH As String = ""
        Dim numdiadesemana As Integer
        ' horascond starts as Nothing, and & treats Nothing as an empty string, so the first day
        ' appends cleanly.
        Dim horascond
        Dim diassemana As String = ""
        ' These branches already join CLIENTESASOCIADOSTRA on CDIDCLIENTE = @cliente, so adding
        ' this fragment to them returns the same rows.
        Dim clicon = " and cdidcliente = @cliente"

        ' diferenciaDias counts both end dates, so 01/03 to 31/03 gives 30 + 1 = 31 passes. When ffin is
        ' before fini the loop does not run, horascond and diassemana stay empty, and no hour or
        ' weekday filter is applied.
        For b As Long = 1 To diferenciaDias
            ' The text in NH is matched against numeric cases, so '9' selects Case 9. A numeric
            ' value outside 0 to 24 adds nothing, and hour 0 produces the same '24' test as Case
            ' 24. Each day's condition is ANDed on, so a worker's HAHORA1 to HAHORA2 range must
            ' cover the hour of every day. For example, hours 9 and 14 on two days add both the
            ' '9' test and the '14' test.
            NH = lashoras(b)
            Select Case NH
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

            ' With Sunday as the first day, Weekday returns 1 for Sunday up to 7 for Saturday, and
            ' that number is compared with DADIASSEMANA. Unlike the hours, weekdays are ORed, so a
            ' worker matches if any day in the range is one of their days. A range longer than a
            ' week repeats terms, which leaves the result unchanged.
            numdiadesemana = Weekday(lafecha, FirstDayOfWeek.Sunday)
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
            ' lafecha is kept as dd/MM/yyyy text and read back with CType, which parses using the
            ' current culture. The round trip therefore relies on that culture reading the day
            ' before the month.
            lafecha = CType(lafecha, Date).AddDays(1).ToString("dd/MM/yyyy")
        Next

        ' Mid from position 4 removes the leading ' or', which is three characters, before the
        ' list is wrapped in parentheses. For a range covering a Monday and a Tuesday, ' or
        ' DADIASSEMANA = '2' or DADIASSEMANA = '3'' becomes ' and (  DADIASSEMANA = '2' or
        ' DADIASSEMANA = '3' )'. When the loop did not run, the fragment stays empty.
        If Not diassemana = "" Then
            diassemana = " and ( " & Mid(diassemana, 4, 3000) & " )"
        Else
            diassemana = ""
        End If
        Dim filtrolibre
        ' Unless CheckBox1Libre is checked, a worker is kept only when this SUM is null. That
        ' happens when they have no 'DIARIO DE CONTRATO' rows at this company and centre starting
        ' between @fini and @ffin that are not in state 'F' or 'C'. A worker whose matching rows
        ' add up to 0 gets a SUM of 0, not null, and is therefore excluded.
        If Not CheckBox1Libre.Checked = True Then
            filtrolibre = " and (SELECT SUM(HORAS2) AS HORAS2       
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION       
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' AND      
        EMPRESA = @empresa and CENTRO = @centro and (fechainicio >= @fini  and  fechainicio  <= @ffin)   
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) AND IDTRABAJADOR = CT.cttrabajador and empresa = @empresa    ) is null"
        Else
            filtrolibre = ""
        End If

        ' Each UNION ALL branch covers one combination of the worker's rows in
        ' CLIENTESASOCIADOSTRA, DIASASOCIADOSTRA and HORASASOCIADASTRA. A joined table adds its
        ' own filter (clicon, diassemana or horascond), and NOT IN drops workers who do have rows
        ' in that table. UNION ALL keeps duplicates across branches, DISTINCT only acts inside one
        ' branch, and dense_rank restarts its numbering in each branch. Every branch must keep the
        ' same fifteen columns in the same order, because the grid below sets headers by position:
        ' 0 RowNum, 1 trfijodiscontinuo, 2 TRTRABAJADOR, 3 elnombre, 4 ctcliente, 5 clnombre, 6
        ' ctcatepuesto, 7 canombre, 8 trtelefmovil, 9 Horas2, 10 trnif, 11 ctfechaini, 12 VECES,
        ' 13 trnombre, 14 rechazo. The final ORDER BY sorts the whole union.
        Dim condo1 As String = "SELECT distinct dense_rank() over(partition by ctcatepuesto order by ctfechaini ) AS RowNum, trfijodiscontinuo,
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
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND CT.CTEMPRESA = @empresa  
        and ct.ctcentro = @centro AND
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador) 
        and CT.ctfechaini >= '31/3/2022' and CT.ctcpd is null  and (trabajador.trnombrecompleto like N'%' + @nombre + N'%')
		" & clicon & " " & horascond & "
		" & diassemana & " " & vertrab & " " & filtrolibre & " " & verfd & " " & verfd1 & "
        " & existediariosart2 & " " & veirechazos & "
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
        and trempresa = @empresa and ctfechaini >= '31/3/2022' and ctcpd is null  " & vertrab & "  " & filtrolibre & " " & verfd & " " & verfd1 & "
         and (trabajador.trnombrecompleto like N'%' + @nombre + N'%') 
		AND cttrabajador NOT IN ( SELECT CDIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA 
		where CDIDTRABAJADOR = CT.cttrabajador )
		AND cttrabajador NOT IN ( SELECT DAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA 
		where DAIDTRABAJADOR = CT.cttrabajador )
		AND cttrabajador NOT IN ( SELECT HAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA 
		where HAIDTRABAJADOR = CT.cttrabajador )
        " & existediariosart2 & " " & veirechazos & "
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
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null)  and ctCENTRO = @centro  AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador) 
        and trempresa = @empresa and ctfechaini >= '31/3/2022' and ctcpd is null and (trabajador.trnombrecompleto like N'%' + @nombre + N'%')
		" & clicon & " " & vertrab & "  " & filtrolibre & " " & verfd & " " & verfd1 & "
		AND cttrabajador NOT IN ( SELECT DAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA 
		where DAIDTRABAJADOR = CT.cttrabajador )
		AND cttrabajador NOT IN ( SELECT HAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA 
		where HAIDTRABAJADOR = CT.cttrabajador )
        " & existediariosart2 & " " & veirechazos & "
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
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null)  and ctCENTRO = @centro  AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador) 
        and trempresa = @empresa and ctfechaini >= '31/3/2022' and ctcpd is null and 
        (trabajador.trnombrecompleto like N'%' + @nombre + N'%') 
		" & diassemana & " " & vertrab & "  " & filtrolibre & " " & verfd & " " & verfd1 & "
		AND cttrabajador NOT IN ( SELECT CDIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA 
		where CDIDTRABAJADOR = CT.cttrabajador )
		AND cttrabajador NOT IN ( SELECT HAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA 
		where HAIDTRABAJADOR = CT.cttrabajador )
        " & existediariosart2 & " " & veirechazos & "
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
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null)  and ctCENTRO = @centro  AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador) 
        and trempresa = @empresa and ctfechaini >= '31/3/2022' and ctcpd is null and 
        (trabajador.trnombrecompleto like N'%' + @nombre + N'%') 
		" & horascond & " " & vertrab & "  " & filtrolibre & " " & verfd & " " & verfd1 & "
		AND cttrabajador NOT IN ( SELECT CDIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA 
		where CDIDTRABAJADOR = CT.cttrabajador )
		AND cttrabajador NOT IN ( SELECT DAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA 
		where DAIDTRABAJADOR = CT.cttrabajador )
        " & existediariosart2 & " " & veirechazos & "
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
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null)  and ctCENTRO = @centro  AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador) 
        and trempresa = @empresa and ctfechaini >= '31/3/2022' and ctcpd is null 
        and (trabajador.trnombrecompleto like N'%' + @nombre + N'%') and cdidcliente = @cliente
		" & clicon & " " & horascond & " " & vertrab & "  " & filtrolibre & " " & verfd & " " & verfd1 & "
		AND cttrabajador NOT IN ( SELECT DAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA 
		where DAIDTRABAJADOR = CT.cttrabajador )
		" & existediariosart2 & " " & veirechazos & "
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
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null)  and ctCENTRO = @centro  AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador) 
        and trempresa = @empresa and ctfechaini >= '31/3/2022' and ctcpd is null and (trabajador.trnombrecompleto like N'%' + @nombre + N'%')
		" & diassemana & " " & horascond & " " & vertrab & "  " & filtrolibre & " " & verfd & " " & verfd1 & " 
		AND cttrabajador NOT IN ( SELECT CDIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA 
		where CDIDTRABAJADOR = CT.cttrabajador )
		" & existediariosart2 & " " & veirechazos & "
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
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null)  and ctCENTRO = @centro  AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador) 
        and trempresa = @empresa and ctfechaini >= '31/3/2022' and ctcpd is null 
        and (trabajador.trnombrecompleto like N'%' + @nombre + N'%')
		" & clicon & " " & diassemana & " " & vertrab & " " & filtrolibre & " " & verfd & " " & verfd1 & "
		AND cttrabajador NOT IN ( SELECT HAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA 
		where HAIDTRABAJADOR = CT.cttrabajador )
		" & existediariosart2 & " " & veirechazos & "
        ORDER BY ctfechaini"

        ' Every user value reaches SQL as a parameter. The only text spliced into condo1 is the
        ' fixed fragments built above and ModoSG2. Parameters that no fragment in this run
        ' references are still bound, which SQL Server accepts without error.
        Dim SQL1 As New Data.SqlClient.SqlCommand(condo1, ConexionSYDANIA)
        ' @nombre is used as a LIKE substring, so an empty name box matches every non-null
        ' trnombrecompleto. A % or _ typed into the box acts as a wildcard.
        SQL1.Parameters.AddWithValue("@nombre", TextBox2ptm.Text)
        SQL1.Parameters.AddWithValue("@trabajador", TextBox1ptm.Text)
        ' Through TextoParametro these parameters are always strings, including @fini and @ffin.
        ' The server converts them wherever they are compared with table columns.
        SQL1.Parameters.AddWithValue("@empresa", TextoParametro(Empresapt))
        SQL1.Parameters.AddWithValue("@centro", TextoParametro(valorCentro))
        SQL1.Parameters.AddWithValue("@cliente", TextoParametro(CliTraMensual))
        SQL1.Parameters.AddWithValue("@subcliente", TextoParametro(SubTraMensual))
        SQL1.Parameters.AddWithValue("@categoria", TextoParametro(CatTraMensual))
        SQL1.Parameters.AddWithValue("@fini", TextoParametro(finiTraMensual))
        SQL1.Parameters.AddWithValue("@ffin", TextoParametro(ffinTraMensual))
        Dim dtPT As New DataTable
        Dim sdaPT As New SqlDataAdapter(SQL1)
        ' CommandTimeout is measured in seconds, so 10000 allows close to three hours before the
        ' command gives up. The adapter holds SQL1 itself, so setting the timeout after creating
        ' the adapter still takes effect when Fill executes.
        SQL1.CommandTimeout = 10000
        ' Fill opens ConexionSYDANIA itself if it is closed and closes it again afterwards. If the
        ' connection was already open, it is left open for the Close below.
        sdaPT.Fill(dtPT)
        ' The count spans every UNION ALL branch. A worker returned by more than one branch is
        ' counted once per returned row.
        Label7cant.Text = dtPT.Rows.Count
        ' The second step is offered only when nothing was found with both the worker code and the
        ' name box blank. In that case the centre, client, date and checkbox filters alone
        ' produced no candidates.
        If dtPT.Rows.Count = 0 And TextBox1ptm.Text = "" And TextBox2ptm.Text = "" Then
            MsgBox("Se va a activar el 2º paso")
            Button2.Enabled = True
            CheckBoxcatVPETT.Enabled = False
            ComboBoxcatVPETTpt.Enabled = True
            CheckBox1P4.Enabled = True
        End If


        ' Binding replaces the previous table. The setup that follows addresses columns by index,
        ' so it depends on the SELECT list order of condo1. Column 14 exists in both states of
        ' CheckBox2vr because mostrarechazo always adds it.
        DataGridViewRPNPTM.DataSource = dtPT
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
        ' Columns 8, 10 and 13 (trtelefmovil, trnif and trnombre) are hidden from view. They
        ' remain in the bound table and in each row's cells.
        DataGridViewRPNPTM.Columns(8).Visible = False
        DataGridViewRPNPTM.Columns(9).HeaderText = "Horas"
        DataGridViewRPNPTM.Columns(9).Width = 50
        DataGridViewRPNPTM.Columns(10).Visible = False
        DataGridViewRPNPTM.Columns(11).HeaderText = "Antiguedad"
        DataGridViewRPNPTM.Columns(11).Width = 80
        DataGridViewRPNPTM.Columns(12).HeaderText = "Turnos"
        DataGridViewRPNPTM.Columns(12).Width = 40
        DataGridViewRPNPTM.Columns(13).Visible = False
        DataGridViewRPNPTM.Columns(14).HeaderText = "Rechz"
        DataGridViewRPNPTM.Columns(14).Width = 40
        ' The loop expects columns 0 to 14 to exist. Removing a column from every branch of the
        ' SELECT list would make this index go out of range.
        For a = 0 To 14
            DataGridViewRPNPTM.Columns(a).HeaderCell.Style.BackColor = Color.Orange
        Next

        DataGridViewRPNPTM.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' VECES is found by column name, so this check does not depend on its position. Trim turns
        ' the count into text before the comparison with "0". Rows with a zero count are drawn in
        ' white text.
        For Each r As DataGridViewRow In DataGridViewRPNPTM.Rows
            If Trim(r.Cells(("VECES")).Value) = "0" Then
                r.Cells(("VECES")).Style.ForeColor = Color.White
            End If
        Next


        ' Calling Close on a SqlConnection that is already closed does not throw. These calls
        ' therefore work whether Fill closed ConexionSYDANIA itself or found it already open.
        ConexionPrivavia.Close()
        ConexionSYDANIA.Close()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Converts a possibly missing value to text for a SQL parameter. Nothing and DBNull both
    ''' become an empty string, so a missing value is sent as '' rather than as SQL NULL. Anything
    ''' else goes through CStr.
    ''' </summary>
    Private Shared Function TextoParametro(valor As Object) As String
        If valor Is Nothing OrElse TypeOf valor Is DBNull Then
            Return ""
        End If
        Return CStr(valor)
    End Function

End Class
