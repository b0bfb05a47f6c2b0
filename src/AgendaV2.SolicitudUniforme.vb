' Handles a uniform request from the agenda form. It validates the selected worker, garment, sex,
' size and quantity, checks that the worker is eligible, warns when stock is short, inserts a task
' row into agenda2, and then reloads the task grid using a filter built from the form's
' checkboxes. Eligibility follows one of two paths. Without the course box, the worker's contract
' days in the last year at the chosen center decide whether a no-cost uniform is allowed. With it,
' the worker is traced by trnumss to a code in company 1 and must appear in a course enrollment.
' One connection serves the whole sequence and is closed in the Finally block, and the grid reload
' depends on form-level state such as dtag, contaCOM2 and the two button columns.
Imports System.Data.SqlClient
Imports Microsoft.Reporting.WinForms
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Partial Public Class AgendaV2
    Inherits Form

    ''' <summary>
    ''' Each failed check shows a message and returns before any database work, so nothing is opened
    ''' or written for an incomplete form.
    ''' </summary>
    Private Sub PictureBoxufsolicita_Click(sender As Object, e As EventArgs) Handles PictureBoxufsolicita.Click
        If TextBoxUFTTI.Text.Trim = "" Then
            MsgBox("Tienes que seleccionar un trabajador")
            Exit Sub
        End If
        If ComboBoxgtprenda.Text.Trim = "" Then
            MsgBox("Tienes que seleccionar una prenda")
            Exit Sub
        End If
        If ComboBoxufsexo.Text.Trim = "" Then
            MsgBox("Tienes que seleccionar el sexo")
            Exit Sub
        End If
        If ComboBoxuftalla.Text.Trim = "" Then
            MsgBox("Tienes que seleccionar una talla")
            Exit Sub
        End If
        Dim vcant As Integer = 0
        ' A non-numeric entry keeps vcant at 0, so both "abc" and "0" are refused below; CInt
        ' rounds a decimal entry, so "2.5" becomes 2.
        If IsNumeric(TextBoxufcant.Text.Trim) Then vcant = CInt(TextBoxufcant.Text.Trim)
        If TextBoxufcant.Text.Trim = "" Or vcant < 1 Then
            MsgBox("Tienes que poner una cantidad valida")
            Exit Sub
        End If

        ' Maps the delegation name to the center code used in the contract check and stored as
        ' AG2CENTRO; a name not listed leaves primercentroAG holding whatever value it already
        ' had.
        Select Case ComboBoxdelunf.Text.Trim
            Case "Madrid"
                primercentroAG = "1"
            Case "Guadalajara"
                primercentroAG = "19"
            Case "Malaga"
                primercentroAG = "2"
            Case "Sevilla"
                primercentroAG = "3"
            Case "Barcelona"
                primercentroAG = "8"
            Case "Bilbao"
                primercentroAG = "48"
            Case "Valencia"
                primercentroAG = "46"
        End Select

        ' vsincoste is the 0/1 flag saved in AG2SINCOSTE, and vsincoste2 is its label, which is
        ' appended to the task's observation text.
        Dim vsincoste As Integer = 0
        Dim vsincoste2 = "Con coste"
        If CheckBoxsincosteuf.Checked = True Then
            vsincoste = 1
            vsincoste2 = "Sin coste"
        End If
        Dim con As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        Dim cmd As SqlCommand
        ' The connection is opened before the Try, so only the steps after this point reach the
        ' Finally that closes it.
        con.Open()
        Try
        ' Restores the default cursor once connected; any Exit Sub from here on still passes
        ' through Finally.
        If (con.State = ConnectionState.Open) Then Me.Cursor = Cursors.Default Else MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical) : Exit Sub

        ' Without the course box, eligibility comes from the worker's contract history at the
        ' selected company and center.
        If CheckBoxcurso.Checked = False Then
            Dim consultadso8 As Object
            ' The scalar subquery adds up the days of each contract in the one-year window before
            ' a fixed date, counting from start to the forecast end, or to the real end when there
            ' is no forecast. The outer DISTINCT over that constant column yields one row when at
            ' least one contract falls in the window and no row otherwise.
            consultadso8 = "select distinct isnull((SELECT sum(DATEDIFF(day, ctfechaini, isnull(ctfechafinprev,ctfechafinreal))) from no3001.dbo.contra
        where cttrabajador = @trabajador and ctempresa = @empresa  AND CTCENTRO = @centro
        and (ctfechaini >= DATEADD(year, -1, '15/02/2024') or isnull(ctfechafinprev,ctfechafinreal) >= DATEADD(year, -1, '15/02/2024'))),0) as dias from no3001.dbo.contra
		where (ctfechaini >= DATEADD(year, -1, '15/02/2024') or isnull(ctfechafinprev,ctfechafinreal) >= DATEADD(year, -1, '15/02/2024'))
		and cttrabajador = @trabajador and ctempresa = @empresa AND CTCENTRO = @centro"
            Dim cmdCont2 = New SqlCommand(consultadso8, con)
            cmdCont2.Parameters.AddWithValue("@trabajador", TextBoxUFTTI.Text.Trim)
            cmdCont2.Parameters.AddWithValue("@empresa", CStr(varagempresau))
            cmdCont2.Parameters.AddWithValue("@centro", CStr(primercentroAG))
            Dim dacont2 = New SqlDataAdapter(cmdCont2)
            Dim dtCont2 As New DataTable()
            dacont2.Fill(dtCont2)
            ' No row means no contract in the window, so no uniform of any kind can be assigned.
            If dtCont2.Rows.Count = 0 Then
                MsgBox("Este trabajador no tiene activio nungun contrato para poder asignarle ningun uniforme. Operación cancelada", MsgBoxStyle.Critical)
                Exit Sub
            End If
            Dim diascot2 As Integer = Convert.ToInt32(dtCont2.Rows(0).Item("Dias"))
            ' Only company 1 outside center "8" applies the 360-day rule, and only to no-cost
            ' requests: contracts of 200 and 150 days give 350, so a no-cost request is refused
            ' while a paid one continues.
            If diascot2 < 360 And varagempresau = 1 And primercentroAG <> 8 Then
                If CheckBoxsincosteuf.Checked = True Then
                    MsgBox("Este trabajador no tiene dias sufucientes para poder asignarle ningun uniforme sin coste. Operación cancelada", MsgBoxStyle.Critical)
                    Exit Sub
                End If
            End If
        Else
            ' With the course box, the worker's trnumss in the selected company is used to find
            ' the same person's trcodigo in company 1, which then keys the enrollment lookup.
            Dim str As Object
            str = "SELECT trnumss FROM no3001.dbo.trabajador 
            where trtrabajador = @trabajador and trempresa = @empresa"
            Dim cmd3 = New SqlCommand(str, con)
            cmd3.Parameters.AddWithValue("@trabajador", TextBoxUFTTI.Text.Trim)
            cmd3.Parameters.AddWithValue("@empresa", CStr(varagempresau))
            Dim da = New SqlDataAdapter(cmd3)
            Dim dt4 = New DataTable()
            da.Fill(dt4)
            Dim ss As String = ""
            If dt4.Rows.Count = 0 Then
                MsgBox("Este trabajador no localizado (sin SS). Operación cancelada", MsgBoxStyle.Critical)
                Exit Sub
            Else
                ss = Convert.ToString(dt4.Rows(0).Item("trnumss"))
            End If
            ' If trnumss appears more than once in company 1, the first matching row supplies
            ' trcodigo.
            Dim consutla22 As String = "SELECT * FROM no3001.dbo.trabajador where trnumss = @trnumss and trempresa = 1"
            Dim cmdTG2 = New SqlCommand(consutla22, con)
            cmdTG2.Parameters.AddWithValue("@trnumss", ss)

            Dim daT2 = New SqlDataAdapter(cmdTG2)
            Dim dtT2 = New DataTable()
            daT2.Fill(dtT2)
            Dim codigo222 As Integer = 0
            If dtT2.Rows.Count = 0 Then
                MsgBox("Este trabajador no localizado. Operación cancelada", MsgBoxStyle.Critical)
                Exit Sub
            Else
                codigo222 = Convert.ToInt32(dtT2.Rows(0).Item("trcodigo"))
            End If
            ' ememp is spliced into the join as the company side of the comparison. Normally it is
            ' the trabajador column trempresa, but for company 4 it is the literal 1, so the
            ' enrollment must be recorded under DCEMPRESA 1.
            Dim ememp As String = "trempresa"
            If varagempresau = 4 Then
                ememp = 1
            End If
            ' The date condition follows --, so SQL Server reads it as a comment and any
            ' enrollment row for trcodigo counts, whatever its course dates.
            Dim consulta222 As String = "SELECT  *
            FROM [PRIVAVIA].[dbo].[DETALLECURSOS]
            inner join CURSOS on DCIDCURSO = CUID
            inner join no3001.dbo.trabajador cu on trcodigo = DCCODTRA and " & ememp & " = DCEMPRESA
            where trcodigo = @trcodigo
            --and ('" & Mid(Date.Now, 1, 10) & "' between CUFECHAINICIO and CUFECHAFIN)"
            Dim cmdT2Gru = New SqlCommand(consulta222, con)
            cmdT2Gru.Parameters.AddWithValue("@trcodigo", CStr(codigo222))
            Dim daT2Gru = New SqlDataAdapter(cmdT2Gru)
            Dim dtT2Gru = New DataTable()
            daT2Gru.Fill(dtT2Gru)

            ' Checking CheckBoxfp waives the enrollment requirement, although the lookup above
            ' still runs.
            If CheckBoxfp.Checked = False Then
                If dtT2Gru.Rows.Count = 0 Then
                    MsgBox("Este trabajador no esta apuntado a un curso en activo. Operación cancelada", MsgBoxStyle.Critical)
                    Exit Sub
                End If
            End If

        End If


        ' Returns one row per brand for the chosen garment, sex and size: total SKCANTIDAD minus
        ' the count of UNIFORMES rows with the matching code delivered on or after a fixed date.
        ' For example, 10 stocked and 4 delivered give en_Stock 6. cod is that same concatenated
        ' code.
        Dim consulta As String = "SELECT prendas.PRENDA,case sksexo when 0 then 'FEMENINO' WHEN 1 THEN 'MASCULINO' END as Sexo,tallas.TALLA,MANOMBRE as Marca,
        (sum(SKCANTIDAD) - isnull((SELECT count(*)
        FROM [PRIVAVIA].[dbo].[UNIFORMES]
        where CODIGOALMACEN = rtrim(prendas.PRENDA) + case sksexo when 0 then 'FEMENINO' WHEN 1 THEN 'MASCULINO' END  + rtrim(tallas.TALLA) + rtrim(MANOMBRE)
        and CONVERT(DATE, UNIFORMES.FECHAENTREGA)  >= '1/2/2024'
        group by CODIGOALMACEN),0) ) as en_Stock
		,rtrim(prendas.PRENDA) + case sksexo when 0 then 'FEMENINO' WHEN 1 THEN 'MASCULINO' END  + rtrim(tallas.TALLA) + rtrim(MANOMBRE) as cod
	    FROM PRIVAVIA.dbo.STOCKROPA SK
        inner join PRIVAVIA.dbo.PRENDAS on SKIDPRODUCTO = IDPRENDA
        inner join tallas on IDTALLA = SKTALLA
		inner join TIPOMARCA on MAID = SKMARCA
		WHERE trim(prendas.PRENDA) = @prenda AND tallas.TALLA = @talla AND 
        case sksexo when 0 then 'FEMENINO' WHEN 1 THEN 'MASCULINO' END = @sexo
        group by prendas.PRENDA,sksexo,tallas.TALLA,MANOMBRE"
        cmd = New SqlCommand(consulta, con)
        cmd.Parameters.AddWithValue("@prenda", ComboBoxgtprenda.Text.Trim)
        cmd.Parameters.AddWithValue("@talla", ComboBoxuftalla.Text.Trim)
        cmd.Parameters.AddWithValue("@sexo", ComboBoxufsexo.Text.Trim)
        Dim dtag22A As New DataTable()
        Dim daag2t As New SqlDataAdapter(cmd)
        daag2t.Fill(dtag22A)
        Dim stockac As String = "0"
        ' Only the first brand row is compared with the requested quantity. A shortage, or no row
        ' at all, asks for confirmation, and answering No cancels before anything is written.
        If dtag22A.Rows.Count > 0 Then

            stockac = Convert.ToString(dtag22A.Rows(0).Item("en_Stock"))
            If Val(stockac) < vcant Then
                Dim result8 = MsgBox("Actualmente no hay disponibilidad de esta prenda. ¿quieres solicitarla de todas formas?", vbYesNo)
                If result8 = vbNo Then
                    MsgBox("Solicitud cancelada")
                    Exit Sub
                End If
            End If

        Else
            Dim result88 = MsgBox("Actualmente no hay disponibilidad de esta prenda. ¿quieres solicitarla de todas formas?", vbYesNo)
            If result88 = vbNo Then
                MsgBox("Solicitud cancelada")
                Exit Sub
            End If
        End If
        ' Fixed codes are stored with the task: recipient 11, type 14 and reception 6; the
        ' recipient code is also sent as the origin.
        Dim AG2PARAQUIEN As String = "11"
        Dim AG2IDTRABAJADOR As String = TextBoxUFTTI.Text.Trim
        Dim AG2IDTIPO As String = "14"
        Dim AG2CANTIDAD As String = TextBoxufcant.Text.Trim
        Dim observaciones As String = TextBoxufobserva.Text.Trim
        Dim AG2FECHA As Date = Date.Now
        ' IDSEXOX2 uses the same mapping as sksexo in the stock query: 0 for FEMENINO and 1 for
        ' anything else.
        If ComboBoxufsexo.Text = "FEMENINO" Then
            IDSEXOX2 = 0
        Else
            IDSEXOX2 = 1
        End If
        Dim AG2NUEVO As String = "0"
        ' AG2NUEVO is stored as "1" when CheckBoxnuevoAG is unchecked and as "0" when it is
        ' checked.
        If CheckBoxnuevoAG.Checked = False Then
            AG2NUEVO = "1"
        End If
        Dim AG2IDRECEPCION As String = "6"
        Dim AG2ESCURSO As Integer

        AG2ESCURSO = 0
        If CheckBoxcurso.Checked = True Then
            AG2ESCURSO = 1
        End If
        ' The observation joins garment, sex, size, quantity, cost label and free text with line
        ' feeds, which the wrapped Detalle column shows as separate lines.
        Dim AG2OBSERVACION As String = "Solicidud de uniforme" & vbLf & ComboBoxgtprenda.Text.Trim & vbLf & ComboBoxufsexo.Text.Trim & vbLf & "Talla: " & ComboBoxuftalla.Text.Trim & vbLf & "Cantidad: " & TextBoxufcant.Text.Trim & vbLf & vsincoste2 & vbLf & observaciones

        ' This code concatenates garment, sex and size with no separators and without the brand
        ' part that the stock query's cod includes.
        Dim AG2CODALMACEN As String = ComboBoxgtprenda.Text.Trim & ComboBoxufsexo.Text.Trim & ComboBoxuftalla.Text.Trim

        ' The insert runs through Fill. A failure shows the message and ends the request, so the
        ' list refresh and notification do not run.
        Dim cmduftt = New SqlCommand("insert into agenda2 (AG2IDEMPLEADO,AG2IDPARAQUIEN,AG2IDTRABAJADOR,AG2EMPRESA,AG2IDTIPO,AG2CANTIDAD
        ,AG2IDRECEPCION,AG2OBSERVACION,AG2IDORIGEN,AG2FECHA,AG2PRENDA,AG2SEXO,AG2TALLA,AG2CANTPRENDA,AG2SINCOSTE,AG2CODALMACEN,[AG2IDPRENDA],[AG2IDTALLA],[AG2IDSEXO],AG2NUEVO,AG2ESCURSO,AG2CENTRO,AG2IDMARCA)
        values (@idempleado,@paraquien,@trabajador,@empresa,@tipo,@cantidad,
        @recepcion,@observacion,@origen,@fecha,@prenda,@sexo,@talla
        ,@cantprenda,@sincoste,@codalmacen,@idprenda,@idtalla,@idsexo,@nuevo,
        @escurso,@centro,@idmarca)", con)
        cmduftt.Parameters.AddWithValue("@idempleado", AsignacionVariables.IDEmpleado)
        cmduftt.Parameters.AddWithValue("@paraquien", AG2PARAQUIEN)
        cmduftt.Parameters.AddWithValue("@trabajador", AG2IDTRABAJADOR)
        cmduftt.Parameters.AddWithValue("@empresa", CStr(varagempresau))
        cmduftt.Parameters.AddWithValue("@tipo", AG2IDTIPO)
        cmduftt.Parameters.AddWithValue("@cantidad", AG2CANTIDAD)
        cmduftt.Parameters.AddWithValue("@recepcion", AG2IDRECEPCION)
        cmduftt.Parameters.AddWithValue("@observacion", AG2OBSERVACION)
        cmduftt.Parameters.AddWithValue("@origen", Trim(AG2PARAQUIEN))
        cmduftt.Parameters.AddWithValue("@fecha", CStr(AG2FECHA))
        cmduftt.Parameters.AddWithValue("@prenda", ComboBoxgtprenda.Text.Trim)
        cmduftt.Parameters.AddWithValue("@sexo", ComboBoxufsexo.Text.Trim)
        cmduftt.Parameters.AddWithValue("@talla", ComboBoxuftalla.Text.Trim)
        cmduftt.Parameters.AddWithValue("@cantprenda", TextBoxufcant.Text.Trim)
        cmduftt.Parameters.AddWithValue("@sincoste", CStr(vsincoste))
        cmduftt.Parameters.AddWithValue("@codalmacen", AG2CODALMACEN)
        cmduftt.Parameters.AddWithValue("@idprenda", CStr(IDPRENDAX2))
        cmduftt.Parameters.AddWithValue("@idtalla", CStr(IDTALLAX2))
        cmduftt.Parameters.AddWithValue("@idsexo", CStr(IDSEXOX2))
        cmduftt.Parameters.AddWithValue("@nuevo", AG2NUEVO)
        cmduftt.Parameters.AddWithValue("@escurso", CStr(AG2ESCURSO))
        cmduftt.Parameters.AddWithValue("@centro", CStr(primercentroAG))
        cmduftt.Parameters.AddWithValue("@idmarca", CStr(IDMarcaAG))
        Dim dtuftt As New DataTable()
        Dim adauftt = New SqlDataAdapter(cmduftt)
        Try
            adauftt.Fill(dtuftt)

        Catch ex As Exception : MsgBox("Error al insertar la nueva tarea" & vbLf & ex.Message) : Exit Sub : End Try

        fechainicioag = ""
        ' The date as yyyyMMdd, which the server reads the same in any date order. The result is
        ' spliced into the date filter.
        fechainicioag = Format(DateTimePicker1AG2.Value, "yyyyMMdd")
        fechafinag = ""
        ' The day after the end date, as in the list's refresh: AG2FECHA carries a time, so the
        ' request just saved today stays in the list.
        fechafinag = Format(DateAdd("d", 1, DateTimePicker2AG2.Value), "yyyyMMdd")


        ' The filter is built from fragments: department (vertodosag), dates (fechasag), states
        ' (estadosag) and the Anticipo exclusion (anticipos). A fragment starts with " and " only when
        ' an earlier one is non-empty, so the order of these blocks matters.
        If CheckBoxtodos.Checked = True Then
            ' With the all box, employee 292 sees tasks whose department or sender department
            ' starts with the first five characters of the user's department, plus the user's own
            ' tasks. Any other employee gets no department filter at all.
            If AsignacionVariables.IDEmpleado = "292" Then
                Dim departamento As String = Mid(AsignacionVariables.VarIDDPTOUsuario, 1, 5)
                vertodosag = " ((AG2PNOMBRE like '" & departamento & "%') 
                or ((SELECT DPTO FROM EMPLEADO WHERE ag.AG2IDEMPLEADO = id ) like '" & departamento & "%') or (ag.AG2IDEMPLEADO = '" & Trim(AsignacionVariables.IDEmpleado) & "'))"
            Else
                vertodosag = ""
            End If
        Else
            ' The escalated view also matches tasks whose origin department is the user's.
            ' Otherwise only the current department, the sender's department or the user's own
            ' tasks match.
            If CheckBoxescaladas.Checked = True Then
                vertodosag = " ((AG2PNOMBRE = '" & Trim(AsignacionVariables.VarIDDPTOUsuario) & "') or ((SELECT AG2PNOMBRE FROM AG2PARAQUIEN WHERE AG2IDORIGEN = AG2PID) = '" & Trim(AsignacionVariables.VarIDDPTOUsuario) & "')
        or ((SELECT DPTO FROM EMPLEADO WHERE ag.AG2IDEMPLEADO = id ) = '" & Trim(AsignacionVariables.VarIDDPTOUsuario) & "') or (ag.AG2IDEMPLEADO = '" & Trim(AsignacionVariables.IDEmpleado) & "'))"
            Else
                vertodosag = " ((AG2PNOMBRE = '" & Trim(AsignacionVariables.VarIDDPTOUsuario) & "') 
        or ((SELECT DPTO FROM EMPLEADO WHERE ag.AG2IDEMPLEADO = id ) = '" & Trim(AsignacionVariables.VarIDDPTOUsuario) & "') or (ag.AG2IDEMPLEADO = '" & Trim(AsignacionVariables.IDEmpleado) & "'))"
            End If


        End If

        Dim fechasag As Object
        ' The date fragment gets a leading " and " only when a department fragment precedes it;
        ' the ignore-dates box drops it entirely.
        If CheckBoxIGFechas.Checked = False Then
            If vertodosag = "" Then
                fechasag = " (AG2FECHA >= '" & fechainicioag & "' and AG2FECHA <= '" & fechafinag & "')"
            Else
                fechasag = " and (AG2FECHA >= '" & fechainicioag & "' and AG2FECHA <= '" & fechafinag & "')"
            End If

        Else
            fechasag = ""
        End If

        Dim estadosag As String
        estadosag = ""

        ' State fragments from the three boxes are joined with or: CR adds state 2, NU adds state
        ' 0 or escalated state 1, and PE adds non-escalated state 1.
        If CheckBoxCR.Checked = True Then
            estadosag = " AG2ESTADO = 2"

        End If
        Dim anticipos As String = ""
        If CheckBoxant.Checked = True Then
            anticipos = " and AG2TNOMBRE <> 'Anticipo'"
        Else
            anticipos = ""
        End If
        If CheckBoxNU.Checked = True Then
            If estadosag = "" Then
                estadosag = " (AG2ESTADO = 0 or (AG2ESTADO = 1 and AGESCALADO = 1))"
            Else
                estadosag = estadosag & " or (AG2ESTADO = 0 or (AG2ESTADO = 1 and AGESCALADO = 1))"
            End If
        End If

        If CheckBoxPE.Checked = True Then
            If estadosag = "" Then
                estadosag = " AG2ESTADO = 1 and AGESCALADO = 0"
            Else
                estadosag = estadosag & " or AG2ESTADO = 1 and AGESCALADO = 0"
            End If
        End If


        ' The joined states are wrapped in parentheses so their or stays inside the filter, with "
        ' and " prefixed when a date or department fragment precedes. With CR and PE checked and
        ' dates on, the result is " and ( AG2ESTADO = 2 or AG2ESTADO = 1 and AGESCALADO = 0)".
        If fechasag = "" Then
            If estadosag <> "" Then
                If vertodosag <> "" Then
                    estadosag = " and (" & estadosag & ")"
                Else
                    estadosag = " (" & estadosag & ")"
                End If

            End If
        Else
            If estadosag <> "" Then
                estadosag = " and (" & estadosag & ")"
            End If
        End If

        ' WHERE is added only when at least one of the department, date or state fragments is
        ' non-empty.
        Dim clausulawhere As String = ""
        If estadosag = "" And fechasag = "" And vertodosag = "" Then
            clausulawhere = ""
        Else
            clausulawhere = "WHERE "
        End If

        ' SqlDataAdapter.Fill appends to the rows a table already holds, so the tables bound to
        ' both grids are emptied before the list is reloaded.
        dtLimpia = DirectCast(DataGridViewAG2.DataSource, DataTable)
        If dtLimpia IsNot Nothing Then
            dtLimpia.Rows.Clear()
        End If
        dtLimpia = DirectCast(DataGridViewAG2D.DataSource, DataTable)
        If dtLimpia IsNot Nothing Then
            dtLimpia.Rows.Clear()
        End If
        ' The ISNULL subqueries look up display values for each task: sender name and department,
        ' origin department, and the worker's and candidate's id, name and mobile matched by
        ' company and center. Empresa and estado start blank and are filled per row below.
        Dim cmdag = New SqlCommand("SELECT AG2ID,
        ISNULL( (SELECT Nombre FROM EMPLEADO WHERE Id = AG2IDEMPLEADO),'' ) AS Nombre,
        ISNULL( (SELECT AG2PNOMBRE FROM AG2PARAQUIEN WHERE AG2IDORIGEN = AG2PID),'' ) AS ORIGEN,AG2PNOMBRE ,AG2OBSERVACION,'' as Empresa,AG2EMPRESA,
        ISNULL( (SELECT trtrabajador FROM no3001.dbo.trabajador WHERE AG2IDTRABAJADOR = trtrabajador AND trempresa = AG2EMPRESA AND trcentro = AG2centro),'' ) AS SYDANIA,
        ISNULL( (SELECT trnombrecompleto FROM no3001.dbo.trabajador WHERE AG2IDTRABAJADOR = trtrabajador AND trempresa = AG2EMPRESA AND trcentro = AG2centro),'' ) AS TRABAJADOR,
        ISNULL( (SELECT trcodigo FROM no3001.dbo.trabajador WHERE AGIDCANDIDATO = trcodigo AND trempresa = AG2EMPRESA AND trcentro = AG2centro),'' ) AS CAN,
        ISNULL( (SELECT trnombrecompleto FROM no3001.dbo.trabajador WHERE AGIDCANDIDATO = trcodigo AND trempresa = AG2EMPRESA AND trcentro = AG2centro),'' ) AS Candidato,
        AG2TNOMBRE,AG2FECHA,AG2CANTIDAD,AG2RNOMBRE,'' as estado,AG2ESTADO,
        ISNULL( (SELECT trtelefmovil FROM no3001.dbo.trabajador WHERE AG2IDTRABAJADOR = trtrabajador AND trempresa = AG2EMPRESA AND trcentro = AG2centro),'' ) AS Movil,FECHACITA,agimagen,AGESCALADO
        , ISNULL( (SELECT dpto FROM EMPLEADO WHERE Id = AG2IDEMPLEADO),'' ) AS DPTO,agnet4,AG2IDTRABAJADOR,AG2centro
        FROM PRIVAVIA.dbo.AGENDA2 ag
        INNER JOIN AG2TIPOS ON AG2IDTIPO = AG2TID  
        INNER JOIN AG2TIPORECEPCION ON AG2IDRECEPCION = AG2RID
        inner join AG2PARAQUIEN on AG2IDPARAQUIEN = AG2PID
        " & clausulawhere & " " & vertodosag & "  " & fechasag & " " & estadosag & " " & anticipos & "
        ORDER BY AG2FECHA", con)
        Dim daag = New SqlDataAdapter(cmdag)
        ' dtag is the form-level table bound to the grid, and its row count is shown in
        ' labelagcant.
        daag.Fill(dtag)
        Dim dtag2cantidad As Integer = dtag.Rows.Count
        labelagcant.Text = dtag2cantidad
        DataGridViewAG2.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        DataGridViewAG2.DataSource = dtag
        ' contaCOM2 keeps the two image columns from being inserted again on later reloads.
        ' Because those columns take positions 0 and 1, every query column index below is shifted
        ' by two: column 2 is AG2ID and column 3 is the Nombre summary headed Tarea.
        If contaCOM2 = 0 Then
            DataGridViewAG2.Columns.Insert(0, Botimg)
            DataGridViewAG2.Columns.Insert(1, Bottar)
            contaCOM2 = 1
        End If
        DataGridViewAG2.Columns(2).HeaderText = "ID"
        DataGridViewAG2.Columns(2).Width = 40
        DataGridViewAG2.Columns(3).HeaderText = "Tarea"
        DataGridViewAG2.Columns(3).Width = 170
        DataGridViewAG2.Columns(4).Visible = False
        DataGridViewAG2.Columns(5).Visible = False
        DataGridViewAG2.Columns(6).HeaderText = "Detalle"
        DataGridViewAG2.Columns(6).Width = 250
        DataGridViewAG2.Columns(7).HeaderText = "EMP"
        DataGridViewAG2.Columns(7).Width = 35
        DataGridViewAG2.Columns(8).Visible = False
        DataGridViewAG2.Columns(9).HeaderText = "SYDANIA"
        DataGridViewAG2.Columns(9).Width = 45
        DataGridViewAG2.Columns(10).HeaderText = "Trabajador"
        DataGridViewAG2.Columns(10).Width = 170
        DataGridViewAG2.Columns(11).HeaderText = "CAN"
        DataGridViewAG2.Columns(11).Width = 45
        DataGridViewAG2.Columns(12).HeaderText = "Candidato"
        DataGridViewAG2.Columns(12).Width = 170
        DataGridViewAG2.Columns(13).Visible = False
        DataGridViewAG2.Columns(14).Visible = False
        DataGridViewAG2.Columns(15).HeaderText = "Cant"
        DataGridViewAG2.Columns(15).Width = 70
        DataGridViewAG2.Columns(16).Visible = False
        DataGridViewAG2.Columns(17).Visible = False
        DataGridViewAG2.Columns(18).Visible = False
        DataGridViewAG2.Columns(19).Visible = False
        DataGridViewAG2.Columns(20).HeaderText = "Fch cita"
        DataGridViewAG2.Columns(20).Width = 100
        DataGridViewAG2.Columns(21).Visible = False
        DataGridViewAG2.Columns(22).Visible = False
        DataGridViewAG2.Columns(23).Visible = False
        DataGridViewAG2.Columns(24).Visible = False
        DataGridViewAG2.Columns(25).Visible = False
        ' Colors the headers of the first 22 grid columns, from the image columns up to agimagen.
        For contageneral3 As Integer = 0 To 21
            DataGridViewAG2.Columns(contageneral3).HeaderCell.Style.BackColor = Color.Orange
        Next

        ' Column 0 gets the lupaag image when agimagen holds a value and llamadox otherwise; an
        ' agnet4 value of "1" highlights the ID cell.
        For Each row As DataGridViewRow In DataGridViewAG2.Rows
            If row.Cells("agimagen").Value IsNot DBNull.Value Then
                row.Cells(0).Value = New Bitmap(My.Resources.lupaag)
            Else
                row.Cells(0).Value = New Bitmap(My.Resources.llamadox)
            End If

            If row.Cells("AGnet4").Value = "1" Then
                row.Cells("ag2id").Style.BackColor = Color.LightSeaGreen
            End If

            ' Company codes 1, 3, 4, 5, 6 and 9 each get a short label in the Empresa column; any
            ' other code leaves that cell blank.
            If row.Cells("AG2EMPRESA").Value = "1" Then
                row.Cells("EMPRESA").Value = "ETT"
            End If
            If row.Cells("AG2EMPRESA").Value = "3" Then
                row.Cells("EMPRESA").Value = "OUT"
            End If
            If row.Cells("AG2EMPRESA").Value = "5" Then
                row.Cells("EMPRESA").Value = "ALD"
            End If
            If row.Cells("AG2EMPRESA").Value = "6" Then
                row.Cells("EMPRESA").Value = "RIA"
            End If
            If row.Cells("AG2EMPRESA").Value = "9" Then
                row.Cells("EMPRESA").Value = "HOR"
            End If
            If row.Cells("AG2EMPRESA").Value = "4" Then
                row.Cells("EMPRESA").Value = "EDU"
            End If


            ' Column 1 shows an icon for AG2ESTADO, and for state 1 it chooses between two images
            ' according to AGESCALADO.
            Select Case row.Cells("AG2ESTADO").Value
                Case "0"
                    row.Cells(1).Value = New Bitmap(My.Resources.ntarea)
                Case "1"
                    If row.Cells("agescalado").Value = "0" Then
                        row.Cells(1).Value = New Bitmap(My.Resources.proceso)
                    Else
                        row.Cells(1).Value = New Bitmap(My.Resources.escalado)
                    End If

                Case "2"
                    row.Cells(1).Value = New Bitmap(My.Resources.resu)
            End Select

            ' The Nombre cell is replaced by a labelled multi-line summary of sender, subject,
            ' date and departments, which the wrapped cell style set above displays line by line.
            row.Cells("Nombre").Value = "De: " & Trim(row.Cells("Nombre").Value) & "(" & Trim(row.Cells("dpto").Value) & ")" & vbLf &
                "Asunto: " & Trim(row.Cells("AG2TNOMBRE").Value) & vbLf &
                "Fecha: " & Trim(row.Cells("AG2FECHA").Value) & vbLf &
                "Dpto origen: " & Trim(row.Cells("ORIGEN").Value) & vbLf &
                "Recibido por: " & Trim(row.Cells("AG2RNOMBRE").Value) & vbLf &
                "Dpto actual: " & Trim(row.Cells("AG2PNOMBRE").Value)

        Next

        ' The department chosen for the task decides which notification, if any, is sent under the
        ' user's access name; values not listed here send none.
        If ComboBoxagdptnt.Text = "Informatica" Then
            MandaMensajeInformatica(Trim(AsignacionVariables.NOMBREACCESO))
        End If
        If ComboBoxagdptnt.Text = "Anselmo" Then
            MandaMensajeSupervisiont(Trim(AsignacionVariables.NOMBREACCESO))
        End If
        If ComboBoxagdptnt.Text = "PisosETT" Or ComboBoxagdptnt.Text = "PisosPP" Or ComboBoxagdptnt.Text = "PisosNH" Or ComboBoxagdptnt.Text = "PisosBP" Then
            MandaMensajePisos(Trim(AsignacionVariables.NOMBREACCESO))
        End If

        ' Hides and clears the general task fields so the form is ready for the next entry.
        TextBoxagcant.Text = "0"
        TextBoxagcant.Visible = False
        Label14.Visible = False
        Label27.Visible = False
        Labelmaxat.Visible = False
        Labelfp.Visible = False
        DateTimePickerfp.Visible = False

        TextBoxNOMTRA.Text = ""
        TextBoxdetalle.Text = ""
        TextBoxAGTTINT.Text = ""
        Labelmaxat.Text = "0"
        Labelagimagen.Text = "Sin imagen"
        PictureBoxag.Image = Nothing
        Finally
            con.Close()
        End Try
        ' These resets sit after the Try, so they run only when the request completes; any
        ' cancellation inside leaves the selections in place for another attempt.
        ComboBoxDEP.Text = ""
        ComboBoxagdptnt.Text = ""
        ComboBoxagnptp.Text = ""
        ComboBoxagnpre.Text = ""
        CheckBoxCERENT.Checked = False
    End Sub

End Class
