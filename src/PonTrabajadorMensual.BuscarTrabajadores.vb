' Searches for the workers who fit the date range from finiTraMensual to ffinTraMensual and shows
' them in DataGridViewRPNPTM. The click handler turns the form's check boxes, combo and text boxes
' into SQL fragments. If CheckBox2ptm is checked, it runs a plain query on TRABAJADOR for workers
' whose trfijodiscontinuo is 'N' or null. Otherwise it runs a UNION ALL over contracts, filtered
' by client, weekday and hour. Both queries return the same eleven columns in the same order, and
' MostrarTrabajadores labels them by position. The method also reads class fields set elsewhere:
' the range, client and subclient, lashoras, EMPRESAPT, valorCentro, ModoSG2 and the two
' connections.
Imports System.Data.SqlClient
Imports system.Drawing.Color
Partial Public Class PonTrabajadorMensual
    Inherits System.Windows.Forms.Form

    Private Sub PictureBox1vp_Click(sender As Object, e As EventArgs) Handles PictureBox1vp.Click

        ' The wait cursor is set back to the default at the end of the method and on both early
        ' exits after the empty-result prompt.
        Cursor = Cursors.WaitCursor


        ' The department fragment is only spliced into the contract query, not into the plain
        ' worker query. When CheckBoxcatVPETT is checked, every department is included. Combo text
        ' that is not one of the four listed names also leaves departments unfiltered.
        Dim buscadpto As Object
        If CheckBoxcatVPETT.Checked = False Then
            Select Case ComboBoxcatVPETTpt.Text
                Case "Sala"
                    buscadpto = " and iddpto = '1'"
                Case "Cocina"
                    buscadpto = " and iddpto = '2'"
                Case "Pisos"
                    buscadpto = " and iddpto = '3'"
                Case "Otros"
                    ' "Otros" is the only case that takes a range rather than one value: every
                    ' iddpto above 3.
                    buscadpto = " and iddpto > '3'"
                Case Else
                    buscadpto = ""
            End Select
        Else
            buscadpto = ""
        End If

        ' dtLimpia is a class field that takes the table now bound to the grid. Clearing its rows
        ' empties the visible results before the new query runs, so stale rows are gone even if
        ' the search fails or ends at the empty-result prompt. The first search has no bound
        ' table, so the Nothing check skips the clear.
        dtLimpia = DataGridViewRPNPTM.DataSource

        If dtLimpia Is Nothing = False Then
            dtLimpia.Rows.Clear()
        End If

        Dim vertrab As Object
        ' A worker code in TextBox1ptm narrows both queries to that single worker and company. Its
        ' value goes in through @trabajador, so the typed text is never spliced into the SQL.
        If Not TextBox1ptm.Text = "" Then
            vertrab = " and (trabajador.trtrabajador = @trabajador AND TREMPRESA = @empresa)"
        Else
            vertrab = ""
        End If


        ' vermens and verfd are class fields rebuilt on each click. verfd limits the contract
        ' query to rows whose trfijodiscontinuo is 'S'.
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
        ' When both boxes are checked, both fragments are cleared. Because CheckBox2ptm is then
        ' checked, control still takes the plain worker query below.
        If CheckBox2ptm.Checked = True And CheckBox3ptm.Checked = True Then
            vermens = ""
            verfd = ""
        End If
        ' The count is inclusive of both ends. For a range from the 1st to the 7th of a month,
        ' DateDiff gives 6 and diferenciaDias is 7, so the loop visits seven days and reads
        ' lashoras(1) through lashoras(7).
        Dim diferenciaDias As Long = DateDiff(DateInterval.Day, finiTraMensual, ffinTraMensual) + 1


        ' lafecha is typed Object because it starts as the range start and, after the first pass,
        ' holds the dd/MM/yyyy text built at the end of the loop.
        Dim lafecha As Object = finiTraMensual
        Dim lashorasvp As String = ""
        Dim numdiadesemana As Integer = 0
        Dim diassemana As String = ""
        Dim horascond As Object
        ' One pass per day of the range, reading lashoras at indexes 1 to diferenciaDias. Every hour adds
        ' another AND, so a single HORASASOCIADASTRA row must pass the HAHORA1/HAHORA2 check for
        ' every requested hour. For hours 9 and 14, the same row must pass both the '9' and the
        ' '14' checks. Hour 0 is matched as 24. A value outside 0 to 24 adds nothing, and a
        ' repeated hour only repeats a condition. If no hour matches at all, horascond stays Nothing
        ' and adds no text to the SQL.
        For i = 1 To diferenciaDias
            ' lashoras needs an entry at every index from 1 to diferenciaDias. Its text is
            ' compared with the integer Case values after numeric conversion, so "9" and "09" both
            ' reach Case 9.
            lashorasvp = lashoras(i)
            Select Case lashorasvp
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
            ' With Sunday as the first day, Weekday returns 1 for Sunday through 7 for Saturday,
            ' and the digit written into the SQL is that number. A range that starts on a Monday
            ' therefore adds '2' first.
            numdiadesemana = Weekday(lafecha, Microsoft.VisualBasic.FirstDayOfWeek.Sunday)
            Select Case numdiadesemana
                Case 1
                    ' Unlike the hours, the weekdays are joined with OR: a DIASASOCIADOSTRA row
                    ' qualifies if its day is any weekday in the range. A range longer than a week
                    ' repeats each weekday, which does not change the match.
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
            ' lafecha goes back to text in dd/MM/yyyy form and is parsed again by CDate and Weekday
            ' on the next pass, so the round trip relies on the current culture reading the day
            ' before the month.
            lafecha = CDate(lafecha).AddDays(1).ToString("dd/MM/yyyy")
        Next
        ' Mid from position 4 drops the leading " or" of the first term, and the parentheses keep
        ' the OR chain apart from the surrounding ANDs. A Sunday-to-Monday range gives " and (
        ' DADIASSEMANA = '1' or DADIASSEMANA = '2' )". Each term is 22 characters, so 31 days make
        ' 682, well within the 3000 limit.
        diassemana = " and ( " + Mid(diassemana, 4, 3000) + " )"
        If CheckBox2ptm.Checked = True Then
            ' This fragment is appended to the WHERE clause. SUM over no matching rows is NULL, so
            ' with CheckBox1Libre checked only workers with no 'DIARIO DE CONTRATO' HORAS2 in the
            ' range for this company and centre remain. Rows in state 'F' or 'C' are not counted.
            Dim filtrolibre As Object
            If CheckBox1Libre.Checked = True Then
                filtrolibre = " and (SELECT SUM(HORAS2) AS HORAS2       " + vbCrLf +
                                "        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION       " + vbCrLf +
                                "        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' AND      " + vbCrLf +
                                "        EMPRESA = @empresa and CENTRO = @centro and (fechainicio >= @fini  and  fechainicio  <= @ffin)   " + vbCrLf +
                                "        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = trtrabajador    and EMPRESA = trempresa) is null"
            Else
                filtrolibre = ""
            End If
            ' The blank literals for client, category and ctfechaini, plus the fixed 'N', pad this
            ' query to the same eleven columns as the contract query, so MostrarTrabajadores can
            ' label either one. ModoSG2 is spliced into the database name, so it selects which
            ' PRIVAVIA database the Horas2 subquery reads. Horas2 uses the same sum as the
            ' CheckBox1Libre filter.
            Dim cmd As New SqlCommand("SELECT 'N' as trfijodiscontinuo,TRTRABAJADOR,TRNOMBRECOMPLETO as elnombre,
            '' as ctcliente,'' as clnombre, '' as ctcatepuesto,'' as canombre, trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = @centro   
        and EMPRESA = @empresa 
        and (fechainicio >= @fini  and  fechainicio  <= @ffin) 
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = trtrabajador and EMPRESA = trempresa
        ) as Horas2, trnif, '' as ctfechaini
        FROM TRABAJADOR WHERE (trestructura = 'N' or trestructura is null) 
            AND (trTRABAJADOR is NOT null)  AND (trfijodiscontinuo is null or trfijodiscontinuo = 'N') and
            (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trnombrecompleto like N'%' + @nombre + N'%') and trempresa = @empresa 
            " & vertrab & " and trempresa = @empresa " & filtrolibre & "
            ORDER BY TRNOMBRECOMPLETO", ConexionSYDANIA)
            ' Appending "" turns a Nothing field into an empty string, so each parameter gets a
            ' string value instead of a null reference. The dates also travel as text, and SQL
            ' Server converts them when it compares them with fechainicio.
            cmd.Parameters.AddWithValue("@empresa", EMPRESAPT & "")
            cmd.Parameters.AddWithValue("@centro", valorCentro & "")
            cmd.Parameters.AddWithValue("@fini", finiTraMensual & "")
            cmd.Parameters.AddWithValue("@ffin", ffinTraMensual & "")
            ' The name filter is LIKE with a wildcard on both sides, so an empty TextBox2ptm
            ' matches every name.
            cmd.Parameters.AddWithValue("@nombre", TextBox2ptm.Text)
            ' Added even when vertrab is empty; a declared parameter that the text never uses is simply
            ' ignored.
            cmd.Parameters.AddWithValue("@trabajador", TextBox1ptm.Text)
            Dim dt As New DataTable()
            Dim da As New SqlDataAdapter(cmd)
            ' When the connection is closed, SqlDataAdapter.Fill opens it and closes it again
            ' itself. The query does not depend on an earlier Open.
            da.Fill(dt)

            ' The row count is converted to text for the label, and it is set before the grid is
            ' bound.
            Label7cant.Text = dt.Rows.Count

            MostrarTrabajadores(dt)
        Else

            ' This variant differs from the one above only in the column it correlates on:
            ' CT.cttrabajador, which the contract join keeps equal to trtrabajador. It is spliced
            ' into all eight branches of the UNION ALL.
            Dim filtrolibre As Object

            If CheckBox1Libre.Checked = True Then
                filtrolibre = " and (SELECT SUM(HORAS2) AS HORAS2        " + vbCrLf +
                                "        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION       " + vbCrLf +
                                "        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' AND      " + vbCrLf +
                                "        EMPRESA = @empresa and CENTRO = @centro and (fechainicio >= @fini  and  fechainicio  <= @ffin)   " + vbCrLf +
                                "        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) AND IDTRABAJADOR = CT.cttrabajador and empresa = @empresa    and EMPRESA = ct.ctempresa) is null"
            Else
                filtrolibre = ""
            End If

            ' Eight SELECTs joined by UNION ALL, one for each combination of the three tables
            ' CLIENTESASOCIADOSTRA, DIASASOCIADOSTRA and HORASASOCIADASTRA. For each table, a
            ' branch either inner-joins it and applies its filter (client and subclient, diassemana,
            ' horascond) or requires the worker to have no rows there through NOT IN. A worker
            ' therefore lands in exactly one branch. A table with no rows for that worker leaves
            ' that dimension unrestricted. A worker whose client rows are only for other clients,
            ' or whose day or hour rows fail the filters, appears in no branch at all. DISTINCT
            ' works per branch and removes the duplicates the joins multiply out, but separate
            ' contracts still give separate rows. The final ORDER BY sorts the whole union by
            ' ctfechaini. A new filter must go into all eight branches, or workers in the branches
            ' without it escape it.
            Dim cmdCPD As New SqlCommand("SELECT distinct trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre,ctcliente,clnombre, ctcatepuesto,canombre, 
        trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = @centro   
        and EMPRESA = @empresa 
        and (fechainicio >= @fini  and  fechainicio  <= @ffin)
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) AND IDTRABAJADOR = CT.cttrabajador and empresa = @empresa
        ) as Horas2, trnif, ctfechaini
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		inner join PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA on CDIDTRABAJADOR = CT.cttrabajador and CDIDCLIENTE = @cliente and CDIDSUBCLIENTE = @subcliente
		inner join PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA on DAIDTRABAJADOR = CT.cttrabajador
		inner join PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA on HAIDTRABAJADOR = CT.cttrabajador
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND CT.CTEMPRESA = @empresa  and ct.ctcentro = @centro AND
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador)  and ct.ctcentro = @centro 
        and CT.ctfechaini >= '31/3/2022' and CT.ctcpd is null  and (trabajador.trnombrecompleto like N'%' + @nombre + N'%')
		and cdidcliente = @cliente " & horascond & "
		" & diassemana & " " & vertrab & " " & filtrolibre & " " & verfd & " " & buscadpto & "
UNION ALL
		SELECT distinct trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre,ctcliente,clnombre, ctcatepuesto,canombre, 
        trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = @centro   
        and EMPRESA = @empresa 
       and (fechainicio >= @fini  and  fechainicio  <= @ffin)
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) AND IDTRABAJADOR = CT.cttrabajador and empresa = @empresa
        ) as Horas2, trnif, ctfechaini
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador) and ct.ctcentro = @centro  
        and trempresa = @empresa and ctfechaini >= '31/3/2022' and ctcpd is null  " & vertrab & "  " & filtrolibre & " " & verfd & " " & buscadpto & "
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
        and EMPRESA = @empresa 
        and (fechainicio >= @fini  and  fechainicio  <= @ffin) 
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) AND IDTRABAJADOR = CT.cttrabajador and empresa = @empresa
        ) as Horas2, trnif, ctfechaini
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		inner join PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA on CDIDTRABAJADOR = CT.cttrabajador and CDIDCLIENTE = @cliente and CDIDSUBCLIENTE = @subcliente
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador) and ct.ctcentro = @centro  
        and trempresa = @empresa and ctfechaini >= '31/3/2022' and ctcpd is null and (trabajador.trnombrecompleto like N'%' + @nombre + N'%')
		and cdidcliente = @cliente  " & vertrab & "  " & filtrolibre & " " & verfd & " " & buscadpto & "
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
        and EMPRESA = @empresa 
        and (fechainicio >= @fini  and  fechainicio  <= @ffin)
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) AND IDTRABAJADOR = CT.cttrabajador and empresa = @empresa
        ) as Horas2, trnif, ctfechaini
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		inner join PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA on DAIDTRABAJADOR = CT.cttrabajador
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador) and ct.ctcentro = @centro  
        and trempresa = @empresa and ctfechaini >= '31/3/2022' and ctcpd is null and (trabajador.trnombrecompleto like N'%' + @nombre + N'%')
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
        and EMPRESA = @empresa 
        and (fechainicio >= @fini  and  fechainicio  <= @ffin)
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) AND IDTRABAJADOR = CT.cttrabajador and empresa = @empresa
        ) as Horas2, trnif, ctfechaini
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		inner join PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA on HAIDTRABAJADOR = CT.cttrabajador
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador) and ct.ctcentro = @centro  
        and trempresa = @empresa and ctfechaini >= '31/3/2022' and ctcpd is null and (trabajador.trnombrecompleto like N'%' + @nombre + N'%')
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
        and EMPRESA = @empresa 
        and (fechainicio >= @fini  and  fechainicio  <= @ffin)
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) AND IDTRABAJADOR = CT.cttrabajador and empresa = @empresa
        ) as Horas2, trnif, ctfechaini
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		inner join PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA on CDIDTRABAJADOR = CT.cttrabajador and CDIDCLIENTE = @cliente and CDIDSUBCLIENTE = @subcliente
		inner join PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA on HAIDTRABAJADOR = CT.cttrabajador
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador) and ct.ctcentro = @centro  
        and trempresa = @empresa and ctfechaini >= '31/3/2022' and ctcpd is null and (trabajador.trnombrecompleto like N'%' + @nombre + N'%')
		and cdidcliente = @cliente " & horascond & " " & vertrab & "  " & filtrolibre & " " & verfd & " " & buscadpto & "
		AND cttrabajador NOT IN ( SELECT DAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA 
		where DAIDTRABAJADOR = CT.cttrabajador )
		
UNION ALL
		SELECT distinct  trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre,ctcliente,clnombre, ctcatepuesto,canombre, 
        trtelefmovil  
        ,(SELECT SUM(HORAS2) AS HORAS2
        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION
        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' 
        and CENTRO = @centro   
        and EMPRESA = @empresa 
        and (fechainicio >= @fini  and  fechainicio  <= @ffin)
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) AND IDTRABAJADOR = CT.cttrabajador and empresa = @empresa
        ) as Horas2, trnif, ctfechaini
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		inner join PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA on DAIDTRABAJADOR = CT.cttrabajador
		inner join PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA on HAIDTRABAJADOR = CT.cttrabajador
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador) and ct.ctcentro = @centro  
        and trempresa = @empresa and ctfechaini >= '31/3/2022' and ctcpd is null and (trabajador.trnombrecompleto like N'%' + @nombre + N'%')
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
        and EMPRESA = @empresa 
       and (fechainicio >= @fini  and  fechainicio  <= @ffin)
        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) AND IDTRABAJADOR = CT.cttrabajador and empresa = @empresa
        ) as Horas2, trnif, ctfechaini
        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa
        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente
        inner join catego on ctcatepuesto = cacodigo
        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto
		inner join PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA on CDIDTRABAJADOR = CT.cttrabajador and CDIDCLIENTE = @cliente and CDIDSUBCLIENTE = @subcliente
		inner join PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA on DAIDTRABAJADOR = CT.cttrabajador
        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador) and ct.ctcentro = @centro  
        and trempresa = @empresa and ctfechaini >= '31/3/2022' and ctcpd is null and (trabajador.trnombrecompleto like N'%' + @nombre + N'%')
		and cdidcliente = @cliente " & diassemana & " " & vertrab & " " & filtrolibre & " " & verfd & " " & buscadpto & "
		AND cttrabajador NOT IN ( SELECT HAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA 
		where HAIDTRABAJADOR = CT.cttrabajador ) ORDER BY ctfechaini", ConexionSYDANIA)
            ' Beyond the plain query's parameters, the contract query also needs @cliente and
            ' @subcliente. They are compared with CDIDCLIENTE and CDIDSUBCLIENTE in every branch
            ' that joins CLIENTESASOCIADOSTRA, and @cliente is also checked through cdidcliente.
            cmdCPD.Parameters.AddWithValue("@empresa", EMPRESAPT & "")
            cmdCPD.Parameters.AddWithValue("@centro", valorCentro & "")
            cmdCPD.Parameters.AddWithValue("@fini", finiTraMensual & "")
            cmdCPD.Parameters.AddWithValue("@ffin", ffinTraMensual & "")
            cmdCPD.Parameters.AddWithValue("@cliente", CliTraMensual & "")
            cmdCPD.Parameters.AddWithValue("@subcliente", SubTraMensual & "")
            cmdCPD.Parameters.AddWithValue("@nombre", TextBox2ptm.Text)
            cmdCPD.Parameters.AddWithValue("@trabajador", TextBox1ptm.Text)

            Dim dtCPD As New DataTable()
            Dim daCPD As New SqlDataAdapter(cmdCPD)
            ' CommandTimeout is in seconds and is read when Fill executes. Setting it after the
            ' adapter is built still applies, because the adapter wraps this same command object.
            cmdCPD.CommandTimeout = 10000
            daCPD.Fill(dtCPD)

            ' This count includes every row of all eight branches. A worker with several contracts
            ' in the range counts once per contract row.
            Label7cant.Text = dtCPD.Rows.Count

            ' An empty result is treated as "no fijo discontinuo workers in these categories". The
            ' prompt offers to switch the form to the mode that shows any worker.
            If dtCPD.Rows.Count = 0 Then

                Dim msg = MsgBox("No ha fijos discontinuos disponible en ese grupo de categorias. se va a activar en modo de ver cualquier trabajador", vbYesNo, "¿Es correcto?")
                ' Yes unchecks and disables CheckBox3ptm and checks CheckBox2ptm. No puts the FD
                ' mode back. Either way the method exits without running another search, so the
                ' grid keeps its cleared rows until the next click.
                If msg = MsgBoxResult.Yes Then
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


            ' This is only reached when at least one row came back, so the grid is never bound to
            ' an empty contract result.
            MostrarTrabajadores(dtCPD)
        End If
        ' SqlConnection.Close does nothing on a connection that is already closed, so these calls
        ' are harmless after Fill has closed ConexionSYDANIA itself.
        ConexionPrivavia.Close()
        ConexionSYDANIA.Close()
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Shows a search's workers. Headers and widths are set by position, following the SELECT
    ''' column order that both searches share: eleven columns, of which 7 (trtelefmovil) and 9
    ''' (trnif) stay hidden. Reordering the SELECT moves every header, and an index past 10 throws.
    ''' </summary>
    Private Sub MostrarTrabajadores(tabla As DataTable)
        ' Binding generates the grid's columns in the DataTable's column order. Every index below
        ' therefore refers to a position in the SELECT list, not to a column name.
        DataGridViewRPNPTM.DataSource = tabla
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
        ' Column 7 is trtelefmovil. It stays in the bound table, so code that reads the selected
        ' row can still use it while it is hidden.
        DataGridViewRPNPTM.Columns(7).Visible = False
        ' Column 8 is the Horas2 subquery. It is empty, not zero, when the worker has no counted
        ' hours in the range.
        DataGridViewRPNPTM.Columns(8).HeaderText = "Horas"
        DataGridViewRPNPTM.Columns(8).Width = 50
        ' Column 9 is trnif. Like the phone number, it is hidden but kept in the data.
        DataGridViewRPNPTM.Columns(9).Visible = False
        ' Column 10 is ctfechaini, which the contract query also uses to sort the whole union. The
        ' plain query fills it with an empty string.
        DataGridViewRPNPTM.Columns(10).HeaderText = "Antiguedad"
        DataGridViewRPNPTM.Columns(10).Width = 80
        ' The loop colours all eleven headers, hidden ones included. Orange comes from the
        ' System.Drawing.Color import at the top. A header BackColor only shows when the grid's
        ' EnableHeadersVisualStyles is off.
        For j = 0 To 10
            DataGridViewRPNPTM.Columns(j).HeaderCell.Style.BackColor = Orange
        Next
    End Sub


End Class
