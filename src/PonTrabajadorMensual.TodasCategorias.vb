' Searches for workers who can be assigned for a monthly period and shows them in
' DataGridViewRPNPTM. The Button3 handler turns the form's filters, the period in
' finiTraMensual/ffinTraMensual and the per-day hours in lashoras into SQL fragments. It splices
' them into one UNION ALL query of eight SELECTs, one for each combination of the client, weekday
' and hour association tables. It runs the query on ConexionSYDANIA and then styles the grid by
' column position. Because of that, the grid layout is tied to the order of the SELECT list.
Imports System.Data.SqlClient
Partial Public Class PonTrabajadorMensual
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Every filter fragment is built before Db5 because each is concatenated into the command
    ''' text. Only the values typed by the user and the shared period, client and company fields go
    ''' in as parameters.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' horascond starts as Nothing, and & treats Nothing as an empty string. So it starts empty
        ' on each click, and it stays empty if no day yields an hour condition.
        Dim horascond As Object
        Cursor = Cursors.WaitCursor
        paso4 = 0
        ' A centre name not listed here leaves valorCentro with whatever value it already held,
        ' and that value becomes @centro.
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
        Dim buscadpto, vertrab As Object
        ' The department restriction applies only while CheckBoxcatVPETT is unchecked; checking it
        ' shows every department. Any department text other than the four listed also gives no
        ' restriction.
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
        ' The grid's current table is emptied before the new search so stale rows never show. On
        ' the first click there is no table yet, hence the Nothing check.
        dtLimpia = DataGridViewRPNPTM.DataSource
        If dtLimpia IsNot Nothing Then dtLimpia.Rows.Clear()
        ' The worker code is matched together with @empresa, so the same code in another company
        ' is not returned.
        If TextBox1ptm.Text <> "" Then
            vertrab = " and (trabajador.trtrabajador = @trabajador AND TREMPRESA = @empresa)"
        Else
            vertrab = ""
        End If
        ' With only CheckBox2ptm, workers whose trfijodiscontinuo is 'N' or null are kept; with
        ' only CheckBox3ptm, only 'S'. With neither box checked, both fragments are empty and
        ' everyone is shown.
        If CheckBox2ptm.Checked = True Then vermens = " and (trfijodiscontinuo = 'N' or trfijodiscontinuo is null)" Else vermens = ""
        If CheckBox3ptm.Checked = True Then verfd = " and trfijodiscontinuo = 'S'" Else verfd = ""
        ' Checking both boxes asks for both kinds, which is the same as no restriction, so both
        ' fragments are reset.
        If CheckBox2ptm.Checked = True And CheckBox3ptm.Checked = True Then
            vermens = ""
            verfd = ""
        End If
        Dim veirechazos, mostrarechazo As String
        veirechazos = ""
        mostrarechazo = ""
        ' Only the first day of the period (@fini) is tested against FIDESDE..FIHASTA. Checked
        ' keeps only workers with such a row and marks them 'R'; unchecked removes them. Either
        ' way a rechazo column is added, so the result always has the fifteen columns the grid
        ' code indexes.
        If CheckBox2vr.Checked = True Then
            veirechazos = " AND cttrabajador IN ( SELECT FIIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.FECHASASOCIADASTRA 
		where FIIDTRABAJADOR = CT.cttrabajador and @fini BETWEEN FIDESDE AND FIHASTA)"
            mostrarechazo = ", 'R' as rechazo"
        Else
            veirechazos = " AND cttrabajador NOT IN ( SELECT FIIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.FECHASASOCIADASTRA 
		where FIIDTRABAJADOR = CT.cttrabajador and @fini BETWEEN FIDESDE AND FIHASTA)"
            mostrarechazo = " ,'' as rechazo"
        End If
        ' The three fragments are folded into verfd so that each SELECT's single verfd splice
        ' carries all of them.
        verfd = verfd & vermens & veirechazos
        Dim diferenciaDias As Long
        Dim lafecha As Object
        Dim diassemana As String
        Dim filtrolibre As Object
        Dim valor, valor1 As String
        Dim numdiadesemana As Integer
        Dim clicon, clicon2 As Object
        ' The day count is inclusive. For example, 1 March to 31 March gives 30 + 1 = 31
        ' iterations, one per lashoras entry.
        diferenciaDias = DateDiff(DateInterval.Day, CDate(finiTraMensual), CDate(ffinTraMensual)) + 1
        lafecha = finiTraMensual
        valor = ""
        numdiadesemana = 0
        diassemana = ""
        valor1 = ""
        ' This fragment is spliced only into the SELECTs that join CLIENTESASOCIADOSTRA, since
        ' cdidcliente exists only there.
        clicon = " and cdidcliente = @cliente"
        clicon2 = " and cdidcliente = @cliente"
        Dim i As Long
        For i = 1 To diferenciaDias
            ' lashoras is read from index 1 to diferenciaDias, so it must hold one entry per day of the
            ' period, in date order.
            valor = lashoras(i)
            ' valor is a String matched against numeric Case labels, so VB converts it to a number
            ' first ("08" matches Case 8). Both 0 and 24 produce the hour-24 condition. A value
            ' outside 0..24 adds no condition for that day.
            Select Case valor
                Case 0
                    ' Each day's condition is joined with AND, so a single HORASASOCIADASTRA row
                    ' must cover every requested hour. For example, day 1 = 8 and day 2 = 14
                    ' accept a row with 7..15 but reject one with 9..15.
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
            ' With vbSunday as the first day, Sunday is 1, Monday 2 and so on up to Saturday 7.
            ' Conditions are joined with OR, so a worker matches if any weekday of the period is
            ' in DIASASOCIADOSTRA. Repeated weekdays in a long period add duplicate terms without
            ' changing the result.
            numdiadesemana = Weekday(CDate(lafecha), vbSunday)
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
            ' The next date is kept as dd/MM/yyyy text and parsed again by CDate at the top of the
            ' next iteration.
            lafecha = CType(lafecha, Date).AddDays(1).ToString("dd/MM/yyyy")
        Next
        ' Mid from position 4 drops the leading " or" (space, o, r) before the group is wrapped.
        ' For example, a three-day period starting on a Monday gives " and (  DADIASSEMANA = '2'
        ' or DADIASSEMANA = '3' or DADIASSEMANA = '4' )". The period must cover at least one day,
        ' or the parentheses would be empty.
        diassemana = " and ( " & Mid(diassemana, 4, 3000) & " )"
        ' Unchecked, only workers with no booked hours in the period are kept. SUM(HORAS2) is null
        ' when no RESTAURACION row matches, or when every matching HORAS2 is null. Checked,
        ' already booked workers are listed as well.
        If CheckBox1Libre.Checked = False Then
            filtrolibre = " and (SELECT SUM(HORAS2) AS HORAS2      
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION       
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' AND      
        EMPRESA = @empresa and CENTRO = @centro and (fechainicio >= @fini  and  fechainicio  <= @ffin)   
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador    and EMPRESA = ct.ctempresa) is null"
        Else
            filtrolibre = ""
        End If
        ' Every SELECT shares the column list and base filters and differs only in which of
        ' CLIENTESASOCIADOSTRA, DIASASOCIADOSTRA and HORASASOCIADASTRA it joins or excludes with
        ' NOT IN. So clicon, diassemana or horascond restrict a worker only when the worker has
        ' rows in that table. The client join also demands @cliente and @subcliente, but the NOT
        ' IN tests rows for any client, so a worker whose client rows all name other clients
        ' matches no branch.
        Dim Db5 As New SqlCommand("SELECT distinct dense_rank() over(partition by ctcatepuesto order by ctfechaini ) AS RowNum, trfijodiscontinuo,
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
		" & diassemana & " " & vertrab & " " & filtrolibre & " " & verfd & " " & buscadpto & "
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
		
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) and ctCENTRO = @centro AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador) 
        and trempresa = @empresa and ctfechaini >= '31/3/2022' and ctcpd is null  " & vertrab & "  " & filtrolibre & " " & verfd & " " & buscadpto & "
         and (trabajador.trnombrecompleto like N'%' + @nombre + '%') 
		AND cttrabajador NOT IN ( SELECT CDIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA 
		where CDIDTRABAJADOR = CT.cttrabajador )
		AND cttrabajador NOT IN ( SELECT DAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA 
		where DAIDTRABAJADOR = CT.cttrabajador )
		AND cttrabajador NOT IN ( SELECT HAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA 
		where HAIDTRABAJADOR = CT.cttrabajador )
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
		where HAIDTRABAJADOR = CT.cttrabajador )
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
		where HAIDTRABAJADOR = CT.cttrabajador )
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
		where DAIDTRABAJADOR = CT.cttrabajador )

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
		where DAIDTRABAJADOR = CT.cttrabajador )
		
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
		where CDIDTRABAJADOR = CT.cttrabajador )
		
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
		where HAIDTRABAJADOR = CT.cttrabajador ) ORDER BY ctfechaini", ConexionSYDANIA)
        ' Every parameter is added even when its fragment is absent, for example @trabajador when
        ' vertrab is empty; SQL Server ignores parameters the text does not use. An empty name box
        ' makes the LIKE pattern '%%', which matches every non-null name.
        Db5.Parameters.AddWithValue("@trabajador", TextBox1ptm.Text)
        Db5.Parameters.AddWithValue("@nombre", TextBox2ptm.Text)
        Db5.Parameters.AddWithValue("@empresa", CStr(EMPRESAPT))
        Db5.Parameters.AddWithValue("@centro", valorCentro)
        Db5.Parameters.AddWithValue("@cliente", CliTraMensual)
        Db5.Parameters.AddWithValue("@subcliente", SubTraMensual)
        ' The period bounds go in as text, so SQL Server converts them when comparing with
        ' fechainicio, FIDESDE and FIHASTA.
        Db5.Parameters.AddWithValue("@fini", CStr(finiTraMensual))
        Db5.Parameters.AddWithValue("@ffin", CStr(ffinTraMensual))
        Dim cj1e As New DataTable
        Dim cit As New SqlDataAdapter(Db5)
        ' The timeout is in seconds and must be set before Fill runs the command to take effect.
        Db5.CommandTimeout = 10000
        ' Fill opens ConexionSYDANIA if it is closed and returns it to its earlier state
        ' afterwards.
        cit.Fill(cj1e)
        ' The count is of union rows, so a worker with several qualifying contracts is counted
        ' once per distinct row.
        Label7cant.Text = cj1e.Rows.Count
        ' Only a search with no worker code and no name that finds nobody shows the message and
        ' re-enables Button3 and CheckBox2ptm.
        If cj1e.Rows.Count = 0 And TextBox1ptm.Text = "" And TextBox2ptm.Text = "" Then
            MsgBox("Se va a activar el 4º paso")
            Button3.Enabled = True
            CheckBox2ptm.Enabled = True
        End If
        ' The new table replaces the old one as the grid's source; the next click reaches it
        ' through dtLimpia and clears it.
        DataGridViewRPNPTM.DataSource = cj1e

        ' Indexes follow the SELECT list: RowNum, trfijodiscontinuo, TRTRABAJADOR, elnombre,
        ' ctcliente, clnombre, ctcatepuesto, canombre, trtelefmovil, Horas2, trnif, ctfechaini,
        ' VECES, trnombre, rechazo. RowNum is ranked by contract start within each category and
        ' within each SELECT, so Num restarts in every branch. The final ORDER BY sorts the whole
        ' union by ctfechaini.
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
        ' The mobile phone column is kept in the table but hidden.
        DataGridViewRPNPTM.Columns(8).Visible = False
        DataGridViewRPNPTM.Columns(9).HeaderText = "Horas"
        DataGridViewRPNPTM.Columns(9).Width = 50
        ' The NIF column is likewise hidden from view.
        DataGridViewRPNPTM.Columns(10).Visible = False
        DataGridViewRPNPTM.Columns(11).HeaderText = "Antiguedad"
        DataGridViewRPNPTM.Columns(11).Width = 80
        DataGridViewRPNPTM.Columns(12).HeaderText = "Turnos"
        DataGridViewRPNPTM.Columns(12).Width = 40
        ' trnombre stays in the data but is not displayed; the full name in column 3 is shown
        ' instead.
        DataGridViewRPNPTM.Columns(13).Visible = False
        DataGridViewRPNPTM.Columns(14).HeaderText = "Rechz"
        DataGridViewRPNPTM.Columns(14).Width = 40

        ' The Long counter from the day loop is reused here, hence CInt for the Columns indexer; 0
        ' To 14 covers all fifteen result columns.
        For i = 0 To 14
            DataGridViewRPNPTM.Columns(CInt(i)).HeaderCell.Style.BackColor = Color.Orange
        Next

        DataGridViewRPNPTM.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' VECES holds the COUNT of earlier matching RESTAURACION rows. Trim turns the cell value
        ' into text so it can be compared with "0", and zero counts are drawn in white.
        For Each ro As DataGridViewRow In DataGridViewRPNPTM.Rows
            If Trim(ro.Cells("VECES").Value) = "0" Then
                ro.Cells("VECES").Style.ForeColor = Color.White
            End If
        Next

        ' Both shared connections are closed once the grid is filled, even though this query ran
        ' only on ConexionSYDANIA.
        ConexionPrivavia.Close()
        ConexionSYDANIA.Close()
        Cursor = Cursors.Default
    End Sub

End Class
