' Releases the current user's reservations and asks for confirmation before the main MDI window
' closes. Before the prompt, it checks the database for pending work that depends on the access
' level in VarAcceso. One local connection serves every query: first an UPDATE that runs for all
' users, then at most one role block (5, 8, 2/13/14 or 10) that counts pending rows and may list
' contracts. Answering Yes sets CierreChat, closes the shared ConexionPrivavia and ConexionSYDANIA
' connections and every MDI child, then ends the process. Answering No sets e.Cancel so the window
' stays open. A final check at the end prompts the users that no role block has already asked.
Imports System.Data
Imports System.Data.SqlClient
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Net.Mail
Imports System.Net.Http

Partial Public Class MDIMenu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles the form's Closing event. Setting e.Cancel to True keeps the window open, while
    ''' leaving it False lets the close go ahead, so every branch below ends by deciding that flag,
    ''' exiting the process or leaving through Exit Sub.
    ''' </summary>
    Private Sub MDIMenu_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' This connection is separate from ConexionPrivavia and serves only the queries in this
        ' handler. The Using block disposes it on every way out of the method, including the Exit
        ' Sub calls in the connection-error handlers.
        Using conexionBD As New SqlConnection(CadenaConexionPrivavia)
        conexionBD.Open()
        ' The wait cursor stays on through the queries and any prompt in the role blocks. It is
        ' reset at the end of the handler or just before each connection-error exit.
        Me.Cursor = Cursors.WaitCursor
        ' Today's date without the time, sent as a date, so neither the machine's culture nor the
        ' server's date order changes how it is read.
        Dim fechahoy = Date.Today
        ' The same, one day ahead.
        Dim fechamas1 = Date.Today.AddDays(1)
        Dim mes As Integer
        Dim ano As Integer
        mes = Month(DateTime.Now)
        ano = Year(DateTime.Now)
        ' These are declared without a type, so they hold Object. The counts are stored as text
        ' and later compared with 0 through late binding, which converts the text to a number: "3"
        ' > 0 is True and "0" > 0 is False.
        Dim rs
        Dim rs2
        Dim rs3
        Dim rs4
        Dim rs5
        Dim fechapasada = DateAdd("m", -1, fechahoy)
        ' Releases reservations. Rows starting today or later that are marked BBDD '2' and
        ' reserved by this login are set back to '1' with no reserving user. This runs for every
        ' access level and before any prompt, so the release stands even if the user then cancels
        ' the close.
        Dim SQLClix2 = "update RESTAURACION set BBDD = '1' , USUARIORESERVA = null 
                        FROM RESTAURACION where fechainicio >= @fecha and BBDD = '2'
                        and USUARIORESERVA = @usuario"


        Dim SQLComando As New SqlCommand(SQLClix2, conexionBD)
        SQLComando.Parameters.AddWithValue("@fecha", fechahoy)
        ' The login name is trimmed so that padding spaces do not stop it from matching
        ' USUARIORESERVA.
        SQLComando.Parameters.AddWithValue("@usuario", Trim(NOMBREACCESO))

        Dim SDASql As New SqlDataAdapter(SQLComando)
        Dim dataTable As New DataTable

        ' Fill runs the UPDATE. It returns no result set, so dataTable stays empty and is never
        ' read.
        SDASql.Fill(dataTable)

        ' Role 5 checks confirmed contracts still to be made for today and tomorrow. It also lists
        ' open contracts, in departments up to 3, that have no open daily-contract row under the
        ' same IDPADRE.
        If VarAcceso = "5" Then
            ' Returns distinct open rows (ESTADO not 'F' or 'C', or null) of company '1' that join
            ' to a contra row whose ctcausabaja is not 2. It excludes one fixed client id and the
            ' listed contract types, and keeps only rows whose IDPADRE has no open 'DIARIO DE
            ' CONTRATO' row under the same filters. The lines starting with -- are SQL comments
            ' inside the text.
            Dim SQLClix16 = "SELECT DISTINCT  IDTRABAJADOR,TRABAJADOR,IDCLIENTE,CLIENTE,IDSUBCLIENTE,SUBCLIENTE,FECHAINICIO,contrato,empresa,centro
            FROM [RESTAURACION]  TTR  
            inner join no3001.dbo.contra on ctempresa = EMPRESA  and ctcentro = CENTRO  and ctcontrato = CONTRATO
            where  ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
            and EMPRESA = '1'  and ctcausabaja <> 2
            AND FECHAINICIO >= '1/1/2025' and idcliente <> 661
            --AND (month(FECHAINICIO) >= '" & mes & "' and year(FECHAINICIO) >= '" & ano & "')
            AND IDDPTO <= 3
            AND (TIPOCONTRATO <> 'PRESENCIA SIN' AND (TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN' and TIPOCONTRATO <> 'PPNS'))
            AND IDPADRE NOT IN (SELECT IDPADRE FROM RESTAURACION WHERE ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
            and EMPRESA = '1' 
            AND FECHAINICIO >= '1/1/2025' and idcliente <> 661
            --AND (month(FECHAINICIO) >= '" & mes & "' and year(FECHAINICIO) >= '" & ano & "')
            AND IDDPTO <= 3
            AND TIPOCONTRATO = 'DIARIO DE CONTRATO')
            ORDER BY FECHAINICIO"

            Dim SQLComando16 As New SqlCommand(SQLClix16, conexionBD)

            Dim SDASql16 As New SqlDataAdapter(SQLComando16)
            Dim dataTable16 As New DataTable
            SDASql16.Fill(dataTable16)
            ' The row count decides whether the contract list is added. It is also the upper bound
            ' of the loop that reads dataTable16.
            Dim vardpto = dataTable16.Rows.Count

            ' Counts today's rows that have no contract yet, are open and confirmed ('S'), and are
            ' not of the excluded types. COUNT without GROUP BY returns exactly one row even when
            ' nothing matches, so Rows(0) below exists and holds 0 in that case.
            Dim SQLClix = "select  COUNT(id) as cantidad from Restauracion
            where (FECHAINICIO = @fecha ) and contrato is null 
            AND ((  ESTADO <> 'C' and ESTADO <> 'F') OR ESTADO IS NULL ) AND CONFIRMADO = 'S' and 
            (TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN' and TIPOCONTRATO <> 'PPNS')"



            Dim SQLComando2 As New SqlCommand(SQLClix, conexionBD)
            SQLComando2.Parameters.AddWithValue("@fecha", fechahoy)

            Dim SDASql2 As New SqlDataAdapter(SQLComando2)
            Dim dataTable2 As New DataTable
            SDASql2.Fill(dataTable2)

            rs = Convert.ToString(dataTable2.Rows(0)("cantidad"))

            ' This is the same count as above, but the parameter below passes tomorrow's date.
            Dim SQLClix5 = "select  COUNT(id) as cantidad from Restauracion
            where (FECHAINICIO = @fecha) and contrato is null 
            AND ((  ESTADO <> 'C' and ESTADO <> 'F') OR ESTADO IS NULL ) AND CONFIRMADO = 'S' and 
            (TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN' and TIPOCONTRATO <> 'PPNS')"


            Dim SQLComando5 As New SqlCommand(SQLClix5, conexionBD)
            SQLComando5.Parameters.AddWithValue("@fecha", fechamas1)

            Dim SDASql5 As New SqlDataAdapter(SQLComando5)
            Dim dataTable5 As New DataTable
            SDASql5.Fill(dataTable5)

            rs2 = Convert.ToString(dataTable5.Rows(0)("cantidad"))

            ' One line is added per non-zero count, joined with vbLf. Only the first line skips
            ' the separator, because respuesta is checked for "". Example: rs "2", rs2 "0",
            ' vardpto 1 gives two lines, today's contracts first and then the unassigned ones.
            Dim respuesta = ""
            If rs > 0 Then respuesta = "Todavía quedan " & rs & " contratos por hacer hoy"
            If rs2 > 0 Then
                If respuesta = "" Then
                    respuesta = "Todavía quedan " & rs2 & " contratos por hacer para mañana"
                Else
                    respuesta = respuesta & vbLf & "Todavía quedan " & rs2 & " contratos por hacer para mañana"
                End If
            End If
            Dim mensajedpto = ""
            If vardpto > 0 Then
                If respuesta = "" Then
                    respuesta = "Todavía quedan " & vardpto & " contratos sin peticiones asignadas pendientes de cancelar"
                Else
                    respuesta = respuesta & vbLf & "Todavía quedan " & vardpto & " contratos sin peticiones asignadas pendientes de cancelar"
                End If
                ' Each row becomes its own line: worker id, worker, client id, client, subclient
                ' id, subclient and the first ten characters of FECHAINICIO's text form. That text
                ' form follows the machine's culture. In a day/month/year culture, those ten
                ' characters are the date without the time.
                For i = 0 To vardpto - 1
                    mensajedpto = mensajedpto & vbLf & Convert.ToString(dataTable16.Rows(i)("idtrabajador")) & " - " & Trim(Convert.ToString(dataTable16.Rows(i)("trabajador"))) & " - " & Trim(Convert.ToString(dataTable16.Rows(i)("idcliente"))) & " - " & Trim(Convert.ToString(dataTable16.Rows(i)("cliente"))) & " - " & Trim(Convert.ToString(dataTable16.Rows(i)("idsubcliente"))) & " - " & Trim(Convert.ToString(dataTable16.Rows(i)("subcliente"))) & " - " & Mid(Convert.ToString(dataTable16.Rows(i)("fechainicio")), 1, 10)
                Next
            End If

            ' Any pending count gets the detailed warning. Otherwise the plain question in the
            ' Else branch is asked.
            If rs > 0 Or rs2 > 0 Or vardpto > 0 Then
                ' DefaultButton2 makes No the default, so pressing Enter keeps the application
                ' open. The message shows the question, the count lines and then the contract
                ' list.
                If MsgBox("¿Esta seguro de salir?" & vbLf & respuesta & vbLf & mensajedpto,
                          MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Critical) = MsgBoxResult.Yes Then
                    ' On Yes, CierreChat is set to 1 before the shared connections and every MDI
                    ' child are closed and the form is disposed. Environment.Exit(0) then ends the
                    ' process, so nothing after it in this handler runs, including
                    ' DesconectarCarpetaRed.
                    CierreChat = 1
                    ConexionPrivavia.Close()
                    ConexionSYDANIA.Close()
                    For Each Formulario As Form In MdiChildren
                        Formulario.Close()
                    Next
                    Me.Dispose()
                    System.Environment.Exit(0)
                    e.Cancel = False
                Else
                    ' On No, the form stays open. Because VarAcceso is "5", the final check at the
                    ' end of the handler does not ask again.
                    e.Cancel = True
                End If

            Else
                If MsgBox("¿Esta seguro de salir?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Critical) _
                    = MsgBoxResult.Yes Then
                    CierreChat = 1
                    ConexionPrivavia.Close()
                    ConexionSYDANIA.Close()
                    For Each Formulario As Form In MdiChildren
                        Formulario.Close()
                    Next
                    Me.Dispose()
                    System.Environment.Exit(0)
                    System.Environment.Exit(0)
                    e.Cancel = False
                Else
                    e.Cancel = True
                End If
            End If
        End If
        ' Role 8 counts unconfirmed rows and client requests of categories 1 and 2 for today and
        ' tomorrow, in departments below 3. It has no Else branch: when nothing is pending, the
        ' final check at the end asks the plain question.
        If VarAcceso = "8" Then

            ' Unlike role 5, this query keeps departments below 3 only and selects no contract
            ' columns. Its subquery also treats state 'P' as closed, so a daily-contract row in
            ' state 'P' does not remove its IDPADRE from the list.
            Dim SQLClix16 = "SELECT DISTINCT  IDTRABAJADOR,TRABAJADOR,IDCLIENTE,CLIENTE,IDSUBCLIENTE,SUBCLIENTE,FECHAINICIO  FROM [RESTAURACION]  TTR
            inner join no3001.dbo.contra on ctempresa = EMPRESA  and ctcentro = CENTRO  and ctcontrato = CONTRATO
            where  ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
            and EMPRESA = '1'  and ctcausabaja <> 2
            AND FECHAINICIO >= '1/1/2025' and idcliente <> 661
            --AND (month(FECHAINICIO) >= '" & mes & "' and year(FECHAINICIO) >= '" & ano & "')
            AND IDDPTO < 3
            AND (TIPOCONTRATO <> 'PRESENCIA SIN' AND (TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN' and TIPOCONTRATO <> 'PPNS'))
            AND IDPADRE NOT IN (SELECT IDPADRE FROM RESTAURACION WHERE ((ESTADO <> 'F' and ESTADO <> 'C' and ESTADO <> 'P')  OR ESTADO IS NULL)
            and EMPRESA = '1' 
            AND FECHAINICIO >= '1/1/2025' and idcliente <> 661
            --AND (month(FECHAINICIO) >= '" & mes & "' and year(FECHAINICIO) >= '" & ano & "')
            AND IDDPTO < 3
            AND TIPOCONTRATO = 'DIARIO DE CONTRATO')
            ORDER BY FECHAINICIO"

            Dim SQLComando16 As New SqlCommand(SQLClix16, conexionBD)

            Dim SDASql16 As New SqlDataAdapter(SQLComando16)
            Dim dataTable16 As New DataTable
            SDASql16.Fill(dataTable16)
            Dim vardpto = dataTable16.Rows.Count
            ' Counts today's rows with no contract that are open, unconfirmed ('N'), not of the
            ' excluded types and in a department below 3. The same text with tomorrow's date
            ' follows.
            Dim SQLClix = "select  COUNT(id) as cantidad from Restauracion
            where (FECHAINICIO = @fecha) and contrato is null AND 
            ((  ESTADO <> 'C' and ESTADO <> 'F') OR ESTADO IS NULL ) AND CONFIRMADO = 'N' and ((TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN' and TIPOCONTRATO <> 'PPNS'))
            and iddpto < '3'"


            Dim SQLComando2 As New SqlCommand(SQLClix, conexionBD)
            SQLComando2.Parameters.AddWithValue("@fecha", fechahoy)

            Dim SDASql2 As New SqlDataAdapter(SQLComando2)
            Dim dataTable2 As New DataTable
            SDASql2.Fill(dataTable2)

            rs = Convert.ToString(dataTable2.Rows(0)("cantidad"))

            Dim SQLClix5 = "select  COUNT(id) as cantidad from Restauracion
            where (FECHAINICIO = @fecha) and contrato is null AND 
            ((  ESTADO <> 'C' and ESTADO <> 'F') OR ESTADO IS NULL ) AND CONFIRMADO = 'N' and ((TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN' and TIPOCONTRATO <> 'PPNS'))
            and iddpto < '3'"


            Dim SQLComando5 As New SqlCommand(SQLClix5, conexionBD)
            SQLComando5.Parameters.AddWithValue("@fecha", fechamas1)

            Dim SDASql5 As New SqlDataAdapter(SQLComando5)
            Dim dataTable5 As New DataTable
            SDASql5.Fill(dataTable5)

            rs2 = Convert.ToString(dataTable5.Rows(0)("cantidad"))

            ' Counts client requests that are not completed, are validated, are of category '1' or
            ' '2' and start today. The next query repeats this for tomorrow.
            Dim SQLClix19 = "SELECT count(IDPETCLI) as cantidad FROM PETICIONESCLIENTES  where PCCOMPLETADA = 'N' 
            and PCVALIDADO = 'S' and (PCTIPOCAT = '1' or PCTIPOCAT = '2') and (PCFECHAINICIO = @fecha) "

            Dim SQLComando19 As New SqlCommand(SQLClix19, conexionBD)
            SQLComando19.Parameters.AddWithValue("@fecha", fechahoy)

            Dim SDASql19 As New SqlDataAdapter(SQLComando19)
            Dim dataTable19 As New DataTable
            ' If this query fails, the message is shown, the cursor is restored and the handler
            ' leaves without touching e.Cancel. Unless e.Cancel was already set, the close
            ' therefore proceeds with no prompt, and DesconectarCarpetaRed is skipped.
            Try
                SDASql19.Fill(dataTable19)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical) : Me.Cursor = Cursors.Default : Exit Sub
            End Try

            rs5 = Convert.ToString(dataTable19.Rows(0)("cantidad"))

            Dim SQLClix20 = "SELECT count(IDPETCLI) as cantidad FROM PETICIONESCLIENTES  where PCCOMPLETADA = 'N' 
            and PCVALIDADO = 'S' and (PCTIPOCAT = '1' or PCTIPOCAT = '2') and (PCFECHAINICIO = @fecha) "

            Dim SQLComando20 As New SqlCommand(SQLClix20, conexionBD)
            SQLComando20.Parameters.AddWithValue("@fecha", fechamas1)

            Dim SDASql20 As New SqlDataAdapter(SQLComando20)
            Dim dataTable20 As New DataTable
            Try
                SDASql20.Fill(dataTable20)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical) : Me.Cursor = Cursors.Default : Exit Sub
            End Try

            ' rs6 holds the count as text, like the others. The comparison with 0 below converts
            ' it the same way as rs5.
            Dim rs6 = Convert.ToString(dataTable20.Rows(0)("cantidad"))
            Dim respuesta = ""
            If rs > 0 Then respuesta = "Todavía quedan " & rs & " peticiones por confirmar hoy"
            If rs2 > 0 Then
                If respuesta = "" Then
                    respuesta = "Todavía quedan " & rs2 & " peticiones por confirmar mañana"
                Else
                    respuesta = respuesta & vbLf & "Todavía quedan " & rs2 & " peticiones por confirmar mañana"
                End If
            End If
            If rs5 > 0 Then
                If respuesta = "" Then
                    respuesta = "Todavía quedan " & rs5 & " peticiones por recepcionar de los clientes hoy"
                Else
                    respuesta = respuesta & vbLf & "Todavía quedan " & rs5 & " peticiones por recepcionar de los clientes hoy"
                End If
            End If
            If rs6 > 0 Then
                If respuesta = "" Then
                    respuesta = "Todavía quedan " & rs6 & " peticiones por recepcionar de los clientes de mañana"
                Else
                    respuesta = respuesta & vbLf & "Todavía quedan " & rs6 & " peticiones por recepcionar de los clientes de mañana"
                End If
            End If
            ' This builds the same per-row contract list as in role 5.
            Dim mensajecancel = ""
            If vardpto > 0 Then
                If respuesta = "" Then
                    respuesta = "Todavía quedan " & vardpto & " contratos sin peticiones asignadas"
                Else
                    respuesta = respuesta & vbLf & "Todavía quedan " & vardpto & " contratos sin peticiones asignadas"
                End If
                For i = 0 To vardpto - 1
                    mensajecancel = mensajecancel & vbLf & Convert.ToString(dataTable16.Rows(i)("idtrabajador")) & " - " & Trim(Convert.ToString(dataTable16.Rows(i)("trabajador"))) & " - " & Trim(Convert.ToString(dataTable16.Rows(i)("idcliente"))) & " - " & Trim(Convert.ToString(dataTable16.Rows(i)("cliente"))) & " - " & Trim(Convert.ToString(dataTable16.Rows(i)("idsubcliente"))) & " - " & Trim(Convert.ToString(dataTable16.Rows(i)("subcliente"))) & " - " & Mid(Convert.ToString(dataTable16.Rows(i)("fechainicio")), 1, 10)
                Next
            End If

            ' With nothing pending, no prompt is shown here and e.Cancel is left as it was. The
            ' final check then asks the plain question.
            If rs > 0 Or rs2 > 0 Or rs5 > 0 Or rs6 > 0 Or vardpto > 0 Then
                If MsgBox("¿Esta seguro de salir?" & vbLf & respuesta & vbLf & mensajecancel,
                          MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Critical) = MsgBoxResult.Yes Then
                    CierreChat = 1
                    ConexionPrivavia.Close()
                    ConexionSYDANIA.Close()
                    For Each Formulario As Form In MdiChildren
                        Formulario.Close()
                    Next
                    Me.Dispose()
                    System.Environment.Exit(0)
                    e.Cancel = False
                Else
                    e.Cancel = True
                End If
            End If
        End If
        ' Roles 2, 13 and 14 mirror role 8 for department 3 only. They count request category '3'
        ' instead of '1' or '2', and their subquery, as in role 5, does not treat 'P' as closed.
        If VarAcceso = "2" Or VarAcceso = "13" Or VarAcceso = "14" Then

            Dim SQLClix16 = "SELECT DISTINCT  IDTRABAJADOR,TRABAJADOR,IDCLIENTE,CLIENTE,IDSUBCLIENTE,SUBCLIENTE,FECHAINICIO  FROM [RESTAURACION]  TTR 
            inner join no3001.dbo.contra on ctempresa = EMPRESA  and ctcentro = CENTRO  and ctcontrato = CONTRATO
            where  ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
            and EMPRESA = '1'  and ctcausabaja <> 2
            AND FECHAINICIO >= '1/1/2025' and idcliente <> 661
            --AND (month(FECHAINICIO) >= '" & mes & "' and year(FECHAINICIO) >= '" & ano & "')
            AND IDDPTO = 3
            AND (TIPOCONTRATO <> 'PRESENCIA SIN' AND (TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN' and TIPOCONTRATO <> 'PPNS'))
            AND IDPADRE NOT IN (SELECT IDPADRE FROM RESTAURACION WHERE ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
            and EMPRESA = '1' 
            AND FECHAINICIO >= '1/1/2025' and idcliente <> 661
            --AND (month(FECHAINICIO) >= '" & mes & "' and year(FECHAINICIO) >= '" & ano & "')
            AND IDDPTO = 3
            AND TIPOCONTRATO = 'DIARIO DE CONTRATO')
            ORDER BY FECHAINICIO"

            Dim SQLComando16 As New SqlCommand(SQLClix16, conexionBD)

            Dim SDASql16 As New SqlDataAdapter(SQLComando16)
            Dim dataTable16 As New DataTable
            ' Only this query gets the raised timeout of 10000 seconds. Every other command here
            ' keeps the ADO.NET default of 30 seconds.
            SQLComando16.CommandTimeout = 10000
            SDASql16.Fill(dataTable16)
            Dim vardpto = dataTable16.Rows.Count
            ' Counts today's unconfirmed rows with no contract in department 3. The next query
            ' repeats this for tomorrow.
            Dim SQLClix = "select  COUNT(id) as cantidad from Restauracion
            where (FECHAINICIO = @fecha) and contrato is null AND 
            ((  ESTADO <> 'C' and ESTADO <> 'F') OR ESTADO IS NULL ) AND CONFIRMADO = 'N' and ((TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN' and TIPOCONTRATO <> 'PPNS'))
            and iddpto = '3'"


            Dim SQLComando2 As New SqlCommand(SQLClix, conexionBD)
            SQLComando2.Parameters.AddWithValue("@fecha", fechahoy)

            Dim SDASql2 As New SqlDataAdapter(SQLComando2)
            Dim dataTable2 As New DataTable
            SDASql2.Fill(dataTable2)

            rs = Convert.ToString(dataTable2.Rows(0)("cantidad"))

            Dim SQLClix5 = "select  COUNT(id) as cantidad from Restauracion
            where (FECHAINICIO = @fecha) and contrato is null AND 
            ((  ESTADO <> 'C' and ESTADO <> 'F') OR ESTADO IS NULL ) AND CONFIRMADO = 'N' and ((TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN' and TIPOCONTRATO <> 'PPNS'))
            and iddpto = '3'"


            Dim SQLComando5 As New SqlCommand(SQLClix5, conexionBD)
            SQLComando5.Parameters.AddWithValue("@fecha", fechamas1)

            Dim SDASql5 As New SqlDataAdapter(SQLComando5)
            Dim dataTable5 As New DataTable
            SDASql5.Fill(dataTable5)

            rs2 = Convert.ToString(dataTable5.Rows(0)("cantidad"))


            ' Counts validated, incomplete client requests of category '3' starting today. The
            ' next query repeats this for tomorrow.
            Dim SQLClix19 = "SELECT count(IDPETCLI) as cantidad FROM PETICIONESCLIENTES  where PCCOMPLETADA = 'N' 
        and PCVALIDADO = 'S' and (PCTIPOCAT = '3' ) and (PCFECHAINICIO = @fecha) "


            Dim SQLComando19 As New SqlCommand(SQLClix19, conexionBD)
            SQLComando19.Parameters.AddWithValue("@fecha", fechahoy)

            Dim SDASql19 As New SqlDataAdapter(SQLComando19)
            Dim dataTable19 As New DataTable
            Try

                SDASql19.Fill(dataTable19)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical) : Me.Cursor = Cursors.Default : Exit Sub
            End Try


            rs5 = Convert.ToString(dataTable19.Rows(0)("cantidad"))

            Dim SQLClix20 = "SELECT count(IDPETCLI) as cantidad FROM PETICIONESCLIENTES  where PCCOMPLETADA = 'N' 
        and PCVALIDADO = 'S' and (PCTIPOCAT = '3' ) and (PCFECHAINICIO = @fecha)  "


            Dim SQLComando20 As New SqlCommand(SQLClix20, conexionBD)
            SQLComando20.Parameters.AddWithValue("@fecha", fechamas1)

            Dim SDASql20 As New SqlDataAdapter(SQLComando20)
            Dim dataTable20 As New DataTable
            Try
                SDASql20.Fill(dataTable20)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical) : Me.Cursor = Cursors.Default : Exit Sub
            End Try

            Dim rs6 = Convert.ToString(dataTable20.Rows(0)("cantidad"))
            Dim respuesta = ""
            If rs > 0 Then respuesta = "Todavía quedan " & rs & " peticiones por confirmar hoy"
            If rs2 > 0 Then
                If respuesta = "" Then
                    respuesta = "Todavía quedan " & rs2 & " peticiones por confirmar mañana"
                Else
                    respuesta = respuesta & vbLf & "Todavía quedan " & rs2 & " peticiones por confirmar mañana"
                End If
            End If
            If rs5 > 0 Then
                If respuesta = "" Then
                    respuesta = "Todavía quedan " & rs5 & " peticiones por recepcionar de los clientes hoy"
                Else
                    respuesta = respuesta & vbLf & "Todavía quedan " & rs5 & " peticiones por recepcionar de los clientes hoy"
                End If
            End If
            If rs6 > 0 Then
                If respuesta = "" Then
                    respuesta = "Todavía quedan " & rs6 & " peticiones por recepcionar de los clientes de mañana"
                Else
                    respuesta = respuesta & vbLf & "Todavía quedan " & rs6 & " peticiones por recepcionar de los clientes de mañana"
                End If
            End If
            Dim mensajecancel = ""
            If vardpto > 0 Then
                If respuesta = "" Then
                    respuesta = "Todavía quedan " & vardpto & " contratos sin peticiones asignadas"
                Else
                    respuesta = respuesta & vbLf & "Todavía quedan " & vardpto & " contratos sin peticiones asignadas"
                End If
                For i = 0 To vardpto - 1
                    mensajecancel = mensajecancel & vbLf & Convert.ToString(dataTable16.Rows(i)("idtrabajador")) & " - " & Trim(Convert.ToString(dataTable16.Rows(i)("trabajador"))) & " - " & Trim(Convert.ToString(dataTable16.Rows(i)("idcliente"))) & " - " & Trim(Convert.ToString(dataTable16.Rows(i)("cliente"))) & " - " & Trim(Convert.ToString(dataTable16.Rows(i)("idsubcliente"))) & " - " & Trim(Convert.ToString(dataTable16.Rows(i)("subcliente"))) & " - " & Mid(Convert.ToString(dataTable16.Rows(i)("fechainicio")), 1, 10)
                Next
            End If

            ' As in role 8, nothing pending means no prompt here, and the final check at the end
            ' asks instead.
            If rs > 0 Or rs2 > 0 Or rs5 > 0 Or rs6 > 0 Or vardpto > 0 Then
                If MsgBox("¿Esta seguro de salir?" & vbLf & respuesta & vbLf & mensajecancel,
                          MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Critical) = MsgBoxResult.Yes Then
                    CierreChat = 1
                    ConexionPrivavia.Close()
                    ConexionSYDANIA.Close()
                    For Each Formulario As Form In MdiChildren
                        Formulario.Close()
                    Next
                    Me.Dispose()
                    System.Environment.Exit(0)
                    e.Cancel = False
                Else
                    e.Cancel = True
                End If
            End If
        End If


        ' Role 10 covers every department in one block, but only for today. The messages label
        ' department 3 as "pisos" and departments below 3 as "restauración".
        If VarAcceso = "10" Then

            Dim SQLClix16 = "SELECT DISTINCT  IDTRABAJADOR,TRABAJADOR,IDCLIENTE,CLIENTE,IDSUBCLIENTE,SUBCLIENTE,FECHAINICIO  FROM [RESTAURACION]  TTR    
            inner join no3001.dbo.contra on ctempresa = EMPRESA  and ctcentro = CENTRO  and ctcontrato = CONTRATO
            where  ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
            and EMPRESA = '1'  and ctcausabaja <> 2
            AND FECHAINICIO >= '1/1/2025' and idcliente <> 661
            --AND (month(FECHAINICIO) >= '" & mes & "' and year(FECHAINICIO) >= '" & ano & "')
            AND IDDPTO <= 3
            AND (TIPOCONTRATO <> 'PRESENCIA SIN' AND (TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN' and TIPOCONTRATO <> 'PPNS'))
            AND IDPADRE NOT IN (SELECT IDPADRE FROM RESTAURACION WHERE ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
            and EMPRESA = '1' 
            AND FECHAINICIO >= '1/1/2025' and idcliente <> 661
            --AND (month(FECHAINICIO) >= '" & mes & "' and year(FECHAINICIO) >= '" & ano & "')
            AND IDDPTO <= 3
            AND TIPOCONTRATO = 'DIARIO DE CONTRATO')
            ORDER BY FECHAINICIO"

            Dim SQLComando16 As New SqlCommand(SQLClix16, conexionBD)

            Dim SDASql16 As New SqlDataAdapter(SQLComando16)
            Dim dataTable16 As New DataTable
            ' vardpto has no type. If the query fails, the empty Catch leaves it as Nothing, which
            ' compares as 0 below, so the contract list is dropped and the other checks still run.
            Dim vardpto
            Try
                SDASql16.Fill(dataTable16)
                vardpto = dataTable16.Rows.Count
            Catch ex As Exception

            End Try


            ' rs counts today's confirmed ('S') rows with no contract across all departments,
            ' since this query has no department filter.
            Dim SQLClix3 = "select  COUNT(id) as cantidad from Restauracion
            where (FECHAINICIO = @fecha) and contrato is null AND 
            ((  ESTADO <> 'C' and ESTADO <> 'F') OR ESTADO IS NULL ) AND CONFIRMADO = 'S' and 
            ((TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN' and TIPOCONTRATO <> 'PPNS') and TIPOCONTRATO <> 'PRESENCIA SIN')"


            Dim SQLComando3 As New SqlCommand(SQLClix3, conexionBD)
            SQLComando3.Parameters.AddWithValue("@fecha", fechahoy)

            Dim SDASql3 As New SqlDataAdapter(SQLComando3)
            Dim dataTable3 As New DataTable
            SDASql3.Fill(dataTable3)

            rs = Convert.ToString(dataTable3.Rows(0)("cantidad"))

            ' rs2 counts today's unconfirmed rows with no contract in departments below 3.
            Dim SQLClix8 = "select  COUNT(id) as cantidad from Restauracion
            where (FECHAINICIO = @fecha) and contrato is null AND 
            ((  ESTADO <> 'C' and ESTADO <> 'F') OR ESTADO IS NULL ) AND CONFIRMADO = 'N' and ((TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN' and TIPOCONTRATO <> 'PPNS'))
            and iddpto < '3'"


            Dim SQLComando8 As New SqlCommand(SQLClix8, conexionBD)
            SQLComando8.Parameters.AddWithValue("@fecha", fechahoy)

            Dim SDASql8 As New SqlDataAdapter(SQLComando8)
            Dim dataTable8 As New DataTable
            SDASql8.Fill(dataTable8)

            rs2 = Convert.ToString(dataTable8.Rows(0)("cantidad"))

            ' rs3 counts today's validated, incomplete client requests of category '1' or '2'.
            Dim SQLClix6 = "SELECT count(IDPETCLI) as cantidad FROM PETICIONESCLIENTES  where PCCOMPLETADA = 'N' 
            and PCVALIDADO = 'S' and (PCTIPOCAT = '1' or PCTIPOCAT = '2') and (PCFECHAINICIO = @fecha) "

            Dim SQLComando6 As New SqlCommand(SQLClix6, conexionBD)
            SQLComando6.Parameters.AddWithValue("@fecha", fechahoy)

            Dim SDASql6 As New SqlDataAdapter(SQLComando6)
            Dim dataTable6 As New DataTable
            Try
                SDASql6.Fill(dataTable6)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical) : Me.Cursor = Cursors.Default : Exit Sub
            End Try


            rs3 = Convert.ToString(dataTable6.Rows(0)("cantidad"))

            ' rs4 counts today's unconfirmed rows with no contract in department 3.
            Dim SQLClix5 = "select  COUNT(id) as cantidad from Restauracion
            where (FECHAINICIO = @fecha) and contrato is null AND 
            ((  ESTADO <> 'C' and ESTADO <> 'F') OR ESTADO IS NULL ) AND CONFIRMADO = 'N' and ((TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN' and TIPOCONTRATO <> 'PPNS'))
            and iddpto = '3'"


            Dim SQLComando5 As New SqlCommand(SQLClix5, conexionBD)
            SQLComando5.Parameters.AddWithValue("@fecha", fechahoy)

            Dim SDASql5 As New SqlDataAdapter(SQLComando5)
            Dim dataTable5 As New DataTable
            SDASql5.Fill(dataTable5)

            rs4 = Convert.ToString(dataTable5.Rows(0)("cantidad"))

            ' rs5 counts today's validated, incomplete client requests of category '3'.
            Dim SQLClix9 = "SELECT count(IDPETCLI) as cantidad FROM PETICIONESCLIENTES  where PCCOMPLETADA = 'N' 
            and PCVALIDADO = 'S' and (PCTIPOCAT = '3' ) and (PCFECHAINICIO = @fecha) "

            Dim SQLComando9 As New SqlCommand(SQLClix9, conexionBD)
            SQLComando9.Parameters.AddWithValue("@fecha", fechahoy)

            Dim SDASql9 As New SqlDataAdapter(SQLComando9)
            Dim dataTable9 As New DataTable
            Try
                SDASql9.Fill(dataTable9)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical) : Me.Cursor = Cursors.Default : Exit Sub
            End Try

            rs5 = Convert.ToString(dataTable9.Rows(0)("cantidad"))

            ' respuesta starts as Nothing, and VB's = treats Nothing as equal to "". Example: rs
            ' "0" and rs2 "1" leaves respuesta Nothing at the check below, so the rs2 line becomes
            ' the whole text with no leading vbLf.
            Dim respuesta
            If rs > 0 Then
                respuesta = "Todavía quedan " & rs & " contratos por hacer hoy"
            End If
            If rs2 > 0 Then
                If respuesta = "" Then
                    respuesta = "Todavía quedan " & rs2 & " contratos por confirmar de restauración hoy"
                Else
                    respuesta = respuesta & vbLf & "Todavía quedan " & rs2 & " contratos por confirmar de restauración hoy"
                End If
            End If
            If rs3 > 0 Then
                If respuesta = "" Then
                    respuesta = "Todavía quedan " & rs3 & " peticiones del cliente por recepcionar de restauración hoy"
                Else
                    respuesta = respuesta & vbLf & "Todavía quedan " & rs3 & " peticiones del cliente por recepcionar de restauración hoy"
                End If
            End If
            If rs4 > 0 Then
                If respuesta = "" Then
                    respuesta = "Todavía quedan " & rs4 & " peticiones por confirmar o presencias sin cubir de pisos hoy"
                Else
                    respuesta = respuesta & vbLf & "Todavía quedan " & rs4 & " peticiones por confirmar o presencias sin cubir de pisos hoy"
                End If
            End If
            If rs5 > 0 Then
                If respuesta = "" Then
                    respuesta = "Todavía quedan " & rs5 & " peticiones del cliente por recepcionar de pisos hoy"
                Else
                    respuesta = respuesta & vbLf & "Todavía quedan " & rs5 & " peticiones del cliente por recepcionar de pisos hoy"
                End If
            End If
            Dim mensajecancel = ""
            ' If the list query failed, vardpto is Nothing and this test is False.
            If vardpto > 0 Then
                If respuesta = "" Then
                    respuesta = "Todavía quedan " & vardpto & " contratos sin peticiones asignadas"
                Else
                    respuesta = respuesta & vbLf & "Todavía quedan " & vardpto & " contratos sin peticiones asignadas"
                End If
                For i = 0 To vardpto - 1
                    mensajecancel = mensajecancel + vbLf + Convert.ToString(dataTable16.Rows(i)("idtrabajador")) + " - " + Trim(Convert.ToString(dataTable16.Rows(i)("trabajador"))) + " - " + Trim(Convert.ToString(dataTable16.Rows(i)("idcliente"))) + " - " + Trim(Convert.ToString(dataTable16.Rows(i)("cliente"))) + " - " + Trim(Convert.ToString(dataTable16.Rows(i)("idsubcliente"))) + " - " + Trim(Convert.ToString(dataTable16.Rows(i)("subcliente"))) & " - " & Mid(Convert.ToString(dataTable16.Rows(i)("fechainicio")), 1, 10)
                Next
            End If
            ' Any of the six counts triggers the detailed prompt. This prompt starts with a blank
            ' line and has no "¿Esta seguro de salir?" heading.
            If rs > 0 Or rs2 > 0 Or rs3 > 0 Or rs4 > 0 Or rs5 > 0 Or vardpto > 0 Then

                If MsgBox(vbLf & respuesta & vbLf & mensajecancel, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Critical) _
                = MsgBoxResult.Yes Then
                    CierreChat = 1
                    ConexionPrivavia.Close()
                    ConexionSYDANIA.Close()
                    For Each Formulario As Form In MdiChildren
                        Formulario.Close()
                    Next
                    Me.Dispose()
                    System.Environment.Exit(0)
                    e.Cancel = False
                Else
                    e.Cancel = True
                End If
            Else
                ' With nothing pending, role 10 asks the plain question itself. For this reason
                ' the final check skips role 10.
                If MsgBox("¿Esta seguro de salir?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Critical) _
                    = MsgBoxResult.Yes Then
                    CierreChat = 1
                    ConexionPrivavia.Close()
                    ConexionSYDANIA.Close()
                    For Each Formulario As Form In MdiChildren
                        Formulario.Close()
                    Next
                    Me.Dispose()
                    System.Environment.Exit(0)
                    e.Cancel = False
                Else
                    e.Cancel = True
                End If
            End If
        End If


        ' This is reached after a No in any role block, after a role 8, 2, 13 or 14 block with
        ' nothing pending, or directly for any other access level.
        Me.Cursor = Cursors.Default
        ' Roles 5 and 10 always decide inside their own blocks, so they never reach this prompt.
        ' Roles 8, 2, 13 and 14 reach it only when e.Cancel is still False, meaning their block
        ' found nothing pending. Any other access level always gets the prompt. Example: role 8
        ' with one pending request and a No answer has e.Cancel True, so this prompt is skipped.
        If VarAcceso <> "10" And VarAcceso <> "5" And (Not e.Cancel Or (VarAcceso <> "2" And VarAcceso <> "8" And VarAcceso <> "13" And VarAcceso <> "14")) Then
            If MsgBox("¿Esta seguro de salir?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Critical) _
                = MsgBoxResult.Yes Then
                CierreChat = 1
                ConexionPrivavia.Close()
                ConexionSYDANIA.Close()
                For Each Formulario As Form In MdiChildren
                    Formulario.Close()
                Next
                Me.Dispose()
                System.Environment.Exit(0)
                e.Cancel = False
            Else
                e.Cancel = True
            End If
        End If
        ' Every Yes answer ends the process and every connection error leaves through Exit Sub.
        ' This line is therefore reached only after the user has declined to close.
        DesconectarCarpetaRed(rutaCompartida)
        Me.Cursor = Cursors.Default
        End Using
    End Sub
End Class
