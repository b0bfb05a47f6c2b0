' Adds a new agenda task from the entry panel and then reloads the task list so the new entry
' shows up. The click handler checks the form's inputs and writes one row to agenda2, attaching
' the picked image when one is shown. It then rebuilds the list query from the filter checkboxes
' and date pickers, and formats the grid row by row. Finally it notifies some destination
' departments and clears the entry fields. One connection is opened after validation and closed on
' every later exit path, so every query here runs on that connection.
Imports System.Data.SqlClient

Partial Public Class AgendaV2
    Inherits Form


    ''' <summary>
    ''' Validation runs before any connection is opened, so each rejected entry returns without
    ''' touching the database. The early exits check, in order: the worker/candidate conflict, the
    ''' per-action rules, then the action, reception and department combos and the detail text.
    ''' </summary>
    Private Sub PictureBoxagbnp_Click(sender As Object, e As EventArgs) Handles PictureBoxagbnp.Click



        ' Empty unless the action needs an appointment date; then they hold the extra column name
        ' and its quoted value for the insert's column and value lists.
        Dim concreto2 As String = ""
        Dim concreto3 As String = ""
        ' A task refers either to a worker or to a candidate, never both; either may be left empty
        ' here.
        If TextBoxcanditti.Text <> "" And TextBoxAGTTINT.Text <> "" Then
            MsgBox("no puedes tener numero de trabajador y candidato a la vez")
            Exit Sub
        End If


        ' The picker's value is converted to a string in the current culture, and the first 10
        ' characters are kept, which is the date part when day and month have two digits.
        Dim fech As String = Mid(DateTimePickerfp.Value, 1, 10)

        ' Each case here adds its own requirement on top of the general checks below, and every
        ' listed action needs a worker number. Any other action, including the placeholder, falls
        ' to Case Else and is caught by the check that follows.
        Select Case ComboBoxagnptp.Text
            Case "Anticipo"
                If TextBoxAGTTINT.Text = "" Then
                    MsgBox("Tienes que seleccionar un trabajador")
                    Exit Sub
                ElseIf TextBoxagcant.Text = "0" Or TextBoxagcant.Text = "" Then
                    MsgBox("Tienes que que poner una cantidad")
                    Exit Sub
                End If
            Case "Cita coordinador"
                If TextBoxAGTTINT.Text = "" Then
                    MsgBox("Tienes que seleccionar un trabajador")
                    Exit Sub
                End If
            Case "Incidencia nomina/pago"
                If TextBoxAGTTINT.Text = "" Then
                    MsgBox("Tienes que seleccionar un trabajador")
                    Exit Sub
                End If
            Case "Solicitar documentación"
                If TextBoxAGTTINT.Text = "" Then
                    MsgBox("Tienes que seleccionar un trabajador")
                    Exit Sub
                End If
            Case "Solicitar papeles paro"
                If TextBoxAGTTINT.Text = "" Then
                    MsgBox("Tienes que seleccionar un trabajador")
                    Exit Sub
                End If
                ' FECHACITA is filled only for this action, with the picker's date embedded as a
                ' quoted literal rather than a parameter.
                concreto2 = ",FECHACITA"
                concreto3 = ",'" + fech + "'"
            Case Else
        End Select


        ' Runs after the Select, so an action that passed its own case still has to be a real
        ' choice here.
        If ComboBoxagnptp.Text = "Selecciona acción" Or ComboBoxagnptp.Text = "" Then
            MsgBox("Tienes que seleccionar una acción")
            Exit Sub
        End If
        If ComboBoxagnpre.Text = "Selecciona recibido" Or ComboBoxagnpre.Text = "" Then
            MsgBox("Tienes que seleccionar como se ha recibido la traza")
            Exit Sub
        End If
        If ComboBoxagdptnt.Text = "Selecciona departamento" Or ComboBoxagdptnt.Text = "" Then
            MsgBox("Tienes que seleccionar al departamento al que va")
            Exit Sub
        End If
        If TextBoxdetalle.Text = "" Then
            MsgBox("Tienes que poner el detalle de la tarea")
            Exit Sub
        End If


        Dim conn As SqlConnection
        conn = New SqlConnection(CadenaConexionPrivavia)
        conn.Open()
        ' The cursor is reset only once the connection reports Open; otherwise the handler stops
        ' before any command is built.
        If conn.State = ConnectionState.Open Then
            Cursor = Cursors.Default
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If


        ' The destination and origin both come from the same department combo, so a new task
        ' starts with its origin equal to its destination; @origen is bound from the trimmed
        ' destination value.
        Dim AG2PARAQUIEN As Object = ComboBoxagdptnt.SelectedValue
        Dim AG2IDTRABAJADOR As String = Me.TextBoxAGTTINT.Text
        Dim AG2IDTIPO As Object = ComboBoxagnptp.SelectedValue
        Dim AG2CANTIDAD As String = Me.TextBoxagcant.Text
        Dim AG2IDRECEPCION As Object = ComboBoxagnpre.SelectedValue
        Dim AG2OBSERVACION As String = Me.TextBoxdetalle.Text
        Dim AG2IDORIGEN As Object = ComboBoxagdptnt.SelectedValue
        Dim AG2FECHA As DateTime = Date.Now
        Dim candidato As String = TextBoxcanditti.Text


        ' Column and parameter fragments for the image, appended to the insert only when a picture
        ' is shown, so that the column list and value list stay the same length.
        Dim img As String
        Dim img2 As String
        img = ",agimagen"
        img2 = ",@imagen"
        If PictureBoxag.BackgroundImage Is Nothing Then
            img = ""
            img2 = ""
        Else
            ' The image that gets stored is loaded from dialogo.FileName, replacing what is
            ' currently shown, which is disposed so that it frees its file.
            Dim imgMostrada As Image = PictureBoxag.BackgroundImage
            PictureBoxag.BackgroundImage = Image.FromFile(dialogo.FileName)
            imgMostrada.Dispose()
        End If

        ' A SelectedValue of 0 for the action stops the insert; the connection is closed because
        ' it was already opened above.
        If AG2IDTIPO = 0 Then
            MsgBox("Selecciona acción", MsgBoxStyle.Critical)
            conn.Close()
            Exit Sub
        Else

            ' The column list and the values list are concatenated from the fixed part plus
            ' concreto2/concreto3 and img/img2, so both lists gain FECHACITA and agimagen together
            ' or not at all.
            Dim strSql As New SqlCommand("insert into agenda2 (AG2IDEMPLEADO,AG2IDPARAQUIEN,AG2IDTRABAJADOR,AG2EMPRESA,AG2IDTIPO,AG2CANTIDAD
        ,AG2IDRECEPCION,AG2OBSERVACION,AG2IDORIGEN,AG2FECHA,AGIDCANDIDATO,AG2CENTRO " + concreto2 + " " + img + ")
        values (@empleado,@paraquien,@trabajador,@empresa,@tipo,@cantidad,
        @recepcion,@observacion,@origen,@fecha,@candidato,@centro " + concreto3 + " " + img2 + ")", conn)
            strSql.Parameters.AddWithValue("@empleado", IDEmpleado)
            strSql.Parameters.AddWithValue("@paraquien", Convert.ToString(AG2PARAQUIEN))
            strSql.Parameters.AddWithValue("@trabajador", AG2IDTRABAJADOR)
            strSql.Parameters.AddWithValue("@empresa", Convert.ToString(varagempresa2))
            strSql.Parameters.AddWithValue("@tipo", Convert.ToString(AG2IDTIPO))
            strSql.Parameters.AddWithValue("@cantidad", AG2CANTIDAD)
            strSql.Parameters.AddWithValue("@recepcion", Convert.ToString(AG2IDRECEPCION))
            strSql.Parameters.AddWithValue("@observacion", AG2OBSERVACION)
            strSql.Parameters.AddWithValue("@origen", Trim(AG2PARAQUIEN))
            ' The timestamp is sent as a string formatted in the current culture, and the server
            ' has to parse it back into AG2FECHA.
            strSql.Parameters.AddWithValue("@fecha", CStr(AG2FECHA))
            strSql.Parameters.AddWithValue("@candidato", candidato)
            strSql.Parameters.AddWithValue("@centro", Convert.ToString(primercentroAG))

            ' The insert runs through the adapter's Fill; it returns no rows, so dt stays empty
            ' and is not read afterwards.
            Dim dt As New DataTable
            Dim da As New SqlDataAdapter(strSql)


            If PictureBoxag.BackgroundImage Is Nothing Then
            Else
                ' Added only when an image is present, which matches the @imagen placeholder that
                ' img2 put in the values list; the picture is turned into bytes by imagenabite.
                strSql.Parameters.Add("@Imagen", SqlDbType.Image).Value = imagenabite(Me.PictureBoxag.BackgroundImage)
            End If

            ' A failed insert is reported and the entry is kept. The list is not reloaded, no
            ' notifications go out and the form is not cleared.
            Try
                da.Fill(dt)
            Catch ex As Exception
                MsgBox("Error al insertar la nueva tarea" & vbLf & ex.Message)
                conn.Close()
                Exit Sub
            End Try

            ' After a successful insert the loaded image is detached from the box before disposing
            ' it, so the control never holds a disposed image.
            Dim imgCargada As Image = PictureBoxag.BackgroundImage
            PictureBoxag.BackgroundImage = Nothing
            If imgCargada IsNot Nothing Then imgCargada.Dispose()
            PictureBoxIMG2.BackgroundImage = Nothing

            ' From here on the list's own filter controls are read, so the reloaded grid follows
            ' the filters shown on screen and not the task just entered.
            Dim fechasag
            Dim fechahasta As String

            fechainicioag = ""
            ' The start date is sent as yyyyMMdd text, which SQL Server reads as a date whatever
            ' the language settings.
            fechainicioag = Format(DateTimePicker1AG2.Value, "yyyyMMdd")
            fechafinag = ""
            fechafinag = DateTimePicker2AG2.Value
            ' The day after the end date, as in the list's refresh: AG2FECHA carries a time, so the
            ' task just saved today stays in the list.
            fechahasta = Format(DateAdd("d", 1, fechafinag), "yyyyMMdd")
            ' With "all" ticked, no user filter applies except for the employee id "292", whose
            ' view is limited to tasks whose department or author's department starts with the
            ' first five characters of the user's department, plus the user's own tasks.
            If CheckBoxtodos.Checked = True Then

                If IDEmpleado = "292" Then
                    Dim departamento As String = Mid(VarIDDPTOUsuario, 1, 5)
                    vertodosag = " ((AG2PNOMBRE like '" & departamento & "%') 
                or ((SELECT DPTO FROM EMPLEADO WHERE ag.AG2IDEMPLEADO = id ) like '" & departamento & "%') or (ag.AG2IDEMPLEADO = '" & Trim(IDEmpleado) & "'))"
                Else
                    vertodosag = ""
                End If

            Else
                ' The escalated view adds one match to the default user filter: tasks whose origin
                ' department equals the user's department.
                If CheckBoxescaladas.Checked = True Then
                    vertodosag = " ((AG2PNOMBRE = '" & Trim(VarIDDPTOUsuario) & "') or ((SELECT AG2PNOMBRE FROM AG2PARAQUIEN WHERE AG2IDORIGEN = AG2PID) = '" & Trim(VarIDDPTOUsuario) &
        "')
        or ((SELECT DPTO FROM EMPLEADO WHERE ag.AG2IDEMPLEADO = id ) = '" & Trim(VarIDDPTOUsuario) & "') or (ag.AG2IDEMPLEADO = '" & Trim(IDEmpleado) & "'))"
                Else
                    vertodosag = " ((AG2PNOMBRE = '" & Trim(VarIDDPTOUsuario) & "') 
        or ((SELECT DPTO FROM EMPLEADO WHERE ag.AG2IDEMPLEADO = id ) = '" & Trim(VarIDDPTOUsuario) & "') or (ag.AG2IDEMPLEADO = '" & Trim(IDEmpleado) & "'))"
                End If
            End If

            ' The date clause starts with "and" only when a user filter comes before it, so that
            ' the WHERE clause never begins with a connector.
            If CheckBoxIGFechas.Checked = False Then
                If vertodosag = "" Then
                    fechasag = " (AG2FECHA >= '" & fechainicioag & "' and AG2FECHA <= '" & fechahasta & "')"
                Else
                    fechasag = " and (AG2FECHA >= '" & fechainicioag & "' and AG2FECHA <= '" & fechahasta & "')"
                End If

            Else
                fechasag = ""
            End If


            Dim estadosag As String = ""

            ' State filters are joined with "or"; for example CR plus PE gives "AG2ESTADO = 2 or
            ' AG2ESTADO = 1 and AGESCALADO = 0", which SQL reads as state 2 or (state 1 and not
            ' escalated), because AND binds tighter.
            If CheckBoxCR.Checked = True Then
                estadosag = " AG2ESTADO = 2"
            End If
            Dim anticipos As String = ""

            ' Excluding advances always adds a clause starting with "and", so it depends on some
            ' earlier fragment being present.
            If CheckBoxant.Checked = True Then
                anticipos = " and AG2TNOMBRE <> 'Anticipo'"
            Else
                anticipos = ""

            End If

            ' "New" covers state 0 and also state 1 tasks that are escalated; this matches the
            ' icon logic below, where escalated state-1 rows get their own icon.
            If CheckBoxNU.Checked = True Then
                If estadosag = "" Then
                    estadosag = " (AG2ESTADO = 0 or (AG2ESTADO = 1 and AGESCALADO = 1))"
                Else
                    estadosag = estadosag + " or (AG2ESTADO = 0 or (AG2ESTADO = 1 and AGESCALADO = 1))"
                End If
            End If

            If CheckBoxPE.Checked = True Then
                If estadosag = "" Then
                    estadosag = " AG2ESTADO = 1 and AGESCALADO = 0"
                Else
                    estadosag = estadosag + " or AG2ESTADO = 1 and AGESCALADO = 0"
                End If
            End If




            ' The combined state filter is wrapped in parentheses so its "or"s do not leak into
            ' the other clauses. It gets a leading "and" whenever a date or user fragment comes
            ' before it.
            If fechasag = "" Then
                If estadosag <> "" Then
                    If vertodosag <> "" Then
                        estadosag = " and (" + estadosag + ")"
                    Else
                        estadosag = " (" + estadosag + ")"
                    End If

                End If
            Else
                If estadosag <> "" Then
                    estadosag = " and (" + estadosag + ")"
                End If
            End If

            Dim clausulawhere As String = ""

            ' WHERE is emitted only when at least one of the user, date or state fragments is
            ' present; the advances fragment is not counted in this test.
            If estadosag = "" And fechasag = "" And vertodosag = "" Then
                clausulawhere = ""
            Else
                clausulawhere = "WHERE "

            End If

            ' The old rows of both grids' tables are cleared first. Once DataGridViewAG2 is bound
            ' to dtag, Fill below adds to that same table, and without this step earlier rows
            ' would be kept alongside the new ones.
            dtLimpia = DataGridViewAG2.DataSource
            If Not dtLimpia Is Nothing Then
                dtLimpia.Rows.Clear()
            End If

            dtLimpia = DataGridViewAG2D.DataSource
            If Not dtLimpia Is Nothing Then
                dtLimpia.Rows.Clear()
            End If

            ' The order of the selected columns fixes the grid positions used below. Subselects on
            ' EMPLEADO, AG2PARAQUIEN and the worker table fill in names, each wrapped in ISNULL so
            ' a missing match gives an empty string. The two placeholder columns, Empresa and
            ' estado, are filled in or left empty in the grid.
            Dim strSql2 As New SqlCommand("SELECT AG2ID,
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
        " + clausulawhere + " " & vertodosag & "  " & fechasag & " " & estadosag & " " & anticipos & "
        ORDER BY AG2FECHA", conn)


            Dim da2 As New SqlDataAdapter(strSql2)

            Try
                ' If the reload fails, the connection is closed and the exception is passed on to
                ' the caller, unlike the insert error above, which is only shown in a message.
                da2.Fill(dtag)
            Catch
                conn.Close()
                Throw
            End Try

            labelagcant.Text = dtag.Rows.Count

            DataGridViewAG2.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            DataGridViewAG2.DataSource = dtag
            ' contaCOM2 makes sure the two image columns are inserted only on the first load.
            ' Inserting them again on each refresh would shift every index used below.
            If contaCOM2 = 0 Then
                Me.DataGridViewAG2.Columns.Insert(0, Botimg)
                Me.DataGridViewAG2.Columns.Insert(1, Bottar)
                contaCOM2 = 1
            End If

            ' With the image columns at 0 and 1, query column i appears at grid index i+2: AG2ID
            ' (query 0) is at 2, the rewritten Nombre summary at 3, Empresa at 7, AG2CANTIDAD at
            ' 15 and FECHACITA (query 18) at 20.
            DataGridViewAG2.Columns.Item(2).HeaderText = "ID"
            DataGridViewAG2.Columns.Item(2).Width = 40

            DataGridViewAG2.Columns.Item(3).HeaderText = "Tarea"
            DataGridViewAG2.Columns.Item(3).Width = 170

            DataGridViewAG2.Columns.Item(4).Visible = False
            DataGridViewAG2.Columns.Item(5).Visible = False

            DataGridViewAG2.Columns.Item(6).HeaderText = "Detalle"
            DataGridViewAG2.Columns.Item(6).Width = 250

            Me.DataGridViewAG2.Columns.Item(7).HeaderText = "EMP"
            DataGridViewAG2.Columns.Item(7).Width = 35

            DataGridViewAG2.Columns.Item(8).Visible = False

            DataGridViewAG2.Columns.Item(9).HeaderText = "SYDANIA"
            DataGridViewAG2.Columns.Item(9).Width = 45

            DataGridViewAG2.Columns.Item(10).HeaderText = "Trabajador"
            DataGridViewAG2.Columns.Item(10).Width = 170

            DataGridViewAG2.Columns.Item(11).HeaderText = "CAN"
            DataGridViewAG2.Columns.Item(11).Width = 45

            DataGridViewAG2.Columns.Item(12).HeaderText = "Candidato"
            DataGridViewAG2.Columns.Item(12).Width = 170

            DataGridViewAG2.Columns.Item(13).Visible = False
            DataGridViewAG2.Columns.Item(14).Visible = False

            DataGridViewAG2.Columns.Item(15).HeaderText = "Cant"
            DataGridViewAG2.Columns.Item(15).Width = 70

            DataGridViewAG2.Columns.Item(16).Visible = False

            DataGridViewAG2.Columns.Item(17).Visible = False

            DataGridViewAG2.Columns.Item(18).Visible = False

            DataGridViewAG2.Columns.Item(19).Visible = False

            DataGridViewAG2.Columns.Item(20).HeaderText = "Fch cita"
            DataGridViewAG2.Columns.Item(20).Width = 100

            DataGridViewAG2.Columns.Item(21).Visible = False
            DataGridViewAG2.Columns.Item(22).Visible = False
            DataGridViewAG2.Columns.Item(23).Visible = False
            DataGridViewAG2.Columns.Item(24).Visible = False
            DataGridViewAG2.Columns.Item(25).Visible = False

            ' Colours the headers of grid columns 0 to 21 only; the remaining hidden columns keep
            ' their default style.
            For contador As Integer = 0 To 21
                Me.DataGridViewAG2.Columns.Item(contador).HeaderCell.Style.BackColor = Color.Orange
            Next

            ' Each row gets an attachment icon in column 0, a state icon in column 1, a
            ' highlighted ID when agnet4 is "1", a company label and a multi-line summary in the
            ' Nombre column.
            For Each Rows As DataGridViewRow In DataGridViewAG2.Rows
                If Rows.Cells("agimagen").Value Is DBNull.Value Then
                    Dim ImagenColBot As New Bitmap(My.Resources.llamadox)
                    Rows.Cells(0).Value = ImagenColBot
                Else
                    Dim ImagenColBot As New Bitmap(My.Resources.lupaag)
                    Rows.Cells(0).Value = ImagenColBot
                End If

                If Rows.Cells("AGnet4").Value = "1" Then
                    Rows.Cells("ag2id").Style.BackColor = Color.LightSeaGreen
                End If

                ' Numeric company codes are turned into three-letter labels in the Empresa column;
                ' a code not listed here leaves that cell empty.
                If Rows.Cells("AG2EMPRESA").Value = "1" Then
                    Rows.Cells("EMPRESA").Value = "ETT"
                End If
                If Rows.Cells("AG2EMPRESA").Value = "3" Then
                    Rows.Cells("EMPRESA").Value = "OUT"
                End If
                If Rows.Cells("AG2EMPRESA").Value = "5" Then
                    Rows.Cells("EMPRESA").Value = "ALD"
                End If
                If Rows.Cells("AG2EMPRESA").Value = "6" Then
                    Rows.Cells("EMPRESA").Value = "RIA"
                End If
                If Rows.Cells("AG2EMPRESA").Value = "9" Then
                    Rows.Cells("EMPRESA").Value = "HOR"
                End If
                If Rows.Cells("AG2EMPRESA").Value = "4" Then
                    Rows.Cells("EMPRESA").Value = "EDU"
                End If

                ' The icon follows the same states the filters use: 0 new, 1 split by AGESCALADO
                ' into in progress or escalated, 2 resolved. Any other value leaves column 1
                ' without an icon.
                Select Case Rows.Cells("AG2ESTADO").Value
                    Case "0"
                        Dim ImagenColBot As New Bitmap(My.Resources.ntarea)
                        Rows.Cells(1).Value = ImagenColBot
                    Case "1"
                        If Rows.Cells("agescalado").Value = "0" Then
                            Dim ImagenColBot As New Bitmap(My.Resources.proceso)
                            Rows.Cells(1).Value = ImagenColBot
                        Else
                            Dim ImagenColBot As New Bitmap(My.Resources.escalado)
                            Rows.Cells(1).Value = ImagenColBot
                        End If

                    Case "2"
                        Dim ImagenColBot As New Bitmap(My.Resources.resu)
                        Rows.Cells(1).Value = ImagenColBot
                End Select
                ' Nombre is overwritten with a six-line summary of the author with department,
                ' subject, date, origin, reception and current department. The wrap mode set above
                ' lets this show fully in the narrow "Tarea" column.
                Rows.Cells("Nombre").Value =
            "De: " + Trim(Rows.Cells("Nombre").Value) + "(" + Trim(Rows.Cells("dpto").Value) + ")" + vbLf +
            "Asunto: " + Trim(Rows.Cells("AG2TNOMBRE").Value) + vbLf +
            "Fecha: " + Trim(Rows.Cells("AG2FECHA").Value) + vbLf +
            "Dpto origen: " + Trim(Rows.Cells("ORIGEN").Value) + vbLf +
            "Recibido por: " + Trim(Rows.Cells("AG2RNOMBRE").Value) + vbLf +
            "Dpto actual: " + Trim(Rows.Cells("AG2PNOMBRE").Value)
            Next


            ' Only a few destination department texts trigger a notification call, each passing
            ' the current login name; other departments get none.
            If ComboBoxagdptnt.Text = "Informatica" Then
                MandaMensajeInformatica(Trim(NOMBREACCESO))
            End If
            If ComboBoxagdptnt.Text = "Mateo" Then
                MandaMensajeSupervisiont(Trim(NOMBREACCESO))
            End If

            If ComboBoxagdptnt.Text = "PisosETT" Or ComboBoxagdptnt.Text = "PisosPP" Or ComboBoxagdptnt.Text = "PisosNH" Or ComboBoxagdptnt.Text = "PisosBP" Then
                MandaMensajePisos(Trim(NOMBREACCESO))
            End If


            ' The form goes back to its empty state: the quantity returns to "0" and is hidden
            ' together with its labels and the appointment date picker, since these are used only
            ' by some actions.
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
            ' Closes the connection opened before the insert; this is the normal end of the path,
            ' after the list reload.
            conn.Close()

            ' The combos are cleared by text, so the next entry has to be chosen again before the
            ' checks at the top will pass.
            ComboBoxDEP.Text = ""
            ComboBoxagdptnt.Text = ""
            ComboBoxagnptp.Text = ""
            ComboBoxagnpre.Text = ""
            CheckBoxCERENT.Checked = False

        End If

    End Sub 'agregar traza

End Class
