' Finds workers of one centre, flagged trfijodiscontinuo = 'S', whose contracts and stored client,
' weekday and hour associations fit a chosen date range, and lists them in DataGridViewRPNPTM. The
' picture-box click handler turns the form's controls into SQL fragments and walks every day of
' the range to build weekday and hour conditions. It splices all of this into one UNION ALL query
' and binds the result to the grid. The two date-picker handlers keep the start date no later than
' the end date, so the day loop runs at least once. valorCentro, CliTraMensual, ModoSG2, lashoras
' and the connection strings come from outside this class.
Imports System.Data.SqlClient
Public Class BuscarTrabajadorMensual
    ''' <summary>
    ''' Connection the search query runs on; it is created once per form instance and reused on
    ''' every click.
    ''' </summary>
    Dim ConexionSYDANIA As New SqlConnection(CadenaConexionSYDANIA)
    Dim LaFechaInicio = "1/3/2022"
    Dim LaFechafin = "5/3/2022"
    Dim mismos2
    Dim mismos1
    Dim verfd
    Dim vermens
    Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
    Dim ptidcli
    Dim ptcli
    Dim ptidsub
    Dim ptsub
    Dim ptidcat
    Dim ptcat
    Dim ptentrada
    Dim ptsalida
    Dim mensajeContrapt
    Dim mensajeContratpt
    ''' <summary>
    ''' Receives the grid's current DataSource so the previous result's rows can be cleared before a
    ''' new search is bound.
    ''' </summary>
    Dim dtLimpia As New DataTable
    Dim cuhay = 0
    ''' <summary>
    ''' Runs the worker search. Every filter fragment, including horascond and diassemana, must be
    ''' built before the command is constructed, because the command text is concatenated once at
    ''' that point. After that the grid is bound and its columns are set up by position, which
    ''' depends on the SELECT list order shared by all union branches.
    ''' </summary>
    Private Sub PictureBox1vp_Click_1(sender As Object, e As EventArgs) Handles PictureBox1vp.Click
        Dim FechaDesdeh As String = ""
        ' Mid on a Date converts it to its current-culture string and keeps the first 10
        ' characters, the date without the time; this text is both spliced into the SQL and
        ' converted back to Date further down.
        FechaDesdeh = Mid(DateTimePicker1VPETTSC.Value, 1, 10)

        Dim FechaHastah As String = ""
        FechaHastah = Mid(DateTimePicker2VPETTSC.Value, 1, 10)

        Me.Cursor = Cursors.WaitCursor
        ' Maps the centre name to the code compared with ctcentro and CENTRO in the query.
        ' valorCentro is not reset here, so text that matches no case leaves whatever value it
        ' already held.
        Select Case ComboBox2NPIpt.Text
            Case Is = "Madrid"
                valorCentro = "1"
            Case Is = "Guadalajara"
                valorCentro = "19"
            Case Is = "Malaga"
                valorCentro = "2"
            Case Is = "Sevilla"
                valorCentro = "3"
            Case Is = "Barcelona"
                valorCentro = "8"
            Case Is = "Bilbao"
                valorCentro = "48"
            Case Is = "Valencia"
                valorCentro = "46"
        End Select

        ' Department filter on iddpto, appended to every union branch. An unknown category, or a
        ' checked CheckBoxcatVPETT, leaves it empty so all departments pass.
        Dim buscadpto
        If CheckBoxcatVPETT.Checked = False Then
            Select Case ComboBoxcatVPETTpt.Text
                Case Is = "Sala"
                    buscadpto = " and iddpto = '1'"
                Case Is = "Cocina"
                    buscadpto = " and iddpto = '2'"
                Case Is = "Pisos"
                    buscadpto = " and iddpto = '3'"
                Case Is = "Otros"
                    buscadpto = " and iddpto > '3'"
                Case Else
                    buscadpto = ""
            End Select
        Else
            buscadpto = ""
        End If
        ' The grid is bound to the previous search's DataTable, so clearing its rows empties the
        ' grid before the new result arrives; on the first search DataSource is Nothing and the
        ' clear is skipped.
        dtLimpia = DataGridViewRPNPTM.DataSource
        If dtLimpia IsNot Nothing Then dtLimpia.Rows.Clear()
        Dim vertrab
        ' The worker-number filter is added only when TextBox1ptm has text; its value reaches SQL
        ' through the @trabajador parameter, which is added to the command after it is built.
        If TextBox1ptm.Text <> "" Then
            vertrab = " and (trabajador.trtrabajador = @trabajador)"
        Else
            vertrab = ""
        End If
        ' Always applied: every branch keeps only workers with trfijodiscontinuo = 'S'.
        verfd = " and trfijodiscontinuo = 'S'"

        Dim veirechazos As String = ""
        Dim mostrarechazo As String = ""


        ' FECHASASOCIADASTRA holds FIDESDE to FIHASTA ranges per worker. When the box is checked,
        ' only workers with a range containing the start date are kept and each row gets 'R' in
        ' the rechazo column; when it is unchecked, those workers are excluded and rechazo is
        ' empty. The same fragment ends every union branch, so the choice applies to all of them.
        If CheckBox2vr.Checked = True Then
            veirechazos = " AND cttrabajador IN ( SELECT FIIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.FECHASASOCIADASTRA 
		where FIIDTRABAJADOR = CT.cttrabajador and '" & FechaDesdeh & "' BETWEEN FIDESDE AND FIHASTA)"
            mostrarechazo = ", 'R' as rechazo"
        Else
            veirechazos = " AND cttrabajador NOT IN ( SELECT FIIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.FECHASASOCIADASTRA 
		where FIIDTRABAJADOR = CT.cttrabajador and '" & FechaDesdeh & "' BETWEEN FIDESDE AND FIHASTA)"
            mostrarechazo = " ,'' as rechazo"

        End If

        Dim lafecha As String

        ' Both conversions use the current culture, the same one that produced the text through
        ' Mid, so day and month stay in place on the round trip.
        Dim d_start As Date = FechaDesdeh
        Dim d_end As Date = FechaHastah
        ' Inclusive day count: equal start and end give 0 + 1 = 1 pass of the loop below, and an
        ' end three days after the start gives 3 + 1 = 4.
        Dim diasdif = DateDiff(DateInterval.Day, d_start, d_end) + 1
        lafecha = FechaDesdeh
        Dim diaHora = ""
        Dim numdiadesemana = 0
        Dim diassemana As String = ""
        Dim diasemana = ""
        ' Starts as Nothing; it stays empty when no day gets an hour between 0 and 24, and then
        ' the branches that use it add no hour test.
        Dim horascond
        Dim clicon
        Dim clicon2

        ' Restricts CLIENTESASOCIADOSTRA rows to the client in CliTraMensual; only branches that
        ' join that table use it.
        clicon = " and cdidcliente = '" & CliTraMensual & "'"
        clicon2 = " and cdidcliente = '" & CliTraMensual & "'"
        ' One pass per calendar day, with i counting from 1. Each pass appends that day's hour
        ' test to horascond and its weekday test to diassemana, then moves lafecha forward one
        ' day.
        For i As Long = 1 To diasdif
            ' diaHora is whatever lashoras gives for position i; a value outside 0 to 24 matches
            ' no case and adds no hour test for that day.
            diaHora = lashoras(i)

            Select Case diaHora
                Case 0
                    ' horascond starts as Nothing, which & treats as an empty string. The tests
                    ' are joined with AND, so the worker's HAHORA1 to HAHORA2 span must cover the
                    ' hour of every day. With hours 9 and 14, the span must contain both 9 and 14.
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
                ' Produces the same test as hour 0.
                Case 24
                    horascond = horascond & " AND (HAHORA1 <= '24' AND HAHORA2 >= '24')"
            End Select
            ' Weekday with its default first day numbers Sunday as 1 through Saturday as 7, and
            ' DADIASSEMANA is compared with that same numbering. lafecha is text here and is
            ' converted using the current culture.
            numdiadesemana = Weekday(lafecha)
            Select Case numdiadesemana

                Case 1
                    ' Terms are joined with OR, unlike the hour tests, so a worker qualifies if
                    ' any stored day matches any weekday in the range. Ranges longer than a week
                    ' repeat weekdays and add duplicate terms, which do not change the result.
                    diassemana = diassemana + " or DADIASSEMANA = '1'"
                Case 2
                    diassemana = diassemana + " or DADIASSEMANA = '2'"
                Case 3
                    diassemana = diassemana + " or DADIASSEMANA = '3'"
                Case 4
                    diassemana = diassemana + " or DADIASSEMANA = '4'"
                Case 5
                    diassemana = diassemana + " or DADIASSEMANA = '5'"
                Case 6
                    diassemana = diassemana + " or DADIASSEMANA = '6'"
                Case 7
                    diassemana = diassemana + " or DADIASSEMANA = '7'"



            End Select


            ' Re-formats the date as dd/MM/yyyy text so that the next pass's Weekday call gets the
            ' following day.
            lafecha = CDate(lafecha).AddDays(1).ToString("dd/MM/yyyy")
        Next
        ' Mid from position 4 drops the leading " or" of the first term, so " or DADIASSEMANA =
        ' '2' or DADIASSEMANA = '3'" becomes " and (  DADIASSEMANA = '2' or DADIASSEMANA = '3' )".
        ' Each term is 22 characters long, so the 3000-character length holds the terms for about
        ' 136 days.
        diassemana = " and ( " + Mid(diassemana, 4, 3000) + " )"
        Dim filtrolibre
        ' Unless CheckBox1Libre is checked, a worker passes only when the SUM of HORAS2 over
        ' matching RESTAURACION rows in the range is NULL. SUM returns NULL when no row matches or
        ' when every HORAS2 is NULL. Matching rows have the contract type, company 1, this centre,
        ' a fechainicio inside the range, an ESTADO other than F or C (or none) and the same
        ' worker and company.
        If CheckBox1Libre.Checked = False Then
            filtrolibre = " and (SELECT SUM(HORAS2) AS HORAS2        
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION       
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' AND      
        EMPRESA = '1' and CENTRO = '" & valorCentro &
        "'and (fechainicio >= '" & FechaDesdeh & "'  and  fechainicio  <= '" & FechaHastah & "')   
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador    and EMPRESA = ct.ctempresa) is null"
        Else
            filtrolibre = ""
        End If


        ' Eight SELECTs are joined by UNION ALL, one for each combination of whether the worker
        ' has rows in CLIENTESASOCIADOSTRA, DIASASOCIADOSTRA and HORASASOCIADASTRA: an inner join
        ' requires rows and NOT IN requires none. Each worker therefore lands in at most one
        ' branch. clicon, diassemana and horascond appear only in branches that join the matching
        ' table, so a worker with no stored entry of that kind is not filtered on it. All branches
        ' share the other filters and return the same thirteen columns in the same order.
        Dim CONSULTAAAATRABAJADOR As New SqlCommand("SELECT distinct dense_rank() over(partition by ctcatepuesto order by ctfechaini ) AS RowNum, trfijodiscontinuo,
        TRTRABAJADOR,trnombrecompleto as elnombre, ctcatepuesto,canombre, trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = '" & valorCentro & "'   
        and EMPRESA = '1' 
        and (fechainicio >= '" & FechaDesdeh & "'  and  fechainicio  <= '" & FechaHastah & "')
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador
        ) as Horas2, trnif, ctfechaini,(select COUNT (ID) from PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        where  ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
        and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO > '1/1/2022' and CENTRO = '" & valorCentro & "' 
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
        and CT.ctfechaini >= '31/3/2022' and CT.ctcpd is null  and (trabajador.trnombrecompleto like '%' + @nombre + '%')
		" & clicon & " " & horascond & "
		" & diassemana & " " & vertrab & " " & filtrolibre & " " & verfd & " " & buscadpto & " " & veirechazos & "
UNION ALL
		SELECT distinct dense_rank() over(partition by ctcatepuesto order by ctfechaini ) AS RowNum,
        trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre, ctcatepuesto,canombre, 
        trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = '" & valorCentro & "'   
        and EMPRESA = '1' 
       and (fechainicio >= '" & FechaDesdeh & "'  and  fechainicio  <= '" & FechaHastah & "')
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador
        ) as Horas2, trnif, ctfechaini,(select COUNT (ID) from PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        where  ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
        and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO > '1/1/2022' and CENTRO = '" & valorCentro & "' 
        AND IDTRABAJADOR = CT.cttrabajador and empresa = 1) AS VECES, trnombre " & mostrarechazo & "
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null)  and ctCENTRO = '" & valorCentro & "' AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador) 
        and trempresa = '1' and ctfechaini >= '31/3/2022' and ctcpd is null  " & vertrab & "  " & filtrolibre & " " & verfd & " " & buscadpto & "
         and (trabajador.trnombrecompleto like '%' + @nombre + '%') 
		AND cttrabajador NOT IN ( SELECT CDIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA 
		where CDIDTRABAJADOR = CT.cttrabajador )
		AND cttrabajador NOT IN ( SELECT DAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA 
		where DAIDTRABAJADOR = CT.cttrabajador )
		AND cttrabajador NOT IN ( SELECT HAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA 
		where HAIDTRABAJADOR = CT.cttrabajador ) " & veirechazos & "
UNION ALL
		SELECT  distinct dense_rank() over(partition by ctcatepuesto order by ctfechaini ) AS RowNum,
         trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre, ctcatepuesto,canombre, 
        trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = '" & valorCentro & "'   
        and EMPRESA = '1' 
        and (fechainicio >= '" & FechaDesdeh & "'  and  fechainicio  <= '" & FechaHastah & "') 
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador
        ) as Horas2, trnif, ctfechaini,(select COUNT (ID) from PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        where  ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
        and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO > '1/1/2022' and CENTRO = '" & valorCentro & "' 
        AND IDTRABAJADOR = CT.cttrabajador and empresa = 1) AS VECES, trnombre " & mostrarechazo & "
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		inner join PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA on CDIDTRABAJADOR = CT.cttrabajador
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) and ctCENTRO = '" & valorCentro & "' AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador) 
        and trempresa = '1' and ctfechaini >= '31/3/2022' and ctcpd is null and (trabajador.trnombrecompleto like '%' + @nombre + '%')
		" & clicon & " " & vertrab & "  " & filtrolibre & " " & verfd & " " & buscadpto & "
		AND cttrabajador NOT IN ( SELECT DAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA 
		where DAIDTRABAJADOR = CT.cttrabajador )
		AND cttrabajador NOT IN ( SELECT HAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA 
		where HAIDTRABAJADOR = CT.cttrabajador ) " & veirechazos & "
UNION ALL
		SELECT distinct  dense_rank() over(partition by ctcatepuesto order by ctfechaini ) AS RowNum,
        trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre, ctcatepuesto,canombre, 
        trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = '" & valorCentro & "'   
        and EMPRESA = '1' 
        and (fechainicio >= '" & FechaDesdeh & "'  and  fechainicio  <= '" & FechaHastah & "')
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador
        ) as Horas2, trnif, ctfechaini,(select COUNT (ID) from PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        where  ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
        and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO > '1/1/2022' and CENTRO = '" & valorCentro & "' 
        AND IDTRABAJADOR = CT.cttrabajador and empresa = 1) AS VECES, trnombre " & mostrarechazo & "
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		inner join PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA on DAIDTRABAJADOR = CT.cttrabajador
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) and ctCENTRO = '" & valorCentro & "' AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador) 
        and trempresa = '1' and ctfechaini >= '31/3/2022' and ctcpd is null and 
        (trabajador.trnombrecompleto like '%' + @nombre + '%') 
		" & diassemana & " " & vertrab & "  " & filtrolibre & " " & verfd & " " & buscadpto & "
		AND cttrabajador NOT IN ( SELECT CDIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA 
		where CDIDTRABAJADOR = CT.cttrabajador )
		AND cttrabajador NOT IN ( SELECT HAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA 
		where HAIDTRABAJADOR = CT.cttrabajador ) " & veirechazos & "
UNION ALL
		SELECT  distinct dense_rank() over(partition by ctcatepuesto order by ctfechaini ) AS RowNum,
        trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre, ctcatepuesto,canombre, 
        trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = '" & valorCentro & "'   
        and EMPRESA = '1' 
        and (fechainicio >= '" & FechaDesdeh & "'  and  fechainicio  <= '" & FechaHastah & "')
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador
        ) as Horas2, trnif, ctfechaini,(select COUNT (ID) from PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        where  ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
        and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO > '1/1/2022' and CENTRO = '" & valorCentro & "' 
        AND IDTRABAJADOR = CT.cttrabajador and empresa = 1) AS VECES, trnombre " & mostrarechazo & "
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		inner join PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA on HAIDTRABAJADOR = CT.cttrabajador
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) and ctCENTRO = '" & valorCentro & "' AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador) 
        and trempresa = '1' and ctfechaini >= '31/3/2022' and ctcpd is null and 
        (trabajador.trnombrecompleto like '%' + @nombre + '%') 
		" & horascond & " " & vertrab & "  " & filtrolibre & " " & verfd & " " & buscadpto & "
		AND cttrabajador NOT IN ( SELECT CDIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA 
		where CDIDTRABAJADOR = CT.cttrabajador )
		AND cttrabajador NOT IN ( SELECT DAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA 
		where DAIDTRABAJADOR = CT.cttrabajador ) " & veirechazos & "

UNION ALL
		SELECT  distinct dense_rank() over(partition by ctcatepuesto order by ctfechaini ) AS RowNum,
        trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre, ctcatepuesto,canombre, 
        trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = '" & valorCentro & "'   
        and EMPRESA = '1' 
        and (fechainicio >= '" & FechaDesdeh & "'  and  fechainicio  <= '" & FechaHastah & "')
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador
        ) as Horas2, trnif, ctfechaini,(select COUNT (ID) from PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        where  ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
        and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO > '1/1/2022' and CENTRO = '" & valorCentro & "' 
        AND IDTRABAJADOR = CT.cttrabajador and empresa = 1) AS VECES, trnombre " & mostrarechazo & "
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		inner join PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA on CDIDTRABAJADOR = CT.cttrabajador
		inner join PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA on HAIDTRABAJADOR = CT.cttrabajador
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) and ctCENTRO = '" & valorCentro & "' AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador) 
        and trempresa = '1' and ctfechaini >= '31/3/2022' and ctcpd is null 
        and (trabajador.trnombrecompleto like '%' + @nombre + '%') and cdidcliente = '" & CliTraMensual & "'
		" & clicon & " " & horascond & " " & vertrab & "  " & filtrolibre & " " & verfd & " " & buscadpto & "
		AND cttrabajador NOT IN ( SELECT DAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA 
		where DAIDTRABAJADOR = CT.cttrabajador ) " & veirechazos & "
		
UNION ALL
		SELECT distinct dense_rank() over(partition by ctcatepuesto order by ctfechaini ) AS RowNum,
        trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre, ctcatepuesto,canombre, 
        trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = '" & valorCentro & "'   
        and EMPRESA = '1' 
        and (fechainicio >= '" & FechaDesdeh & "'  and  fechainicio  <= '" & FechaHastah & "')
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador
        ) as Horas2, trnif, ctfechaini,(select COUNT (ID) from PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        where  ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
        and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO > '1/1/2022' and CENTRO = '" & valorCentro & "' 
        AND IDTRABAJADOR = CT.cttrabajador and empresa = 1) AS VECES, trnombre " & mostrarechazo & "
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		inner join PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA on DAIDTRABAJADOR = CT.cttrabajador
		inner join PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA on HAIDTRABAJADOR = CT.cttrabajador
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) and ctCENTRO = '" & valorCentro & "' AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador) 
        and trempresa = '1' and ctfechaini >= '31/3/2022' and ctcpd is null and (trabajador.trnombrecompleto like '%' + @nombre + '%')
		" & diassemana & " " & horascond & " " & vertrab & "  " & filtrolibre & " " & verfd & " " & buscadpto & " 
		AND cttrabajador NOT IN ( SELECT CDIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA 
		where CDIDTRABAJADOR = CT.cttrabajador ) " & veirechazos & "
		
UNION ALL
		SELECT  distinct dense_rank() over(partition by ctcatepuesto order by ctfechaini ) AS RowNum,
        trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre, ctcatepuesto,canombre, 
        trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = '" & valorCentro & "'   
        and EMPRESA = '1' 
       and (fechainicio >= '" & FechaDesdeh & "'  and  fechainicio  <= '" & FechaHastah & "')
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador
        ) as Horas2, trnif, ctfechaini,(select COUNT (ID) from PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        where  ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
        and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO > '1/1/2022' and CENTRO = '" & valorCentro & "' 
        AND IDTRABAJADOR = CT.cttrabajador and empresa = 1) AS VECES, trnombre " & mostrarechazo & "
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		inner join PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA on CDIDTRABAJADOR = CT.cttrabajador
		inner join PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA on DAIDTRABAJADOR = CT.cttrabajador
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) and ctCENTRO = '" & valorCentro & "' AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador) 
        and trempresa = '1' and ctfechaini >= '31/3/2022' and ctcpd is null 
        and (trabajador.trnombrecompleto like '%' + @nombre + '%')
		" & clicon & " " & diassemana & " " & vertrab & " " & filtrolibre & " " & verfd & " " & buscadpto & "
		AND cttrabajador NOT IN ( SELECT HAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA 
		where HAIDTRABAJADOR = CT.cttrabajador ) " & veirechazos & " ORDER BY ctfechaini", ConexionSYDANIA)
        CONSULTAAAATRABAJADOR.Parameters.AddWithValue("@trabajador", TextBox1ptm.Text)
        ' Every branch tests '%' + @nombre + '%', so an empty TextBox2ptm matches every non-null
        ' name.
        CONSULTAAAATRABAJADOR.Parameters.AddWithValue("@nombre", TextBox2ptm.Text)
        ' RowNum is a dense_rank by ctfechaini within each ctcatepuesto, computed separately in
        ' each union branch. Numbering therefore restarts per branch and per category, and equal
        ' start dates share a number. DISTINCT then collapses the repeated rows that the
        ' association joins produce, because those rows carry identical values.
        Dim TABLATRABAJADOR As New DataTable
        ' Horas2 sums HORAS2 of the worker's RESTAURACION rows inside the range for this centre
        ' and company 1, skipping ESTADO F and C. VECES counts the same kind of rows from a fixed
        ' date onward and does not stop at the range end.
        Dim adapter3 As New SqlDataAdapter(CONSULTAAAATRABAJADOR)
        ' CommandTimeout is in seconds and must be set before Fill, because Fill is what runs the
        ' command.
        CONSULTAAAATRABAJADOR.CommandTimeout = 10000
        ' Fill opens ConexionSYDANIA when it is closed and closes it again afterwards.
        adapter3.Fill(TABLATRABAJADOR)
        ' Counts result rows, not distinct workers: a worker whose several contracts or categories
        ' pass the filters shows up once per row.
        Label7cant.Text = TABLATRABAJADOR.Rows.Count
        DataGridViewRPNPTM.DataSource = TABLATRABAJADOR
        ' Column positions follow the SELECT list: 0 RowNum, 1 trfijodiscontinuo, 2 TRTRABAJADOR,
        ' 3 elnombre, 4 ctcatepuesto, 5 canombre, 6 trtelefmovil, 7 Horas2, 8 trnif, 9 ctfechaini,
        ' 10 VECES, 11 trnombre and 12 rechazo. Reordering the SELECT lists would shift every
        ' index set here.
        DataGridViewRPNPTM.Columns(0).HeaderText = "Nº"
        DataGridViewRPNPTM.Columns(0).Width = 30
        DataGridViewRPNPTM.Columns(1).HeaderText = "FD"
        DataGridViewRPNPTM.Columns(1).Width = 30
        DataGridViewRPNPTM.Columns(2).HeaderText = "SYDANIA"
        DataGridViewRPNPTM.Columns(2).Width = 50
        DataGridViewRPNPTM.Columns(3).HeaderText = "Trabajador"
        DataGridViewRPNPTM.Columns(3).Width = 180
        DataGridViewRPNPTM.Columns(4).HeaderText = "Cat"
        DataGridViewRPNPTM.Columns(4).Width = 40
        DataGridViewRPNPTM.Columns(5).HeaderText = "Categoria"
        DataGridViewRPNPTM.Columns(5).Width = 140
        DataGridViewRPNPTM.Columns(6).Visible = False
        DataGridViewRPNPTM.Columns(7).HeaderText = "Horas"
        DataGridViewRPNPTM.Columns(7).Width = 50
        DataGridViewRPNPTM.Columns(8).Visible = False
        DataGridViewRPNPTM.Columns(9).HeaderText = "Antiguedad"
        DataGridViewRPNPTM.Columns(9).Width = 80

        DataGridViewRPNPTM.Columns(10).Visible = False
        DataGridViewRPNPTM.Columns(11).Visible = False
        DataGridViewRPNPTM.Columns(12).Visible = False

        ' Colours the header cells of columns 0 to 10 inclusive, including the hidden ones in that
        ' span.
        For hh As Integer = 0 To 10 Step 1
            DataGridViewRPNPTM.Columns(hh).HeaderCell.Style.BackColor = Color.Orange
        Next

        Dim elnumt As Integer
        elnumt = DataGridViewRPNPTM.Rows.Count

        For Each ro As DataGridViewRow In DataGridViewRPNPTM.Rows

            ' Mid takes the string form of the ctfechaini value and keeps its first 10 characters,
            ' the date without the time, then writes the result back through the cell into the
            ' bound DataTable row.
            ro.Cells("ctfechaini").Value = Mid(ro.Cells("ctfechaini").Value, 1, 10)

        Next

        ' ConexionPrivavia is not opened in this method. Close on a closed SqlConnection does
        ' nothing.
        ConexionPrivavia.Close()
        ConexionSYDANIA.Close()
        ' Restores the cursor that was switched to WaitCursor at the start of the search.
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Runs whenever the end date changes. Each picker's Value text is cut into day, month and year
    ''' at fixed offsets, which requires text that starts with a two-digit day, a two-digit month
    ''' and a four-digit year separated by single characters. The parts are rejoined as yyyyMMdd, so
    ''' plain string comparison follows date order: the year decides first, then the month, then the
    ''' day.
    ''' </summary>
    Private Sub DateTimePicker2VPETTSC_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2VPETTSC.ValueChanged
        Dim DiaDesdeh As String = ""
        Dim DiaHastah As String = ""
        Dim MesDesdeh As String = ""
        Dim MesHastah As String = ""
        Dim AnyoDesdeh As String = ""
        Dim AnyoHastah As String = ""
        Dim FechaDesdeh As String = ""
        Dim FechaHastah As String = ""

        DiaDesdeh = Mid(DateTimePicker1VPETTSC.Value, 1, 2)
        DiaHastah = Mid(DateTimePicker2VPETTSC.Value, 1, 2)
        MesDesdeh = Mid(DateTimePicker1VPETTSC.Value, 4, 2)
        MesHastah = Mid(DateTimePicker2VPETTSC.Value, 4, 2)
        AnyoDesdeh = Mid(DateTimePicker1VPETTSC.Value, 7, 4)
        AnyoHastah = Mid(DateTimePicker2VPETTSC.Value, 7, 4)
        FechaDesdeh = AnyoDesdeh + MesDesdeh + DiaDesdeh
        FechaHastah = AnyoHastah + MesHastah + DiaHastah
        ' If the end is now before the start, the start is moved to the end date. That assignment
        ' raises DateTimePicker1VPETTSC_ValueChanged, which then finds the two dates equal and
        ' changes nothing, so the handlers do not call each other endlessly.
        If FechaHastah < FechaDesdeh Then
            FechaHastah = DiaHastah + "/" + MesHastah + "/" + AnyoHastah
            DateTimePicker1VPETTSC.Value = FechaHastah
        End If
    End Sub

    ''' <summary>
    ''' Counterpart of the end-date handler: it uses the same slicing and yyyyMMdd comparison, but
    ''' when the start passes the end it moves the end forward to the start.
    ''' </summary>
    Private Sub DateTimePicker1VPETTSC_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1VPETTSC.ValueChanged
        Dim DiaDesdeh As String = ""
        Dim DiaHastah As String = ""
        Dim MesDesdeh As String = ""
        Dim MesHastah As String = ""
        Dim AnyoDesdeh As String = ""
        Dim AnyoHastah As String = ""
        Dim FechaDesdeh As String = ""
        Dim FechaHastah As String = ""

        DiaDesdeh = Mid(DateTimePicker1VPETTSC.Value, 1, 2)
        DiaHastah = Mid(DateTimePicker2VPETTSC.Value, 1, 2)
        MesDesdeh = Mid(DateTimePicker1VPETTSC.Value, 4, 2)
        MesHastah = Mid(DateTimePicker2VPETTSC.Value, 4, 2)
        AnyoDesdeh = Mid(DateTimePicker1VPETTSC.Value, 7, 4)
        AnyoHastah = Mid(DateTimePicker2VPETTSC.Value, 7, 4)
        FechaDesdeh = AnyoDesdeh + MesDesdeh + DiaDesdeh
        FechaHastah = AnyoHastah + MesHastah + DiaHastah
        ' Setting DateTimePicker2VPETTSC raises its handler, which sees equal dates and stops.
        ' Together the two handlers keep the start no later than the end, which gives the search a
        ' day count of at least 1.
        If FechaDesdeh > FechaHastah Then
            FechaDesdeh = DiaDesdeh + "/" + MesDesdeh + "/" + AnyoDesdeh
            DateTimePicker2VPETTSC.Value = FechaDesdeh
        End If
    End Sub

    ''' <summary>
    ''' Empty: nothing is prepared before the first search, which reads all of its inputs from the
    ''' controls when clicked.
    ''' </summary>
    Private Sub BuscarTrabajadorMensual_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
