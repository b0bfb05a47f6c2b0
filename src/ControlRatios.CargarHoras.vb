' Loads the hours-control grid for a date range when the button is clicked. It filters by centre,
' and optionally by client and by worker, and shows either one row per order or one row per PISOS
' line. The handler builds the SQL text from optional fragments, binds every parameter, fills a
' DataTable and binds it to DataGridViewratios. It then sets headers by column position, which
' assumes the edit button column sits at index 0. Finally it rounds each HORASTOTAL value to a
' quarter hour, sums produced and contracted hours into two labels, and has ColorearHoras colour
' each hours cell against the contract.
Imports System.Data.SqlClient

Partial Public Class ControlRatios
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs the whole search on each click. Every exit path (missing client, failed connection,
    ''' failed query, normal end) puts back the default cursor set below.
    ''' </summary>
    Private Sub Button1u_Click(sender As Object, e As EventArgs) Handles Button1u.Click

        Me.Cursor = Cursors.WaitCursor

        ' Empties the table already bound to the grid before anything else, so a failed connection
        ' or query leaves an empty grid rather than the previous results. The Nothing check covers
        ' the first search, when no table is bound yet.
        dtLimpia = DataGridViewratios.DataSource
        If dtLimpia IsNot Nothing Then
            dtLimpia.Rows.Clear()
        End If

        valorCentror = ComboBoxcentrat.SelectedValue

        Dim cliconsult As Object

        ' Pads the client code to three characters because the query compares it with characters 2
        ' to 4 of ZONA: "7" becomes "007" and "42" becomes "042". Length is measured on the
        ' untrimmed text, and a code longer than three characters leaves cliconsult as Nothing,
        ' which is bound as an empty string.
        If Len(TextBox11VPETTr.Text) > 0 Then
            If Len(TextBox11VPETTr.Text) = 2 Then
                cliconsult = "0" & TextBox11VPETTr.Text
            End If
            If Len(TextBox11VPETTr.Text) = 1 Then
                cliconsult = "00" & TextBox11VPETTr.Text
            End If
            If Len(TextBox11VPETTr.Text) = 3 Then
                cliconsult = TextBox11VPETTr.Text
            End If
        End If

        Dim valiz As String = ""
        Dim valder As String = ""
        Dim extraTr As String = ""

        ' The worker filter is spliced into the SQL only when a worker code is typed.
        ' @idtrabajador is bound in every case and is simply unused when the fragment is absent.
        If TextBoxTTIrt.Text.Trim <> "" Then

            extraTr = " and IDTRABAJADOR = @idtrabajador"

        End If

        ' Two client filters are needed because the query matches rows in two ways: company-1 rows
        ' through ZONA (valiz) and rows of the form's company through IDCLIENTE (valder). With
        ' CheckBoxSinCli ticked, both fragments are empty and every client of the centre is
        ' returned.
        If CheckBoxSinCli.Checked = False Then
            valiz = " SUBSTRING(ZONA,2,3) = @cliconsult And "
            valder = " and IDCLIENTE = @idcliente"
        Else
            valiz = ""
            valder = ""
        End If

        ' A client is required unless the no-client box is ticked. This check runs before any
        ' connection is opened.
        If TextBox11VPETTr.Text.Trim() = "" And CheckBoxSinCli.Checked = False Then

            MsgBox("Hay que seleccionar un cliente", vbCritical + vbOKOnly)
            Me.Cursor = Cursors.Default

        Else



            Dim connec As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
            ' An open failure is swallowed here. The State test below then decides whether to go
            ' on, so the user sees a message instead of an exception.
            Try
                connec.Open()
            Catch ex As Exception
            End Try
            If connec.State = ConnectionState.Open Then
            Else
                MsgBox("No se ha podido conectar al servidor", vbCritical + vbOKOnly)
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            ' The unticked box gives one row per order with summed hours. The ticked box gives the
            ' per-line view in the Else branch.
            If CheckBoxdesagup.Checked = False Then

                Dim ordena As Object

                ' Groups by order id and worker/day and sums HORASTOTAL over the order's PISOS
                ' lines. It keeps only 'DIARIO DE CONTRATO' orders with a worker, a state other
                ' than C or F, and an IDLABOR between '599' and '800' compared as text. Tiempo is
                ' the minutes from the latest Entrada to the latest Salida signature in FIRMAS,
                ' shown as HH:MM. DifTiempo subtracts contract hours times 60 and prefixes '-'
                ' when negative: 450 worked minutes against an 8-hour contract gives -30, shown as
                ' "-00:30".
                ordena = "SELECT FECHAINICIO,IDTRABAJADOR,TRABAJADOR,categoria, IDCLIENTE,clnombre,cclnombre, max(horas) as contrato,
         sum(convert(numeric(10,2),pisos.HORASTOTAL ))  as HORASTOTAL,OBSERVARATIO1,OBSERVARATIO2,id,max(pisos.CONCILIADO)
         ,CONVERT(VARCHAR(5),
    DATEADD(
        MINUTE,
        DATEDIFF(
            MINUTE,
            (SELECT MAX(HORAREAL) 
             FROM FIRMAS 
             WHERE IDPEDIDO = ID 
               AND TIPO LIKE 'Entrada   '),
            (SELECT MAX(HORAREAL) 
             FROM FIRMAS 
             WHERE IDPEDIDO = ID 
               AND TIPO LIKE 'Salida    ')
        ),
        '00:00'
    )
, 108) AS Tiempo       ,CASE 
  WHEN 
    -- calculo en minutos: trabajados - contrato*60
    DATEDIFF(
      MINUTE,
      (SELECT MAX(HORAREAL) FROM FIRMAS WHERE IDPEDIDO = id AND TIPO = 'Entrada'),
      (SELECT MAX(HORAREAL) FROM FIRMAS WHERE IDPEDIDO = id AND TIPO = 'Salida')
    )
    - MAX(horas)*60 < 0
  THEN
    '-' 
    + CONVERT(VARCHAR(5),
        DATEADD(
          MINUTE,
          ABS(
            DATEDIFF(
              MINUTE,
              (SELECT MAX(HORAREAL) FROM FIRMAS WHERE IDPEDIDO = id AND TIPO = 'Entrada'),
              (SELECT MAX(HORAREAL) FROM FIRMAS WHERE IDPEDIDO = id AND TIPO = 'Salida')
            )
            - MAX(horas)*60
          ),
          0
        ),
        108
      )
  ELSE
    CONVERT(VARCHAR(5),
      DATEADD(
        MINUTE,
        DATEDIFF(
          MINUTE,
          (SELECT MAX(HORAREAL) FROM FIRMAS WHERE IDPEDIDO = id AND TIPO = 'Entrada'),
          (SELECT MAX(HORAREAL) FROM FIRMAS WHERE IDPEDIDO = id AND TIPO = 'Salida')
        )
        - MAX(horas)*60,
        0
      ),
      108
    )
END AS DifTiempo
        FROM RESTAURACION 
		INNER JOIN PISOS ON RESTAURACION.ID = PISOS.IDPETICION 
		INNER JOIN no3001.dbo.valuni ON pisos.IDLABOR = valuni.vucodigo  
		inner join no3001.dbo.clientes on IDCLIENTE = clcodigo and 
        clcentro = centro and clempresa = EMPRESA     
        inner join no3001.dbo.cencli on IDCLIENTE = cclcodigo and cclcentro = centro and cclempresa = EMPRESA  and cclcentrocliente = IDSUBCLIENTE
		WHERE    (FECHAINICIO >= @fechadesde and FECHAINICIO <= @fechahasta) and  ((RESTAURACION. ESTADO <> 'C' and ESTADO <> 'F')  OR RESTAURACION.ESTADO IS NULL) 
		AND TIPOCONTRATO = 'DIARIO DE CONTRATO' AND (RESTAURACION.TRABAJADOR IS NOT NULL) 
		and (PISOS.idlabor > '599' and PISOS.idlabor < '800' ) AND TIPOCONTRATO = 'DIARIO DE CONTRATO' " & extraTr & " --and pisos.HABITACIONES > 0
        And ((" & valiz & " SUBSTRING(ZONA,1,1) = @empant and RESTAURACION.EMPRESA = 1 AND RESTAURACION.CENTRO = @centro) or 
        (RESTAURACION.EMPRESA = @empant AND RESTAURACION.CENTRO = @centro " & valder & "))
		group by IDTRABAJADOR,TRABAJADOR, IDCLIENTE,clnombre,cclnombre,FECHAINICIO,categoria,OBSERVARATIO1,OBSERVARATIO2,id
		order by FECHAINICIO,trabajador"

                ' Both branches bind the same seven parameters. The SQL in each branch uses only
                ' those whose fragment was spliced in.
                Dim commandver As New SqlCommand(ordena, connec)
                ' The dates are sent as the first ten characters of the picker value's text form,
                ' which is the date without its time part. The range is inclusive at both ends.
                commandver.Parameters.AddWithValue("@fechadesde", Mid(DateTimePickerratios.Value, 1, 10))
                commandver.Parameters.AddWithValue("@fechahasta", Mid(DateTimePickerratios2.Value, 1, 10))
                commandver.Parameters.AddWithValue("@empant", If(Convert.ToString(empant), ""))
                commandver.Parameters.AddWithValue("@centro", If(Convert.ToString(valorCentror), ""))
                commandver.Parameters.AddWithValue("@idtrabajador", TextBoxTTIrt.Text.Trim)
                commandver.Parameters.AddWithValue("@cliconsult", If(cliconsult, ""))
                commandver.Parameters.AddWithValue("@idcliente", TextBox11VPETTr.Text.Trim)
                Dim dataAdaptver As New SqlDataAdapter(commandver)
                Dim dataTableutili As New DataTable
                ' The timeout is set before Fill, and the adapter runs this same command object.
                commandver.CommandTimeout = 100
                Try
                    ' On a query error the message includes the server text, the connection is
                    ' closed, and the handler leaves with the grid emptied.
                    dataAdaptver.Fill(dataTableutili)
                Catch ex As Exception
                    MsgBox("No se ha podido obtener los datos disponibles" & vbLf & ex.Message, vbCritical + vbOKOnly)
                    Me.Cursor = Cursors.Default
                    connec.Close()
                    Exit Sub
                End Try

                DataGridViewratios.DataSource = Nothing
                DataGridViewratios.DataSource = dataTableutili

                ' contaCOM2r keeps BotMODIFICARr from being inserted again on later clicks.
                ' Because that button column is at index 0, every index below is the SELECT
                ' position plus one.
                If contaCOM2r = 0 Then
                    DataGridViewratios.Columns.Insert(0, BotMODIFICARr)
                    contaCOM2r = 1
                End If

                ' In this view columns 1 to 13 follow the SELECT order. Column 12 is the hidden
                ' order id. Tiempo and DifTiempo at 14 and 15 keep their SQL names as headers.
                DataGridViewratios.Columns(1).HeaderText = "Fecha"
                DataGridViewratios.Columns(1).Width = 80

                DataGridViewratios.Columns(2).HeaderText = "SYDANIA"
                DataGridViewratios.Columns(2).Width = 50

                DataGridViewratios.Columns(3).HeaderText = "Trabajador"
                DataGridViewratios.Columns(3).Width = 220

                DataGridViewratios.Columns(4).HeaderText = "Categoría"
                DataGridViewratios.Columns(4).Width = 150

                DataGridViewratios.Columns(5).HeaderText = "Cli"
                DataGridViewratios.Columns(5).Width = 40

                DataGridViewratios.Columns(6).HeaderText = "Cliente"
                DataGridViewratios.Columns(6).Width = 150

                DataGridViewratios.Columns(7).HeaderText = "Subcliente"
                DataGridViewratios.Columns(7).Width = 150

                DataGridViewratios.Columns(8).HeaderText = "Cont"
                DataGridViewratios.Columns(8).Width = 40

                DataGridViewratios.Columns(9).HeaderText = "Horas"
                DataGridViewratios.Columns(9).Width = 50

                DataGridViewratios.Columns(10).HeaderText = "Ob Responsable"
                DataGridViewratios.Columns(10).Width = 250

                DataGridViewratios.Columns(11).HeaderText = "Ob Coordinadora"
                DataGridViewratios.Columns(11).Width = 250

                DataGridViewratios.Columns(12).Visible = False

                DataGridViewratios.Columns(13).HeaderText = "Concil"
                DataGridViewratios.Columns(13).Width = 30

                DataGridViewratios.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                DataGridViewratios.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                DataGridViewratios.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                DataGridViewratios.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                DataGridViewratios.Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                ' The bound 15 covers the button plus the fifteen result columns. It must change
                ' if the SELECT list changes.
                For conta As Integer = 0 To 15
                    DataGridViewratios.Columns(conta).HeaderCell.Style.BackColor = Color.Orange
                Next

                Dim trab As String = ""
                Dim numerotrab As Integer = 0
                Dim horatot As String = "0"
                Dim horcontra As String = "0"
                Dim valmax1 As Decimal = 0
                Dim valmax2 As Decimal = 0
                For Each row As DataGridViewRow In DataGridViewratios.Rows

                    ' A null HORASTOTAL cannot be turned into a String, so the catch sets it to 0.
                    ' That row then skips rounding and both totals but is still passed to
                    ' ColorearHoras.
                    Try
                        horatot = row.Cells("HORASTOTAL").Value
                    Catch ex As Exception
                        horatot = 0
                    End Try
                    horcontra = row.Cells("contrato").Value
                    Dim arraatot(2) As String
                    ' The string is compared numerically, so only positive hours are rounded and
                    ' added to the totals.
                    If horatot > 0 Then
                        Dim cadtot As String = horatot
                        ' The split expects the decimal's text form to use a comma separator. A
                        ' numeric(10,2) value always has two decimals, so 7.83 becomes "7,83",
                        ' giving "7" and "83".
                        arraatot = Split(cadtot, ",")
                        Dim horaslab As String = arraatot(0)
                        Dim catega As Object
                        Try
                            catega = arraatot(1)
                        Catch ex As Exception

                        End Try
                        ' The tests run in order on the value as it is reassigned. Hundredths 0–20
                        ' become 0, 21–45 become 25, 46–70 become 50 and 71–91 become 75. 91
                        ' itself lands in 75 because that test runs first. 92–99 carry to the next
                        ' hour, so "7,83" becomes "7,75" and "7,95" becomes "8,0".
                        If catega >= 0 And catega < 21 Then catega = 0
                        If catega >= 21 And catega < 46 Then catega = 25
                        If catega >= 46 And catega < 71 Then catega = 50
                        If catega >= 71 And catega <= 91 Then catega = 75
                        If catega >= 91 And catega <= 99 Then
                            catega = 0
                            ' Adding an Integer to the string "7" is a numeric addition, giving 8,
                            ' which is stored back as "8".
                            horaslab = horaslab + 1
                        End If
                        ' The rounded "hours,quarter" text replaces the cell value, so the grid
                        ' and the totals use the rounded figure.
                        Dim cadenaunica As Object = horaslab & "," & catega
                        row.Cells("HORASTOTAL").Value = cadenaunica

                        ' The text "7,75" is converted to Decimal for the sum. Contract hours are
                        ' added once per row, which here is once per order.
                        valmax1 = valmax1 + cadenaunica
                        valmax2 = valmax2 + horcontra
                    End If

                    ColorearHoras(row.Cells("HORASTOTAL"), horcontra)

                Next

                ' Labeltotprod shows rounded produced hours and Labeltotcontra shows contracted
                ' hours, both over rows with positive hours only.
                Labeltotprod.Text = valmax1
                Labeltotcontra.Text = valmax2

            Else

                Dim ordena As Object

                ' Returns one row per PISOS line as a UNION ALL of two halves. Lines with
                ' HABITACIONES > 0 show that count as Cant and HORASTOTAL as hours. Lines with
                ' HABITACIONES = 0 show HORASPISOS for both. The correlated subquery "total" sums
                ' HORASTOTAL for the same worker and FECHAINICIO as rr, under the same filters and
                ' the same HABITACIONES condition as its half, so it repeats on each of that
                ' worker's rows for the day. The spliced fragments appear four times and share the
                ' same parameters.
                ordena = "SELECT FECHAINICIO,IDTRABAJADOR,TRABAJADOR,categoria, IDCLIENTE,clnombre,cclnombre,pisos.HABITACIONES as Cant,vunombre, max(horas) as contrato,
         convert(numeric(10,2),pisos.HORASTOTAL )  as HORASTOTAL ,(SELECT sum(convert(numeric(10,2),pisos.HORASTOTAL ))  as HORASTOTAL
        FROM RESTAURACION 
		INNER JOIN PISOS ON RESTAURACION.ID = PISOS.IDPETICION 
		INNER JOIN no3001.dbo.valuni ON pisos.IDLABOR = valuni.vucodigo  
		inner join no3001.dbo.clientes on IDCLIENTE = clcodigo and 
        clcentro = centro and clempresa = EMPRESA     
        inner join no3001.dbo.cencli on IDCLIENTE = cclcodigo and cclcentro = centro and cclempresa = EMPRESA  and cclcentrocliente = IDSUBCLIENTE
        WHERE (FECHAINICIO >= @fechadesde and FECHAINICIO <= @fechahasta) 
        and  ((RESTAURACION. ESTADO <> 'C' and ESTADO <> 'F')  OR RESTAURACION.ESTADO IS NULL) 
		AND TIPOCONTRATO = 'DIARIO DE CONTRATO' AND (RESTAURACION.TRABAJADOR IS NOT NULL) 
		and (PISOS.idlabor > '599' and PISOS.idlabor < '800' ) AND TIPOCONTRATO = 'DIARIO DE CONTRATO' and pisos.HABITACIONES > 0 " & extraTr & "
        And ((" & valiz & "   SUBSTRING(ZONA,1,1) = @empant and RESTAURACION.EMPRESA = 1 AND RESTAURACION.CENTRO = @centro) or (RESTAURACION.EMPRESA = @empant AND RESTAURACION.CENTRO = @centro
		" & valder & " )) and IDTRABAJADOR = rr.IDTRABAJADOR and FECHAINICIO = rr.FECHAINICIO
		group by IDTRABAJADOR,FECHAINICIO) as total,OBSERVARATIO1,OBSERVARATIO2,id,max(pisos.CONCILIADO)
        FROM RESTAURACION rr
		INNER JOIN PISOS ON rr.ID = PISOS.IDPETICION 
		INNER JOIN no3001.dbo.valuni ON pisos.IDLABOR = valuni.vucodigo  
		inner join no3001.dbo.clientes on IDCLIENTE = clcodigo and 
        clcentro = centro and clempresa = EMPRESA     
        inner join no3001.dbo.cencli on IDCLIENTE = cclcodigo and cclcentro = centro and cclempresa = EMPRESA  and cclcentrocliente = IDSUBCLIENTE
		WHERE (FECHAINICIO >= @fechadesde and FECHAINICIO <= @fechahasta) 
        and  ((rr. ESTADO <> 'C' and ESTADO <> 'F')  OR rr.ESTADO IS NULL) 
		AND TIPOCONTRATO = 'DIARIO DE CONTRATO' AND (rr.TRABAJADOR IS NOT NULL) 
		and (PISOS.idlabor > '599' and PISOS.idlabor < '800' ) AND TIPOCONTRATO = 'DIARIO DE CONTRATO' and pisos.HABITACIONES > 0 " & extraTr & "
        And ((" & valiz & "   SUBSTRING(ZONA,1,1) = @empant and rr.EMPRESA = 1 AND rr.CENTRO = @centro) or (rr.EMPRESA = @empant AND rr.CENTRO = @centro
		" & valder & " )) 
								

        group by IDTRABAJADOR,TRABAJADOR, IDCLIENTE,clnombre,cclnombre,vunombre, FECHAINICIO,horas,
         pisos.HORASTOTAL ,CONTROLPARTE,  CERRADO, PARTEOK,CONCILIADO,categoria,id,pisos.HABITACIONES,OBSERVARATIO1,OBSERVARATIO2

		 union all

        SELECT FECHAINICIO,IDTRABAJADOR,TRABAJADOR,categoria, IDCLIENTE,clnombre,cclnombre,pisos.HORASPISOS as Cant,vunombre, max(horas) as contrato,
         convert(numeric(10,2),pisos.horaspisos)  as HORASTOTAL,(SELECT sum(convert(numeric(10,2),pisos.HORASTOTAL ))  as HORASTOTAL
        FROM RESTAURACION 
		INNER JOIN PISOS ON RESTAURACION.ID = PISOS.IDPETICION 
		INNER JOIN no3001.dbo.valuni ON pisos.IDLABOR = valuni.vucodigo  
		inner join no3001.dbo.clientes on IDCLIENTE = clcodigo and 
        clcentro = centro and clempresa = EMPRESA     
        inner join no3001.dbo.cencli on IDCLIENTE = cclcodigo and cclcentro = centro and cclempresa = EMPRESA  and cclcentrocliente = IDSUBCLIENTE
        WHERE (FECHAINICIO >= @fechadesde and FECHAINICIO <= @fechahasta) 
        and  ((RESTAURACION. ESTADO <> 'C' and ESTADO <> 'F')  OR RESTAURACION.ESTADO IS NULL) 
		AND TIPOCONTRATO = 'DIARIO DE CONTRATO' AND (RESTAURACION.TRABAJADOR IS NOT NULL) 
		and (PISOS.idlabor > '599' and PISOS.idlabor < '800' ) AND TIPOCONTRATO = 'DIARIO DE CONTRATO' and pisos.HABITACIONES = 0 " & extraTr & "
        And ((" & valiz & "  SUBSTRING(ZONA,1,1) = @empant and RESTAURACION.EMPRESA = 1 AND RESTAURACION.CENTRO = @centro) or (RESTAURACION.EMPRESA = @empant AND RESTAURACION.CENTRO = @centro
		" & valder & " )) and IDTRABAJADOR = rr.IDTRABAJADOR and FECHAINICIO = rr.FECHAINICIO
		group by IDTRABAJADOR,FECHAINICIO) as total ,OBSERVARATIO1,OBSERVARATIO2,id,max(pisos.CONCILIADO)
        FROM RESTAURACION rr
		INNER JOIN PISOS ON rr.ID = PISOS.IDPETICION 
		INNER JOIN no3001.dbo.valuni ON pisos.IDLABOR = valuni.vucodigo  
		inner join no3001.dbo.clientes on IDCLIENTE = clcodigo and 
        clcentro = centro and clempresa = EMPRESA     
        inner join no3001.dbo.cencli on IDCLIENTE = cclcodigo and cclcentro = centro and cclempresa = EMPRESA  and cclcentrocliente = IDSUBCLIENTE
		WHERE    (FECHAINICIO >= @fechadesde and FECHAINICIO <= @fechahasta) 
        and  ((rr. ESTADO <> 'C' and ESTADO <> 'F')  OR rr.ESTADO IS NULL) 
		AND TIPOCONTRATO = 'DIARIO DE CONTRATO' AND (rr.TRABAJADOR IS NOT NULL) 
		and (PISOS.idlabor > '599' and PISOS.idlabor < '800' ) AND TIPOCONTRATO = 'DIARIO DE CONTRATO'  and pisos.HABITACIONES = 0 " & extraTr & "
        And ((" & valiz & " SUBSTRING(ZONA,1,1) = @empant and rr.EMPRESA = 1 AND rr.CENTRO = @centro) or (rr.EMPRESA = @empant AND rr.CENTRO = @centro
		" & valder & " ))
								

        group by IDTRABAJADOR,TRABAJADOR, IDCLIENTE,clnombre,cclnombre,vunombre, FECHAINICIO,horas,
         pisos.HORASTOTAL ,CONTROLPARTE,  CERRADO, PARTEOK,CONCILIADO,categoria,id,pisos.horaspisos,pisos.HABITACIONES,OBSERVARATIO1,OBSERVARATIO2
        order by FECHAINICIO,trabajador"


                ' The bindings must stay in step with the other branch, since the same fragments
                ' and parameter names are used.
                Dim commandver As New SqlCommand(ordena, connec)
                commandver.Parameters.AddWithValue("@fechadesde", Mid(DateTimePickerratios.Value, 1, 10))
                commandver.Parameters.AddWithValue("@fechahasta", Mid(DateTimePickerratios2.Value, 1, 10))
                commandver.Parameters.AddWithValue("@empant", If(Convert.ToString(empant), ""))
                commandver.Parameters.AddWithValue("@centro", If(Convert.ToString(valorCentror), ""))
                commandver.Parameters.AddWithValue("@idtrabajador", TextBoxTTIrt.Text.Trim)
                commandver.Parameters.AddWithValue("@cliconsult", If(cliconsult, ""))
                commandver.Parameters.AddWithValue("@idcliente", TextBox11VPETTr.Text.Trim)
                Dim dataAdaptver As New SqlDataAdapter(commandver)
                Dim dataTableutili As New DataTable
                commandver.CommandTimeout = 100
                Try
                    dataAdaptver.Fill(dataTableutili)
                Catch ex As Exception
                    MsgBox("No se ha podido obtener los datos disponibles" & vbLf & ex.Message, vbCritical + vbOKOnly)
                    Me.Cursor = Cursors.Default
                    connec.Close()
                    Exit Sub
                End Try

                DataGridViewratios.DataSource = Nothing
                DataGridViewratios.DataSource = dataTableutili

                If contaCOM2r = 0 Then
                    DataGridViewratios.Columns.Insert(0, BotMODIFICARr)
                    contaCOM2r = 1
                End If

                ' In this view 8 is Cant, 9 the labour name, 10 the contract hours, 11 the hidden
                ' HORASTOTAL, 12 the per-day total, 15 the hidden order id and 16 the reconciled
                ' flag.
                DataGridViewratios.Columns(1).HeaderText = "Fecha"
                DataGridViewratios.Columns(1).Width = 80

                DataGridViewratios.Columns(2).HeaderText = "SYDANIA"
                DataGridViewratios.Columns(2).Width = 50

                DataGridViewratios.Columns(3).HeaderText = "Trabajador"
                DataGridViewratios.Columns(3).Width = 220

                DataGridViewratios.Columns(4).HeaderText = "Categoría"
                DataGridViewratios.Columns(4).Width = 150

                DataGridViewratios.Columns(5).HeaderText = "Cli"
                DataGridViewratios.Columns(5).Width = 40

                DataGridViewratios.Columns(6).HeaderText = "Cliente"
                DataGridViewratios.Columns(6).Width = 150

                DataGridViewratios.Columns(7).HeaderText = "Subcliente"
                DataGridViewratios.Columns(7).Width = 150

                DataGridViewratios.Columns(8).HeaderText = "Cant"
                DataGridViewratios.Columns(8).Width = 40

                DataGridViewratios.Columns(9).HeaderText = "Labor"
                DataGridViewratios.Columns(9).Width = 150

                DataGridViewratios.Columns(10).HeaderText = "Cont"
                DataGridViewratios.Columns(10).Width = 40

                ' HORASTOTAL is hidden, yet the loop below still reads, rounds and colours it by
                ' name.
                DataGridViewratios.Columns(11).Visible = False

                DataGridViewratios.Columns(12).HeaderText = "Total"
                DataGridViewratios.Columns(12).Width = 40

                DataGridViewratios.Columns(13).HeaderText = "Ob Responsable"
                DataGridViewratios.Columns(13).Width = 250

                DataGridViewratios.Columns(14).HeaderText = "Ob Coordinadora"
                DataGridViewratios.Columns(14).Width = 250

                DataGridViewratios.Columns(15).Visible = False

                DataGridViewratios.Columns(16).HeaderText = "Concil"
                DataGridViewratios.Columns(16).Width = 30

                DataGridViewratios.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                DataGridViewratios.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                DataGridViewratios.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                DataGridViewratios.Columns(16).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                ' The bound 16 covers the button plus the sixteen result columns.
                For conta As Integer = 0 To 16
                    DataGridViewratios.Columns(conta).HeaderCell.Style.BackColor = Color.Orange
                Next

                Dim trab As String = ""
                Dim numerotrab As Integer = 0
                Dim horatot As String = "0"
                Dim horcontra As String = "0"
                Dim valmax1 As Decimal = 0
                Dim valmax2 As Decimal = 0
                ' An order spans several rows in this view, so its contract hours must be counted
                ' only once. The set records order ids already added.
                Dim pedidosContados As New HashSet(Of String)
                For Each row As DataGridViewRow In DataGridViewratios.Rows

                    Try
                        ' A null value goes to 0 in the catch, so that row skips rounding and the
                        ' totals.
                        horatot = row.Cells("HORASTOTAL").Value
                    Catch ex As Exception
                        horatot = 0
                    End Try
                    horcontra = row.Cells("contrato").Value
                    Dim arraatot(2) As String
                    ' The same quarter-hour rounding as the grouped view: "7,83" becomes "7,75"
                    ' and "7,95" becomes "8,0".
                    If horatot > 0 Then
                        Dim cadtot As String = horatot
                        arraatot = Split(cadtot, ",")
                        Dim horaslab As String = arraatot(0)
                        Dim catega As Object
                        Try
                            catega = arraatot(1)
                        Catch ex As Exception

                        End Try
                        If catega >= 0 And catega < 21 Then catega = 0
                        If catega >= 21 And catega < 46 Then catega = 25
                        If catega >= 46 And catega < 71 Then catega = 50
                        If catega >= 71 And catega <= 91 Then catega = 75
                        If catega >= 91 And catega <= 99 Then
                            catega = 0
                            horaslab = horaslab + 1
                        End If
                        Dim cadenaunica As Object = horaslab & "," & catega
                        row.Cells("HORASTOTAL").Value = cadenaunica

                        ' Produced hours are still summed per line, since each line carries its
                        ' own hours.
                        valmax1 = valmax1 + cadenaunica
                        ' HashSet.Add returns False for an id already seen. Three lines of one
                        ' order with an 8-hour contract therefore add 8 to valmax2 only once.
                        If pedidosContados.Add(Convert.ToString(row.Cells("id").Value)) Then
                            valmax2 = valmax2 + horcontra
                        End If
                    End If

                    ColorearHoras(row.Cells("HORASTOTAL"), horcontra)

                Next

                Labeltotprod.Text = valmax1
                Labeltotcontra.Text = valmax2

            End If
            ' Reached after either branch has filled the grid. It restores the cursor and closes
            ' the connection.
            Me.Cursor = Cursors.Default
            connec.Close()

        End If

    End Sub


    ''' <summary>
    ''' Colours a row's HORASTOTAL cell against its contracted hours (both views here and the header
    ''' click in ControlRatios.BuscarCliente): red when the contract exceeds the hours, green when the hours exceed
    ''' the contract. An equal value keeps the cell's colour, and a null cell is left as it is.
    ''' </summary>
    Private Shared Sub ColorearHoras(celda As DataGridViewCell, contratadas As String)
        ' This return must come before the comparisons below, which cannot take a DBNull cell
        ' value.
        If IsDBNull(celda.Value) Then Return
        If contratadas > celda.Value Then celda.Style.BackColor = Color.Red
        If contratadas < celda.Value Then celda.Style.BackColor = Color.Green
    End Sub

End Class
