' Runs a worker search for one centre over a date range and shows the result in
' DataGridViewRPNPTM. Button3_Click turns the form's controls and the class fields finiTraMensual,
' ffinTraMensual, CliTraMensual, HoraNuevPet and ModoSG2 into SQL text fragments. These cover
' centre, department, contract type, worker, weekdays, hour and booked hours. It pastes the
' fragments into an eight-branch UNION ALL query, fills a DataTable through a SqlDataAdapter, and
' then sets grid headers, widths and colours by column position. Those fields must be set before
' the click, and valorCentro, vermens, verfd and dtLimpia keep their values on the form between
' clicks.
Imports System.Data.SqlClient
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports Microsoft.Reporting.WinForms
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Security.Cryptography.SHA1
Imports System.Data.OleDb

Partial Public Class PonTrabajadorMensual2
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The steps run in a fixed order: build every filter fragment, then the command text that
    ''' embeds them, then the parameters, then the fill and the grid formatting. The formatting at
    ''' the end assumes the column order of the SELECT lists. Each fragment is either empty or
    ''' starts with ' and ' (or ' AND '). That lets any of them follow other conditions in a WHERE
    ''' clause without breaking its syntax.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' The wait cursor stays until the last statement of the method puts the default one back.
        Cursor = Cursors.WaitCursor
        ' Maps the centre name in ComboBox2NPIpt to the code compared with ct.ctcentro and with
        ' CENTRO in the booking subqueries. For text that matches none of the four names,
        ' valorCentro keeps whatever value it already held from an earlier click or from elsewhere
        ' in the class.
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
        ' buscadpto ends up empty or holding one department condition. The contract-type fragment
        ' vermens is appended to it later, so it carries both filters into every branch.
        Dim buscadpto As String
        ' A checked CheckBoxcatVPETT means all departments, and the combo box is then ignored.
        ' When it is unchecked, the name chosen in ComboBoxcatVPETTpt picks an iddpto condition:
        ' Sala 1, Cocina 2, Pisos 3.
        If Not CheckBoxcatVPETT.Checked = True Then
            Select Case ComboBoxcatVPETTpt.Text
                Case Is = "Sala"
                    buscadpto = " and iddpto = '1'"
                Case Is = "Cocina"
                    buscadpto = " and iddpto = '2'"
                Case Is = "Pisos"
                    buscadpto = " and iddpto = '3'"
                Case Is = "Otros"
                    ' Otros takes every department code above 3 rather than a single one; the
                    ' literal is quoted like the others.
                    buscadpto = " and iddpto > '3'"
                ' Any other text, including no selection at all, adds no department filter.
                Case Else
                    buscadpto = ""
            End Select
        Else
            ' With the box checked the fragment is empty, so the department plays no part in the
            ' search.
            buscadpto = ""
        End If

        ' Empties the grid's previous result table before the new search. CType gives Nothing when
        ' DataSource is Nothing, as on the first click, and the check below then skips the clear.
        dtLimpia = CType(DataGridViewRPNPTM.DataSource, DataTable)
        If Not dtLimpia Is Nothing Then
            dtLimpia.Rows.Clear()
        End If

        Dim vertrab As String
        ' A worker code in TextBox1ptm narrows the search to that exact code through @trabajador.
        ' With the box empty the fragment is empty, and the parameter is still added but never
        ' referenced.
        If Not TextBox1ptm.Text = "" Then
            vertrab = " and (trabajador.trtrabajador = @trabajador)"
        Else
            vertrab = ""
        End If
        ' CheckBox2ptm alone keeps workers whose trfijodiscontinuo is 'N' or null.
        If CheckBox2ptm.Checked = True Then
            vermens = " and (trfijodiscontinuo = 'N' or trfijodiscontinuo is null)"
        Else
            vermens = ""
        End If
        ' CheckBox3ptm alone keeps only workers marked 'S'.
        If CheckBox3ptm.Checked = True Then
            verfd = " and trfijodiscontinuo = 'S'"
        Else
            verfd = ""
        End If
        ' With both boxes checked, both fragments are cleared, so the result is the same as with
        ' neither box checked: no filter on trfijodiscontinuo. This test must come after the two
        ' above, because it overrides what they set.
        If CheckBox2ptm.Checked = True And CheckBox3ptm.Checked = True Then
            vermens = ""
            verfd = ""
        End If
        ' vermens reaches the query only inside buscadpto, while verfd is placed separately in
        ' each branch. Example: with Cocina chosen and only CheckBox2ptm checked, buscadpto
        ' becomes ' and iddpto = '2' and (trfijodiscontinuo = 'N' or trfijodiscontinuo is null)'.
        buscadpto &= vermens

        Dim diferenciaDias As Long
        ' The day count includes both ends: the 1st to the 7th of a month gives a DateDiff of 6,
        ' plus 1, so 7 passes. If the end date is before the start date, diferenciaDias is 0 or less, the
        ' loop never runs and diassemana stays empty.
        diferenciaDias = DateDiff(DateInterval.Day, CDate(finiTraMensual), CDate(ffinTraMensual)) + 1

        ' lafecha starts as the stored start date. Each pass of the loop below replaces it with
        ' the next day's text, so after the loop it holds the day after the end date.
        Dim lafecha As Object = finiTraMensual

        ' diassemana collects one ' or DADIASSEMANA = ...' term per day in the range; the leading
        ' ' or' is removed once the loop ends.
        Dim diassemana As String = ""
        Dim numdiadesemana As Integer = 0

        Dim muestradia As String = ""
        Dim trocear As String = ""

        Dim clicon As Object
        Dim clicon2 As Object
        ' clicon limits the joined CLIENTESASOCIADOSTRA rows to the client in @cliente. In the
        ' branches that join that table, a worker tied only to other clients is therefore dropped.
        clicon = " and cdidcliente = @cliente"
        clicon2 = " and cdidcliente = @cliente"

        Dim horascond As Object
        ' Hour 0 is matched as 24, the same as hour 24. The worker's window from HAHORA1 to
        ' HAHORA2 must contain the hour, with both ends included. For a value outside 0 to 24,
        ' horascond stays Nothing, which concatenates as an empty string, so no hour filter is applied.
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

        ' Makes one pass per day of the inclusive range. Each day adds a term even when its
        ' weekday is already listed, so a 14-day range lists every weekday twice; repeated terms
        ' inside an OR change nothing. Example: Friday, Saturday, Sunday give ' or DADIASSEMANA =
        ' '6' or DADIASSEMANA = '7' or DADIASSEMANA = '1''.
        For Contador = 1 To diferenciaDias

            ' With Sunday as the first day of the week, Weekday returns 1 for Sunday through 7 for
            ' Saturday. DADIASSEMANA values are matched on that numbering.
            numdiadesemana = Weekday(lafecha, FirstDayOfWeek.Sunday)

            ' Weekday returns only 1 to 7, so exactly one case matches on each pass, and each case
            ' appends the number it tests.
            Select Case numdiadesemana
                Case Is = 1
                    diassemana = diassemana + " or DADIASSEMANA = '1'"
                Case Is = 2
                    diassemana = diassemana + " or DADIASSEMANA = '2'"
                Case Is = 3
                    diassemana = diassemana + " or DADIASSEMANA = '3'"
                Case Is = 4
                    diassemana = diassemana + " or DADIASSEMANA = '4'"
                Case Is = 5
                    diassemana = diassemana + " or DADIASSEMANA = '5'"
                Case Is = 6
                    diassemana = diassemana + " or DADIASSEMANA = '6'"
                Case Is = 7
                    diassemana = diassemana + " or DADIASSEMANA = '7'"
            End Select

            ' lafecha is stored as day-first text and CDate parses it again on the next pass. This
            ' only walks the right days when the current culture reads dd/MM/yyyy day first.
            lafecha = CDate(lafecha).AddDays(1).ToString("dd/MM/yyyy")

        Next Contador

        ' Mid from position 4 drops the three leading characters ' or' and wraps the rest in
        ' parentheses. Example: a Sunday-to-Monday range becomes ' and (  DADIASSEMANA = '1' or
        ' DADIASSEMANA = '2' )'. The parentheses keep these ORs from mixing with the ANDs around
        ' them in each WHERE clause.
        diassemana = " and ( " + Mid(diassemana, 4, 3000) + " )"


        ' When active, this keeps only workers with no qualifying bookings in the range. The
        ' subquery sums HORAS2 over 'DIARIO DE CONTRATO' rows for the same centre and company with
        ' fechainicio between @fini and @ffin and ESTADO not F or C, or null. SUM over no rows
        ' gives NULL, so 'is null' passes a worker with no such rows. A worker whose matching rows
        ' all have a null HORAS2 passes as well.
        Dim filtrolibre As Object
        ' Checking CheckBox1Libre turns this filter off, so workers who already have bookings in
        ' the range are listed too.
        If CheckBox1Libre.Checked = False Then
            filtrolibre = " and (SELECT SUM(HORAS2) AS HORAS2        " & vbCrLf &
                    "        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION       " & vbCrLf &
                    "        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' AND      " & vbCrLf &
                    "        EMPRESA = '1' and CENTRO = '" & valorCentro & "'and (fechainicio >= @fini  and  fechainicio  <= @ffin)   " & vbCrLf &
                    "        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador    and EMPRESA = ct.ctempresa) is null"
        Else
            ' Empty fragment: no condition on existing bookings in any branch.
            filtrolibre = ""
        End If

        ' Eight SELECT branches joined by UNION ALL cover every combination of the three
        ' association tables for client, weekday and hour. A worker who has rows in one of these
        ' tables is joined to it and must pass its filter. A worker with no rows there is kept out
        ' of that join by NOT IN, so that filter does not restrict them. The branches are, in
        ' order: all three tables, none, client only, days only, hours only, client with hours,
        ' days with hours, client with days. Every branch must return the same columns in the same
        ' order, because the grid headers are set by position. DENSE_RANK is computed per branch,
        ' so Num restarts at 1 in each branch. The final ORDER BY sorts the whole union by
        ' contract start. ModoSG2 is appended to the database name in every PRIVAVIA reference, so
        ' all of those references must change together.
        Dim cmd As New SqlCommand("SELECT distinct DENSE_RANK() OVER(ORDER BY ctfechaini,TRTRABAJADOR,cthorhas1) AS RowNum, trfijodiscontinuo," & vbCrLf &
                              "        TRTRABAJADOR,trnombrecompleto as elnombre,ctcliente,clnombre, ctcatepuesto,canombre, trtelefmovil  " & vbCrLf &
                              "        ,(SELECT SUM(HORAS2) AS HORAS2" & vbCrLf &
                              "        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION" & vbCrLf &
                              "        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' " & vbCrLf &
                              "        and CENTRO = '" & valorCentro & "'   " & vbCrLf &
                              "        and EMPRESA = '1' " & vbCrLf &
                              "        and (fechainicio >= @fini  and  fechainicio  <= @ffin)" & vbCrLf &
                              "        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador" & vbCrLf &
                              "        ) as Horas2, trnif, ctfechaini,(select COUNT (ID) from PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION" & vbCrLf &
                              "        where IDCLIENTE = @cliente AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)" & vbCrLf &
                              "        and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO > '1/1/2022'" & vbCrLf &
                              "        AND IDTRABAJADOR = CT.cttrabajador and empresa = 1) AS VECES" & vbCrLf &
                              "        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa" & vbCrLf &
                              "        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente" & vbCrLf &
                              "        inner join catego on ctcatepuesto = cacodigo" & vbCrLf &
                              "        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto" & vbCrLf &
                              "		inner join PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA on CDIDTRABAJADOR = CT.cttrabajador " & vbCrLf &
                              "		inner join PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA on DAIDTRABAJADOR = CT.cttrabajador" & vbCrLf &
                              "		inner join PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA on HAIDTRABAJADOR = CT.cttrabajador" & vbCrLf &
                              "        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND CT.CTEMPRESA = '1'  and ct.ctcentro = '" & valorCentro & "'AND" & vbCrLf &
                              "        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador) " & vbCrLf &
                              "        and CT.ctfechaini >= '31/3/2022' and CT.ctcpd is null  and (trabajador.trnombrecompleto like N'%' + @nombre + N'%')" & vbCrLf &
                              "		" & clicon & " " & horascond & vbCrLf &
                              "		" & diassemana & " " & vertrab & " " & filtrolibre & " " & verfd & " " & buscadpto & vbCrLf &
                              "UNION ALL" & vbCrLf &
                              "		SELECT distinct DENSE_RANK() OVER(ORDER BY ctfechaini,TRTRABAJADOR,cthorhas1) AS RowNum," & vbCrLf &
                              "        trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre,ctcliente,clnombre, ctcatepuesto,canombre, " & vbCrLf &
                              "        trtelefmovil  " & vbCrLf &
                              "        ,(SELECT SUM(HORAS2) AS HORAS2" & vbCrLf &
                              "        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION" & vbCrLf &
                              "        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' " & vbCrLf &
                              "        and CENTRO = '" & valorCentro & "'   " & vbCrLf &
                              "        and EMPRESA = '1' " & vbCrLf &
                              "       and (fechainicio >= @fini  and  fechainicio  <= @ffin)" & vbCrLf &
                              "        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador" & vbCrLf &
                              "        ) as Horas2, trnif, ctfechaini,(select COUNT (ID) from PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION" & vbCrLf &
                              "        where IDCLIENTE = @cliente AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)" & vbCrLf &
                              "        and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO > '1/1/2022'" & vbCrLf &
                              "        AND IDTRABAJADOR = CT.cttrabajador and empresa = 1) AS VECES" & vbCrLf &
                              "        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa" & vbCrLf &
                              "        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente" & vbCrLf &
                              "        inner join catego on ctcatepuesto = cacodigo" & vbCrLf &
                              "        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto" & vbCrLf &
                              "		" & vbCrLf &
                              "        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND " & vbCrLf &
                              "        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador)  and ct.ctcentro = '" & valorCentro & "' " & vbCrLf &
                              "        and trempresa = '1' and ctfechaini >= '31/3/2022' and ctcpd is null  " & vertrab & "  " & filtrolibre & " " & verfd & " " & buscadpto & vbCrLf &
                              "         and (trabajador.trnombrecompleto like N'%' + @nombre + N'%') " & vbCrLf &
                              "		AND cttrabajador NOT IN ( SELECT CDIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA " & vbCrLf &
                              "		where CDIDTRABAJADOR = CT.cttrabajador )" & vbCrLf &
                              "		AND cttrabajador NOT IN ( SELECT DAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA " & vbCrLf &
                              "		where DAIDTRABAJADOR = CT.cttrabajador )" & vbCrLf &
                              "		AND cttrabajador NOT IN ( SELECT HAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA " & vbCrLf &
                              "		where HAIDTRABAJADOR = CT.cttrabajador )" & vbCrLf &
                              "UNION ALL" & vbCrLf &
                              "		SELECT  distinct DENSE_RANK() OVER(ORDER BY ctfechaini,TRTRABAJADOR,cthorhas1) AS RowNum," & vbCrLf &
                              "         trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre,ctcliente,clnombre, ctcatepuesto,canombre, " & vbCrLf &
                              "        trtelefmovil  " & vbCrLf &
                              "        ,(SELECT SUM(HORAS2) AS HORAS2" & vbCrLf &
                              "        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION" & vbCrLf &
                              "        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' " & vbCrLf &
                              "        and CENTRO = '" & valorCentro & "'   " & vbCrLf &
                              "        and EMPRESA = '1' " & vbCrLf &
                              "        and (fechainicio >= @fini  and  fechainicio  <= @ffin) " & vbCrLf &
                              "        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador" & vbCrLf &
                              "        ) as Horas2, trnif, ctfechaini,(select COUNT (ID) from PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION" & vbCrLf &
                              "        where IDCLIENTE = @cliente AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)" & vbCrLf &
                              "        and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO > '1/1/2022'" & vbCrLf &
                              "        AND IDTRABAJADOR = CT.cttrabajador and empresa = 1) AS VECES" & vbCrLf &
                              "        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa" & vbCrLf &
                              "        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente" & vbCrLf &
                              "        inner join catego on ctcatepuesto = cacodigo" & vbCrLf &
                              "        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto" & vbCrLf &
                              "		inner join PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA on CDIDTRABAJADOR = CT.cttrabajador" & vbCrLf &
                              "        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND " & vbCrLf &
                              "        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador)  and ct.ctcentro = '" & valorCentro & "' " & vbCrLf &
                              "        and trempresa = '1' and ctfechaini >= '31/3/2022' and ctcpd is null and (trabajador.trnombrecompleto like N'%' + @nombre + N'%')" & vbCrLf &
                              "		" & clicon & " " & vertrab & "  " & filtrolibre & " " & verfd & " " & buscadpto & vbCrLf &
                              "		AND cttrabajador NOT IN ( SELECT DAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA " & vbCrLf &
                              "		where DAIDTRABAJADOR = CT.cttrabajador )" & vbCrLf &
                              "		AND cttrabajador NOT IN ( SELECT HAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA " & vbCrLf &
                              "		where HAIDTRABAJADOR = CT.cttrabajador )" & vbCrLf &
                              "UNION ALL" & vbCrLf &
                              "		SELECT distinct  DENSE_RANK() OVER(ORDER BY ctfechaini,TRTRABAJADOR,cthorhas1) AS RowNum," & vbCrLf &
                              "        trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre,ctcliente,clnombre, ctcatepuesto,canombre, " & vbCrLf &
                              "        trtelefmovil  " & vbCrLf &
                              "        ,(SELECT SUM(HORAS2) AS HORAS2" & vbCrLf &
                              "        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION" & vbCrLf &
                              "        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' " & vbCrLf &
                              "        and CENTRO = '" & valorCentro & "'   " & vbCrLf &
                              "        and EMPRESA = '1' " & vbCrLf &
                              "        and (fechainicio >= @fini  and  fechainicio  <= @ffin)" & vbCrLf &
                              "        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador" & vbCrLf &
                              "        ) as Horas2, trnif, ctfechaini,(select COUNT (ID) from PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION" & vbCrLf &
                              "        where IDCLIENTE = @cliente AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)" & vbCrLf &
                              "        and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO > '1/1/2022'" & vbCrLf &
                              "        AND IDTRABAJADOR = CT.cttrabajador and empresa = 1) AS VECES" & vbCrLf &
                              "        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa" & vbCrLf &
                              "        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente" & vbCrLf &
                              "        inner join catego on ctcatepuesto = cacodigo" & vbCrLf &
                              "        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto" & vbCrLf &
                              "		inner join PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA on DAIDTRABAJADOR = CT.cttrabajador" & vbCrLf &
                              "        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND " & vbCrLf &
                              "        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador)  and ct.ctcentro = '" & valorCentro & "' " & vbCrLf &
                              "        and trempresa = '1' and ctfechaini >= '31/3/2022' and ctcpd is null and " & vbCrLf &
                              "        (trabajador.trnombrecompleto like N'%' + @nombre + N'%') " & vbCrLf &
                              "		" & diassemana & " " & vertrab & "  " & filtrolibre & " " & verfd & " " & buscadpto & vbCrLf &
                              "		AND cttrabajador NOT IN ( SELECT CDIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA " & vbCrLf &
                              "		where CDIDTRABAJADOR = CT.cttrabajador )" & vbCrLf &
                              "		AND cttrabajador NOT IN ( SELECT HAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA " & vbCrLf &
                              "		where HAIDTRABAJADOR = CT.cttrabajador )" & vbCrLf &
                              "UNION ALL" & vbCrLf &
                              "		SELECT  distinct DENSE_RANK() OVER(ORDER BY ctfechaini,TRTRABAJADOR,cthorhas1) AS RowNum," & vbCrLf &
                              "        trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre,ctcliente,clnombre, ctcatepuesto,canombre, " & vbCrLf &
                              "        trtelefmovil  " & vbCrLf &
                              "        ,(SELECT SUM(HORAS2) AS HORAS2" & vbCrLf &
                              "        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION" & vbCrLf &
                              "        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' " & vbCrLf &
                              "        and CENTRO = '" & valorCentro & "'   " & vbCrLf &
                              "        and EMPRESA = '1' " & vbCrLf &
                              "        and (fechainicio >= @fini  and  fechainicio  <= @ffin)" & vbCrLf &
                              "        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador" & vbCrLf &
                              "        ) as Horas2, trnif, ctfechaini,(select COUNT (ID) from PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION" & vbCrLf &
                              "        where IDCLIENTE = @cliente AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)" & vbCrLf &
                              "        and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO > '1/1/2022'" & vbCrLf &
                              "        AND IDTRABAJADOR = CT.cttrabajador and empresa = 1) AS VECES" & vbCrLf &
                              "        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa" & vbCrLf &
                              "        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente" & vbCrLf &
                              "        inner join catego on ctcatepuesto = cacodigo" & vbCrLf &
                              "        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto" & vbCrLf &
                              "		inner join PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA on HAIDTRABAJADOR = CT.cttrabajador" & vbCrLf &
                              "        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND " & vbCrLf &
                              "        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador)  and ct.ctcentro = '" & valorCentro & "' " & vbCrLf &
                              "        and trempresa = '1' and ctfechaini >= '31/3/2022' and ctcpd is null and " & vbCrLf &
                              "        (trabajador.trnombrecompleto like N'%' + @nombre + N'%') " & vbCrLf &
                              "		" & horascond & " " & vertrab & "  " & filtrolibre & " " & verfd & " " & buscadpto & vbCrLf &
                              "		AND cttrabajador NOT IN ( SELECT CDIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA " & vbCrLf &
                              "		where CDIDTRABAJADOR = CT.cttrabajador )" & vbCrLf &
                              "		AND cttrabajador NOT IN ( SELECT DAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA " & vbCrLf &
                              "		where DAIDTRABAJADOR = CT.cttrabajador )" & vbCrLf &
                              "" & vbCrLf &
                              "UNION ALL" & vbCrLf &
                              "		SELECT  distinct DENSE_RANK() OVER(ORDER BY ctfechaini,TRTRABAJADOR,cthorhas1) AS RowNum," & vbCrLf &
                              "        trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre,ctcliente,clnombre, ctcatepuesto,canombre, " & vbCrLf &
                              "        trtelefmovil  " & vbCrLf &
                              "        ,(SELECT SUM(HORAS2) AS HORAS2" & vbCrLf &
                              "        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION" & vbCrLf &
                              "        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' " & vbCrLf &
                              "        and CENTRO = '" & valorCentro & "'   " & vbCrLf &
                              "        and EMPRESA = '1' " & vbCrLf &
                              "        and (fechainicio >= @fini  and  fechainicio  <= @ffin)" & vbCrLf &
                              "        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador" & vbCrLf &
                              "        ) as Horas2, trnif, ctfechaini,(select COUNT (ID) from PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION" & vbCrLf &
                              "        where IDCLIENTE = @cliente AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)" & vbCrLf &
                              "        and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO > '1/1/2022'" & vbCrLf &
                              "        AND IDTRABAJADOR = CT.cttrabajador and empresa = 1) AS VECES" & vbCrLf &
                              "        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa" & vbCrLf &
                              "        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente" & vbCrLf &
                              "        inner join catego on ctcatepuesto = cacodigo" & vbCrLf &
                              "        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto" & vbCrLf &
                              "		inner join PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA on CDIDTRABAJADOR = CT.cttrabajador" & vbCrLf &
                              "		inner join PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA on HAIDTRABAJADOR = CT.cttrabajador" & vbCrLf &
                              "        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND " & vbCrLf &
                              "        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador)  and ct.ctcentro = '" & valorCentro & "' " & vbCrLf &
                              "        and trempresa = '1' and ctfechaini >= '31/3/2022' and ctcpd is null " & vbCrLf &
                              "        and (trabajador.trnombrecompleto like N'%' + @nombre + N'%') and cdidcliente = @cliente" & vbCrLf &
                              "		" & clicon & " " & horascond & " " & vertrab & "  " & filtrolibre & " " & verfd & " " & buscadpto & vbCrLf &
                              "		AND cttrabajador NOT IN ( SELECT DAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA " & vbCrLf &
                              "		where DAIDTRABAJADOR = CT.cttrabajador )" & vbCrLf &
                              "		" & vbCrLf &
                              "UNION ALL" & vbCrLf &
                              "		SELECT distinct DENSE_RANK() OVER(ORDER BY ctfechaini,TRTRABAJADOR,cthorhas1) AS RowNum," & vbCrLf &
                              "        trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre,ctcliente,clnombre, ctcatepuesto,canombre, " & vbCrLf &
                              "        trtelefmovil  " & vbCrLf &
                              "        ,(SELECT SUM(HORAS2) AS HORAS2" & vbCrLf &
                              "        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION" & vbCrLf &
                              "        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' " & vbCrLf &
                              "        and CENTRO = '" & valorCentro & "'   " & vbCrLf &
                              "        and EMPRESA = '1' " & vbCrLf &
                              "        and (fechainicio >= @fini  and  fechainicio  <= @ffin)" & vbCrLf &
                              "        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador" & vbCrLf &
                              "        ) as Horas2, trnif, ctfechaini,(select COUNT (ID) from PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION" & vbCrLf &
                              "        where IDCLIENTE = @cliente AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)" & vbCrLf &
                              "        and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO > '1/1/2022'" & vbCrLf &
                              "        AND IDTRABAJADOR = CT.cttrabajador and empresa = 1) AS VECES" & vbCrLf &
                              "        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa" & vbCrLf &
                              "        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente" & vbCrLf &
                              "        inner join catego on ctcatepuesto = cacodigo" & vbCrLf &
                              "        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto" & vbCrLf &
                              "		inner join PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA on DAIDTRABAJADOR = CT.cttrabajador" & vbCrLf &
                              "		inner join PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA on HAIDTRABAJADOR = CT.cttrabajador" & vbCrLf &
                              "        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND " & vbCrLf &
                              "        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador)  and ct.ctcentro = '" & valorCentro & "' " & vbCrLf &
                              "        and trempresa = '1' and ctfechaini >= '31/3/2022' and ctcpd is null and (trabajador.trnombrecompleto like N'%' + @nombre + N'%')" & vbCrLf &
                              "		" & diassemana & " " & horascond & " " & vertrab & "  " & filtrolibre & " " & verfd & " " & buscadpto & " " & vbCrLf &
                              "		AND cttrabajador NOT IN ( SELECT CDIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA " & vbCrLf &
                              "		where CDIDTRABAJADOR = CT.cttrabajador )" & vbCrLf &
                              "		" & vbCrLf &
                              "UNION ALL" & vbCrLf &
                              "		SELECT  distinct DENSE_RANK() OVER(ORDER BY ctfechaini,TRTRABAJADOR,cthorhas1) AS RowNum," & vbCrLf &
                              "        trfijodiscontinuo,TRTRABAJADOR,trnombrecompleto as elnombre,ctcliente,clnombre, ctcatepuesto,canombre, " & vbCrLf &
                              "        trtelefmovil  " & vbCrLf &
                              "        ,(SELECT SUM(HORAS2) AS HORAS2" & vbCrLf &
                              "        FROM PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION" & vbCrLf &
                              "        WHERE TIPOCONTRATO = 'DIARIO DE CONTRATO' " & vbCrLf &
                              "        and CENTRO = '" & valorCentro & "'   " & vbCrLf &
                              "        and EMPRESA = '1' " & vbCrLf &
                              "       and (fechainicio >= @fini  and  fechainicio  <= @ffin)" & vbCrLf &
                              "        AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) and IDTRABAJADOR = ct.cttrabajador" & vbCrLf &
                              "        ) as Horas2, trnif, ctfechaini,(select COUNT (ID) from PRIVAVIA" & ModoSG2 & ".DBO.RESTAURACION" & vbCrLf &
                              "        where IDCLIENTE = @cliente AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)" & vbCrLf &
                              "        and TIPOCONTRATO = 'DIARIO DE CONTRATO' AND FECHAINICIO > '1/1/2022'" & vbCrLf &
                              "        AND IDTRABAJADOR = CT.cttrabajador and empresa = 1) AS VECES" & vbCrLf &
                              "        FROM TRABAJADOR inner join contra ct on trtrabajador = cttrabajador and ctempresa = trempresa" & vbCrLf &
                              "        inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente" & vbCrLf &
                              "        inner join catego on ctcatepuesto = cacodigo" & vbCrLf &
                              "        inner join PRIVAVIA" & ModoSG2 & ".DBO.EnlaceDptoCat on IDCATEGORIA = ctcatepuesto" & vbCrLf &
                              "		inner join PRIVAVIA" & ModoSG2 & ".DBO.CLIENTESASOCIADOSTRA on CDIDTRABAJADOR = CT.cttrabajador" & vbCrLf &
                              "		inner join PRIVAVIA" & ModoSG2 & ".DBO.DIASASOCIADOSTRA on DAIDTRABAJADOR = CT.cttrabajador" & vbCrLf &
                              "        WHERE  (trestructura = 'N'  or trestructura is null)  AND (trTRABAJADOR is NOT null) AND " & vbCrLf &
                              "        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trtrabaJADOR = CT.cttrabajador)  and ct.ctcentro = '" & valorCentro & "' " & vbCrLf &
                              "        and trempresa = '1' and ctfechaini >= '31/3/2022' and ctcpd is null " & vbCrLf &
                              "        and (trabajador.trnombrecompleto like N'%' + @nombre + N'%')" & vbCrLf &
                              "		" & clicon & " " & diassemana & " " & vertrab & " " & filtrolibre & " " & verfd & " " & buscadpto & vbCrLf &
                              "		AND cttrabajador NOT IN ( SELECT HAIDTRABAJADOR from  PRIVAVIA" & ModoSG2 & ".DBO.HORASASOCIADASTRA " & vbCrLf &
                              "		where HAIDTRABAJADOR = CT.cttrabajador ) ORDER BY ctfechaini", ConexionSYDANIA)
        ' The parameter names must match those written into the command text above. AddWithValue
        ' types each parameter from its .NET value, so all five are sent as strings.
        cmd.Parameters.AddWithValue("@trabajador", TextBox1ptm.Text)
        ' The query wraps @nombre in '%' wildcards. An empty TextBox2ptm therefore matches every
        ' worker whose trnombrecompleto is not null, and any other text matches names that contain
        ' it.
        cmd.Parameters.AddWithValue("@nombre", TextBox2ptm.Text)
        ' Concatenating with "" turns Nothing into an empty string, so the parameter always
        ' carries a value. It feeds the clicon filter and the VECES count in every branch.
        cmd.Parameters.AddWithValue("@cliente", CliTraMensual & "")
        ' The range limits go to the server as text, not as dates. SQL Server converts them when
        ' comparing with fechainicio, so how they are read depends on the server's date settings.
        cmd.Parameters.AddWithValue("@fini", CStr(finiTraMensual & ""))
        cmd.Parameters.AddWithValue("@ffin", CStr(ffinTraMensual & ""))

        ' dt is a new table on every click; it replaces the one cleared earlier as the grid's
        ' source.
        Dim dt As New DataTable

        ' Fill opens the connection if it is closed and closes it again afterwards; a connection
        ' that was already open is left open.
        Dim adaptador As New SqlDataAdapter(cmd)
        ' Set before Fill so that it applies. 10000 seconds gives the many correlated subqueries a
        ' long time before a timeout exception is raised.
        cmd.CommandTimeout = 10000
        ' Fill runs the whole UNION ALL and creates one DataTable column per SELECT column, in
        ' order.
        adaptador.Fill(dt)

        ' Counts result rows, not distinct workers. The branches exclude each other by the three
        ' association tables, so one worker lands in only one branch, but he still appears once
        ' per contract row that passes the filters.
        Label7cant.Text = dt.Rows.Count




        ' Fires only when nothing is found and neither the worker code nor the name box was used.
        ' A search narrowed by either box never shows the message or changes the controls.
        If dt.Rows.Count = 0 And TextBox1ptm.Text = "" And TextBox2ptm.Text = "" Then
            MsgBox("Se va a activar el 4º paso")
            ' Re-enables this same button and CheckBox2ptm for the next step.
            Button3.Enabled = True
            CheckBox2ptm.Enabled = True
        End If


        ' After binding, the formatting below treats the grid columns in SELECT order: RowNum,
        ' trfijodiscontinuo, TRTRABAJADOR, elnombre, ctcliente, clnombre, ctcatepuesto, canombre,
        ' trtelefmovil, Horas2, trnif, ctfechaini, VECES.
        DataGridViewRPNPTM.DataSource = dt

        ' Num shows the DENSE_RANK value. Because of that, equal Num values can belong to
        ' different workers that came from different branches.
        DataGridViewRPNPTM.Columns(0).HeaderText = "Num"
        DataGridViewRPNPTM.Columns(0).Width = 30

        ' FD shows trfijodiscontinuo, the flag tested by the CheckBox2ptm and CheckBox3ptm
        ' filters.
        DataGridViewRPNPTM.Columns(1).HeaderText = "FD"
        DataGridViewRPNPTM.Columns(1).Width = 30

        ' Column 2 is the worker code TRTRABAJADOR, the value matched by TextBox1ptm.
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

        ' Column 8, trtelefmovil, stays in the table but is hidden.
        DataGridViewRPNPTM.Columns(8).Visible = False
        ' Column 9 is the Horas2 sum for the range. Its conditions match the free-hours subquery,
        ' so every row shows it empty whenever CheckBox1Libre is unchecked.
        DataGridViewRPNPTM.Columns(9).HeaderText = "Horas"
        DataGridViewRPNPTM.Columns(9).Width = 50
        ' Column 10, trnif, is hidden as well.
        DataGridViewRPNPTM.Columns(10).Visible = False
        ' Column 11 is ctfechaini, the contract start that the final ORDER BY sorts on.
        DataGridViewRPNPTM.Columns(11).HeaderText = "Antiguedad"
        DataGridViewRPNPTM.Columns(11).Width = 80
        ' Column 12 is VECES: a count of bookings for @cliente with the same type and status
        ' tests, from a fixed cut-off date onward and not limited to the search range.
        DataGridViewRPNPTM.Columns(12).HeaderText = "Turnos"
        DataGridViewRPNPTM.Columns(12).Width = 40


        ' Runs over indexes 0 to 12, which covers all 13 columns, hidden ones included.
        For cpd = 0 To 12
            DataGridViewRPNPTM.Columns(cpd).HeaderCell.Style.BackColor = Color.Orange
        Next cpd
        ' Only the Turnos column is centred.
        DataGridViewRPNPTM.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter


        ' Finds VECES by column name, so this loop does not depend on the position of that column.
        For Each dni As DataGridViewRow In DataGridViewRPNPTM.Rows


            ' COUNT returns a number for every result row. Trim turns it into text, and only an
            ' exact "0" matches.
            If Trim(dni.Cells("VECES").Value) = "0" Then

                ' Only zero-count cells get a white fore colour; all other cells keep the default
                ' style.
                dni.Cells("VECES").Style.ForeColor = Color.White
            End If


        Next


        ' Closes both shared connections. ConexionPrivavia is not used by this method, and closing
        ' a connection that is already closed has no effect.
        ConexionPrivavia.Close()
        ConexionSYDANIA.Close()
        ' Restores the normal cursor once the grid has been filled and formatted.
        Cursor = Cursors.Default
    End Sub

End Class
