' Refreshes the task agenda grid from the server when its refresh button is clicked. The handler
' turns the form's checkboxes and date pickers into SQL text fragments: vertodosag (a form-level
' field) for whose tasks are shown, plus local fragments for the date range, the task states and a
' task-type exclusion. It joins these after a WHERE and runs the query against AGENDA2 and its
' lookup tables. The results fill the shared table dtag, which is bound to DataGridViewAG2; the
' grid then gets two image columns inserted once, positional headers and widths, and a per-row
' pass that sets icons, colours, company labels and a multi-line summary. Users whose VarAcceso is
' "7" go through a second copy of the same steps that never offers the unrestricted view.
Imports iTextSharp.text
Imports iTextSharp.text.html
Imports iTextSharp.text.pdf
Imports System.Data.SqlClient
Imports System.Security.AccessControl
Imports System.Data.Common
Imports Newtonsoft.Json
Imports System.Data.OleDb
Imports System.Math
Imports System.Environment
Imports System.Net.Mail
Imports System.Runtime.CompilerServices

Partial Public Class AgendaV2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both branches build the same query and lay out the grid the same way; they differ only in
    ''' how vertodosag is chosen, because access level "7" skips CheckBoxtodos.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Buttonagact.Click

        If VarAcceso <> "7" Then

            Labelagid.Text = "0"
            fechainicioag = ""
            ' The picker's date as yyyyMMdd, which the server reads the same in any date order. The
            ' value is later spliced into SQL as a literal.
            fechainicioag = Format(DateTimePicker1AG2.Value, "yyyyMMdd")
            fechafinag = ""
            ' The end date is kept as the picker's date value here; the one-day shift and the
            ' yyyyMMdd formatting happen later, when fechahasta is built.
            fechafinag = DateTimePicker2AG2.Value

            ' CheckBoxtodos widens the view. Employee "292" sees every task whose current
            ' department or author's department starts with the first five characters of its own
            ' department code, plus its own tasks. Anyone else gets an empty vertodosag, which
            ' means no ownership filter at all.
            If CheckBoxtodos.Checked = True Then
                If IDEmpleado = "292" Then

                    ' Example: a department code "ABCDE12" gives "ABCDE", so the LIKE 'ABCDE%'
                    ' tests also accept "ABCDE99"; a code shorter than five characters is used
                    ' whole.
                    Dim departamento = Mid(VarIDDPTOUsuario, 1, 5)
                    vertodosag = " ((AG2PNOMBRE like '" & departamento & "%') 
                or ((SELECT DPTO FROM EMPLEADO WHERE ag.AG2IDEMPLEADO = id ) like '" & departamento & "%') or (ag.AG2IDEMPLEADO = '" & Trim(IDEmpleado) & "'))"
                Else
                    vertodosag = ""
                End If
            Else
                If CheckBoxescaladas.Checked = True Then
                    ' Escalated view: also matches tasks whose origin department (the task's
                    ' AG2IDORIGEN) is the user's department.
                    vertodosag = " ((AG2PNOMBRE = '" & Trim(VarIDDPTOUsuario) & "') or ((SELECT AG2PNOMBRE FROM AG2PARAQUIEN WHERE AG2IDORIGEN = AG2PID) = '" & Trim(VarIDDPTOUsuario) & "')
                or ((SELECT DPTO FROM EMPLEADO WHERE ag.AG2IDEMPLEADO = id ) = '" & Trim(VarIDDPTOUsuario) & "') or (ag.AG2IDEMPLEADO = '" & Trim(IDEmpleado) & "'))"
                Else

                    ' Default view: tasks currently assigned to the user's department, tasks whose
                    ' author belongs to that department, and tasks the user wrote. Every value is
                    ' spliced into the SQL text as a quoted literal.
                    vertodosag = " ((AG2PNOMBRE = '" & Trim(VarIDDPTOUsuario) & "') 
                or ((SELECT DPTO FROM EMPLEADO WHERE ag.AG2IDEMPLEADO = id ) = '" & Trim(VarIDDPTOUsuario) & "') or (ag.AG2IDEMPLEADO = '" & Trim(IDEmpleado) & "'))"
                End If
            End If

            ' The connection lives only for this handler; the Using block closes it on every exit,
            ' including the early Exit Sub below.
            Using cons As New SqlConnection(CadenaConexionPrivavia)
            cons.Open()
            If cons.State = ConnectionState.Open Then
                Me.Cursor = Cursors.Default
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            End If

            Dim fechahasta As String
            ' The upper bound is the day after the chosen end date, compared with <=, so tasks
            ' stamped at any time on the end day are included. Example: an end date on the 15th
            ' yields the 16th as yyyyMMdd. That lets 23:59 on the 15th through, and also a value
            ' at exactly midnight of the 16th.
            fechahasta = Format(DateAdd("d", 1, fechafinag), "yyyyMMdd")


            Dim fechasag As Object

            ' The date fragment starts with "and" only when vertodosag has already put a condition
            ' after WHERE. With CheckBoxIGFechas checked, no date limit applies at all.
            If CheckBoxIGFechas.Checked = False Then

                If vertodosag = "" Then


                    fechasag = " (AG2FECHA >= '" & fechainicioag & "' " &
        "and AG2FECHA <= '" & fechahasta & "')"
                Else

                    fechasag = " and (AG2FECHA >= '" & fechainicioag & "' " &
        "and AG2FECHA <= '" & fechahasta & "')"


                End If
            Else

                fechasag = ""

            End If

            Dim estadosag As String
            estadosag = ""
            ' The state filters are OR-ed together. CheckBoxCR adds state 2, CheckBoxNU adds state
            ' 0 plus escalated state 1, and CheckBoxPE adds non-escalated state 1. The combined
            ' text is wrapped in parentheses later, so its ORs stay separate from the other AND-ed
            ' fragments.
            If CheckBoxCR.Checked = True Then
                estadosag = " AG2ESTADO = 2"
            End If
            Dim anticipos As String
            anticipos = ""
            ' Checking CheckBoxant drops tasks of type 'Anticipo'. This fragment always begins
            ' with "and"; that works because the query only runs when a state or date fragment
            ' already follows WHERE.
            If CheckBoxant.Checked = True Then
                anticipos = " and AG2TNOMBRE <> 'Anticipo'"
            Else
                anticipos = ""
            End If
            If CheckBoxNU.Checked = True Then
                If estadosag = "" Then
                    estadosag = " (AG2ESTADO = 0 or (AG2ESTADO = 1 and AGESCALADO = 1))"
                Else
                    estadosag = estadosag & " or " & " (AG2ESTADO = 0 or (AG2ESTADO = 1 and AGESCALADO = 1))"
                End If
            End If
            If CheckBoxPE.Checked = True Then
                If estadosag = "" Then
                    ' Example: with CR and PE both checked, estadosag becomes " AG2ESTADO = 2 or
                    ' AG2ESTADO = 1 and AGESCALADO = 0". Since SQL binds AND before OR, this reads
                    ' as state 2, or state 1 not escalated.
                    estadosag = " AG2ESTADO = 1 and AGESCALADO = 0"
                Else
                    estadosag = estadosag & " or " & " AG2ESTADO = 1 and AGESCALADO = 0"
                End If
            End If
            ' The state group gets a leading "and" whenever something comes before it, meaning a
            ' date fragment or a non-empty vertodosag. Only when it is the first condition after
            ' WHERE does it start with a bare parenthesis.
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
            Dim clausulawhere As String
            clausulawhere = ""
            ' WHERE is emitted only when a state or date fragment exists; vertodosag alone does
            ' not count. So with dates ignored and no state box checked, the handler stops here.
            If estadosag = "" And fechasag = "" And fechasag = "" Then
                clausulawhere = ""
            Else
                clausulawhere = "WHERE "
            End If

            ' In the empty case the fragments are cleared, the user is told there is nothing to
            ' show, and the method returns before the grids or dtag are touched. The previous
            ' results therefore stay on screen.
            If clausulawhere = "" Then
                vertodosag = ""
                fechasag = ""
                estadosag = ""
                MsgBox("Nada que mostrar", MsgBoxStyle.Critical)
                cons.Close()
                Exit Sub

            End If
            ' SqlDataAdapter.Fill appends rows to an existing table, and after an earlier refresh
            ' the main grid's source is dtag. Clearing it here keeps old rows from being repeated.
            ' The detail grid DataGridViewAG2D is emptied as well.
            dtLimpia = DataGridViewAG2.DataSource
            If Not dtLimpia Is Nothing Then
                dtLimpia.Rows.Clear()
            End If

            dtLimpia = DataGridViewAG2D.DataSource
            If Not dtLimpia Is Nothing Then
                dtLimpia.Rows.Clear()
            End If

            ' The column order here fixes the grid indices used below. With the two image columns
            ' inserted in front, each query column sits two places to the right: AG2ID at 2,
            ' Nombre at 3, AG2OBSERVACION at 6, FECHACITA at 20. Names and workers come from
            ' correlated subqueries wrapped in ISNULL, so a missing match shows as an empty
            ' string. Empresa and estado start empty.
            Dim Cmd1 As New SqlCommand("SELECT AG2ID,
        ISNULL( (SELECT Nombre FROM EMPLEADO WHERE Id = AG2IDEMPLEADO),'' ) AS Nombre,
        ISNULL( (SELECT AG2PNOMBRE FROM AG2PARAQUIEN WHERE AG2IDORIGEN = AG2PID),'' ) AS ORIGEN,AG2PNOMBRE ,AG2OBSERVACION,'' as Empresa,AG2EMPRESA,
        ISNULL( (SELECT trtrabajador FROM no3001.dbo.trabajador WHERE AG2IDTRABAJADOR = trtrabajador AND trempresa = AG2EMPRESA  AND trcentro = AG2centro),'' ) AS SYDANIA,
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
        ORDER BY AG2FECHA", cons)

            Dim adapter2 As New SqlDataAdapter(Cmd1)

            ' The timeout is in seconds; it only has to be set before Fill runs the command.
            Cmd1.CommandTimeout = 1000

            adapter2.Fill(dtag)


            labelagcant.Text = dtag.Rows.Count

            ' Wrapping lets the multi-line summary that is written into the Tarea column show all
            ' its lines.
            DataGridViewAG2.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            DataGridViewAG2.DataSource = dtag

            ' contaCOM2 guards the insertion so that the image columns Botimg and Bottar are added
            ' once, not on every refresh.
            If contaCOM2 = 0 Then

                DataGridViewAG2.Columns.Insert(0, Botimg)
                DataGridViewAG2.Columns.Insert(1, Bottar)
                contaCOM2 = 1
            End If

            ' Grid column 3 holds Nombre, which the row loop rewrites into the task summary, hence
            ' the header "Tarea".
            DataGridViewAG2.Columns(2).HeaderText = "ID"
            DataGridViewAG2.Columns(2).Width = 40

            DataGridViewAG2.Columns(3).HeaderText = "Tarea"
            DataGridViewAG2.Columns(3).Width = 170

            ' ORIGEN and AG2PNOMBRE are hidden here but are still read by the row loop for the
            ' summary text.
            DataGridViewAG2.Columns(4).Visible = False
            DataGridViewAG2.Columns(5).Visible = False

            DataGridViewAG2.Columns(6).HeaderText = "Detalle"
            DataGridViewAG2.Columns(6).Width = 250

            DataGridViewAG2.Columns(7).HeaderText = "EMP"
            DataGridViewAG2.Columns(7).Width = 35

            ' AG2EMPRESA stays hidden; its code is shown through the EMP column instead.
            DataGridViewAG2.Columns(8).Visible = False

            DataGridViewAG2.Columns(9).HeaderText = "SYDANIA"
            DataGridViewAG2.Columns(9).Width = 45

            DataGridViewAG2.Columns(10).HeaderText = "Trabajador"
            DataGridViewAG2.Columns(10).Width = 170

            DataGridViewAG2.Columns(11).HeaderText = "CAN"
            DataGridViewAG2.Columns(11).Width = 45

            DataGridViewAG2.Columns(12).HeaderText = "Candidato"
            DataGridViewAG2.Columns(12).Width = 170

            ' AG2TNOMBRE and AG2FECHA are hidden because they already appear in the summary text.
            DataGridViewAG2.Columns(13).Visible = False
            DataGridViewAG2.Columns(14).Visible = False

            DataGridViewAG2.Columns(15).HeaderText = "Cant"
            DataGridViewAG2.Columns(15).Width = 70

            ' AG2RNOMBRE, estado, AG2ESTADO and Movil are hidden; AG2ESTADO is shown only through
            ' the status icon in column 1.
            DataGridViewAG2.Columns(16).Visible = False
            DataGridViewAG2.Columns(17).Visible = False
            DataGridViewAG2.Columns(18).Visible = False
            DataGridViewAG2.Columns(19).Visible = False

            DataGridViewAG2.Columns(20).HeaderText = "Fch cita"
            DataGridViewAG2.Columns(20).Width = 100

            ' Columns 21 to 25 hide agimagen, AGESCALADO, DPTO, agnet4 and AG2IDTRABAJADOR, which
            ' the loop uses to pick icons, colours and text. AG2CENTRO at 26 is not touched here.
            DataGridViewAG2.Columns(21).Visible = False
            DataGridViewAG2.Columns(22).Visible = False
            DataGridViewAG2.Columns(23).Visible = False
            DataGridViewAG2.Columns(24).Visible = False
            DataGridViewAG2.Columns(25).Visible = False

            ' Colours the headers of columns 0 through 21 orange, covering both image columns and
            ' the data columns up to agimagen.
            For I2 As Integer = 0 To 21
                DataGridViewAG2.Columns(I2).HeaderCell.Style.BackColor = Color.Orange
            Next
            For Each row As DataGridViewRow In DataGridViewAG2.Rows
                ' Column 0 shows lupaag when agimagen holds a value and llamadox when that field
                ' is NULL.
                If Not (row.Cells("agimagen").Value Is DBNull.Value) Then
                    row.Cells(0).Value = New Bitmap(My.Resources.lupaag)
                Else
                    row.Cells(0).Value = New Bitmap(My.Resources.llamadox)
                End If
                ' Tasks flagged with agnet4 = "1" have their ID cell tinted.
                If row.Cells("AGnet4").Value = "1" Then
                    row.Cells("ag2id").Style.BackColor = Color.LightSeaGreen
                End If
                ' AG2EMPRESA codes 1, 3, 4, 5, 6 and 9 become the short labels shown in EMP; any
                ' other code leaves the empty string from the query.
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

                ' Column 1's status icon comes from AG2ESTADO, with state 1 split by AGESCALADO
                ' into proceso or escalado. A state outside 0 to 2 gets no icon here.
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

                ' Rewrites Nombre into a six-line card joined by vbLf. The lines are: sender with
                ' department in brackets, subject from AG2TNOMBRE, date, origin department,
                ' receiver, and current department.
                row.Cells("Nombre").Value = "De: " & Trim(row.Cells("Nombre").Value) &
                    "(" & Trim(row.Cells("dpto").Value) & ")" & vbLf & "Asunto: " & Trim(row.Cells("AG2TNOMBRE").Value) & vbLf &
                    "Fecha: " & Trim(row.Cells("AG2FECHA").Value) & vbLf & "Dpto origen: " & Trim(row.Cells("ORIGEN").Value) & vbLf &
                    "Recibido por: " & Trim(row.Cells("AG2RNOMBRE").Value) & vbLf &
                    "Dpto actual: " & Trim(row.Cells("AG2PNOMBRE").Value)

            Next

            cons.Close()
            End Using
        Else
            ' Access level "7" repeats the steps above except that CheckBoxtodos is ignored. These
            ' users are always limited to their department's tasks, with escalated ones included
            ' when CheckBoxescaladas is checked.
            Labelagid.Text = "0"
            fechainicioag = ""
            fechainicioag = Format(DateTimePicker1AG2.Value, "yyyyMMdd")
            fechafinag = ""
            fechafinag = DateTimePicker2AG2.Value

            ' This branch has no empty-vertodosag case, so the date fragment built below always
            ' takes its leading "and".
            If CheckBoxescaladas.Checked = True Then
                vertodosag = " ((AG2PNOMBRE = '" & Trim(VarIDDPTOUsuario) & "') or ((SELECT AG2PNOMBRE FROM AG2PARAQUIEN WHERE AG2IDORIGEN = AG2PID) = '" & Trim(VarIDDPTOUsuario) & "')
        or ((SELECT DPTO FROM EMPLEADO WHERE ag.AG2IDEMPLEADO = id ) = '" & Trim(VarIDDPTOUsuario) & "') or (ag.AG2IDEMPLEADO = '" & Trim(IDEmpleado) & "'))"
            Else

                vertodosag = " ((AG2PNOMBRE = '" & Trim(VarIDDPTOUsuario) & "') 
        or ((SELECT DPTO FROM EMPLEADO WHERE ag.AG2IDEMPLEADO = id ) = '" & Trim(VarIDDPTOUsuario) & "') or (ag.AG2IDEMPLEADO = '" & Trim(IDEmpleado) & "')) "
            End If

            Using cons As New SqlConnection(CadenaConexionPrivavia)
            cons.Open()
            If cons.State = ConnectionState.Open Then
                Me.Cursor = Cursors.Default
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            End If

            Dim fechahasta As String
            fechahasta = Format(DateAdd("d", 1, fechafinag), "yyyyMMdd")


            Dim fechasag As Object

            If CheckBoxIGFechas.Checked = False Then

                If vertodosag = "" Then


                    fechasag = " (AG2FECHA >= '" & fechainicioag & "' " &
        "and AG2FECHA <= '" & fechahasta & "')"
                Else

                    fechasag = " and (AG2FECHA >= '" & fechainicioag & "' " &
        "and AG2FECHA <= '" & fechahasta & "')"


                End If
            Else

                fechasag = ""

            End If

            Dim estadosag As String
            estadosag = ""
            If CheckBoxCR.Checked = True Then
                estadosag = " AG2ESTADO = 2"
            End If
            Dim anticipos As String
            anticipos = ""
            If CheckBoxant.Checked = True Then
                anticipos = " and AG2TNOMBRE <> 'Anticipo'"
            Else
                anticipos = ""
            End If
            If CheckBoxNU.Checked = True Then
                If estadosag = "" Then
                    estadosag = " (AG2ESTADO = 0 or (AG2ESTADO = 1 and AGESCALADO = 1))"
                Else
                    estadosag = estadosag & " or " & " (AG2ESTADO = 0 or (AG2ESTADO = 1 and AGESCALADO = 1))"
                End If
            End If
            If CheckBoxPE.Checked = True Then
                If estadosag = "" Then
                    estadosag = " AG2ESTADO = 1 and AGESCALADO = 0"
                Else
                    estadosag = estadosag & " or " & " AG2ESTADO = 1 and AGESCALADO = 0"
                End If
            End If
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
            Dim clausulawhere As String
            clausulawhere = ""
            ' Here too the query runs only with a state or date filter. vertodosag is always set
            ' in this branch, but it is not enough on its own.
            If estadosag = "" And fechasag = "" And fechasag = "" Then
                clausulawhere = ""
            Else
                clausulawhere = "WHERE "
            End If

            If clausulawhere = "" Then
                vertodosag = ""
                fechasag = ""
                estadosag = ""
                MsgBox("Nada que mostrar", MsgBoxStyle.Critical)
                cons.Close()
                Exit Sub

            End If
            ' Same clearing as in the main branch, so that Fill into dtag does not stack a second
            ' copy of the rows.
            dtLimpia = DataGridViewAG2.DataSource
            If Not dtLimpia Is Nothing Then
                dtLimpia.Rows.Clear()
            End If

            dtLimpia = DataGridViewAG2D.DataSource
            If Not dtLimpia Is Nothing Then
                dtLimpia.Rows.Clear()
            End If

            ' This query is identical to the one in the main branch. Any column change must be
            ' mirrored there, and in both sets of positional grid settings.
            Dim Cmd1 As New SqlCommand("SELECT AG2ID,
        ISNULL( (SELECT Nombre FROM EMPLEADO WHERE Id = AG2IDEMPLEADO),'' ) AS Nombre,
        ISNULL( (SELECT AG2PNOMBRE FROM AG2PARAQUIEN WHERE AG2IDORIGEN = AG2PID),'' ) AS ORIGEN,AG2PNOMBRE ,AG2OBSERVACION,'' as Empresa,AG2EMPRESA,
        ISNULL( (SELECT trtrabajador FROM no3001.dbo.trabajador WHERE AG2IDTRABAJADOR = trtrabajador AND trempresa = AG2EMPRESA  AND trcentro = AG2centro),'' ) AS SYDANIA,
        ISNULL( (SELECT trnombrecompleto FROM no3001.dbo.trabajador WHERE AG2IDTRABAJADOR = trtrabajador AND trempresa = AG2EMPRESA  AND trcentro = AG2centro),'' ) AS TRABAJADOR,
        ISNULL( (SELECT trcodigo FROM no3001.dbo.trabajador WHERE AGIDCANDIDATO = trcodigo AND trempresa = AG2EMPRESA  AND trcentro = AG2centro),'' ) AS CAN,
        ISNULL( (SELECT trnombrecompleto FROM no3001.dbo.trabajador WHERE AGIDCANDIDATO = trcodigo AND trempresa = AG2EMPRESA  AND trcentro = AG2centro),'' ) AS Candidato,
        AG2TNOMBRE,AG2FECHA,AG2CANTIDAD,AG2RNOMBRE,'' as estado,AG2ESTADO,
        ISNULL( (SELECT trtelefmovil FROM no3001.dbo.trabajador WHERE AG2IDTRABAJADOR = trtrabajador AND trempresa = AG2EMPRESA  AND trcentro = AG2centro),'' ) AS Movil,FECHACITA,agimagen,AGESCALADO
        , ISNULL( (SELECT dpto FROM EMPLEADO WHERE Id = AG2IDEMPLEADO),'' ) AS DPTO,agnet4,AG2IDTRABAJADOR,AG2centro
        FROM PRIVAVIA.dbo.AGENDA2 ag
        INNER JOIN AG2TIPOS ON AG2IDTIPO = AG2TID  
        INNER JOIN AG2TIPORECEPCION ON AG2IDRECEPCION = AG2RID
        inner join AG2PARAQUIEN on AG2IDPARAQUIEN = AG2PID
        " & clausulawhere & " " & vertodosag & "  " & fechasag & " " & estadosag & " " & anticipos & "
        ORDER BY AG2FECHA", cons)

            Dim adapter2 As New SqlDataAdapter(Cmd1)

            Cmd1.CommandTimeout = 1000

            adapter2.Fill(dtag)


            labelagcant.Text = dtag.Rows.Count

            DataGridViewAG2.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            DataGridViewAG2.DataSource = dtag

            ' Shares contaCOM2 with the main branch, so the image columns are inserted once
            ' whichever branch runs first.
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

            For I2 As Integer = 0 To 21
                DataGridViewAG2.Columns(I2).HeaderCell.Style.BackColor = Color.Orange
            Next
            ' Same per-row pass as the main branch: row icons, ID tint, company labels, status
            ' icon and summary text.
            For Each row As DataGridViewRow In DataGridViewAG2.Rows
                If Not (row.Cells("agimagen").Value Is DBNull.Value) Then
                    row.Cells(0).Value = New Bitmap(My.Resources.lupaag)
                Else
                    row.Cells(0).Value = New Bitmap(My.Resources.llamadox)
                End If
                If row.Cells("AGnet4").Value = "1" Then
                    row.Cells("ag2id").Style.BackColor = Color.LightSeaGreen
                End If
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

                row.Cells("Nombre").Value = "De: " & Trim(row.Cells("Nombre").Value) &
                    "(" & Trim(row.Cells("dpto").Value) & ")" & vbLf & "Asunto: " & Trim(row.Cells("AG2TNOMBRE").Value) & vbLf &
                    "Fecha: " & Trim(row.Cells("AG2FECHA").Value) & vbLf & "Dpto origen: " & Trim(row.Cells("ORIGEN").Value) & vbLf &
                    "Recibido por: " & Trim(row.Cells("AG2RNOMBRE").Value) & vbLf &
                    "Dpto actual: " & Trim(row.Cells("AG2PNOMBRE").Value)

            Next

            cons.Close()
            End Using

        End If


    End Sub

End Class
