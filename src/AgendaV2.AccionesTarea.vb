' Handles the task detail screen of the agenda form: clicking a task row loads its picture and its
' list of follow-up entries from SQL Server. The save button checks the input, then escalates the
' task to another department, closes it, or records a plain follow-up action. The row-header click
' stores the chosen task in Labelagid.Text, vardestino and estadoag, and the save handler reads
' all three, so a row must be clicked before saving. Each save runs its statements one after
' another without a transaction, then rebuilds the detail grid with the same query and column
' layout as the row click. Two date pickers keep a from/to range in order, the tab strip is
' owner-drawn, and changing tabs clears the inputs of the page being shown.
Imports System.Data.SqlClient
Imports System.IO
Imports Newtonsoft.Json.Linq

Partial Public Class AgendaV2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the clicked task into the detail view. It copies the task id, destination and state
    ''' from the current row into form-level state and shows the stored picture if there is one. It
    ''' then queries DETALLEAGENDA2 for that task's entries with DAG2ESTADO = 0, in date order, and
    ''' binds them to DataGridViewAG2D.
    ''' </summary>
    Private Sub DataGridViewAG2_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridViewAG2.RowHeaderMouseClick
        ' The id is kept as text; every later query passes this text as @idagenda, and the save
        ' handler treats "0" as no task selected.
        Labelagid.Text = Trim(Convert.ToString((DataGridViewAG2.CurrentRow.Cells("AG2ID").Value)))
        vardestino = Trim(Convert.ToString((DataGridViewAG2.CurrentRow.Cells("AG2PNOMBRE").Value)))
        estadoag = Trim(Convert.ToString((DataGridViewAG2.CurrentRow.Cells("AG2ESTADO").Value)))
        If e.ColumnIndex = -1 Then
            ' A DBNull or any other non-byte value clears the picture instead of being handed to
            ' the stream decoder.
            If TypeOf DataGridViewAG2.CurrentRow.Cells("agimagen").Value Is Byte() Then
                Dim imgsab() As Byte = DataGridViewAG2.CurrentRow.Cells("agimagen").Value
                Dim ms As New MemoryStream(imgsab)
                PictureBoxag.Image = Image.FromStream(ms)
            Else
                PictureBoxag.Image = Nothing
            End If
        End If
        Dim CONA As New SqlConnection(CadenaConexionPrivavia)
        CONA.Open()
        If CONA.State = ConnectionState.Open Then
            Me.Cursor = Cursors.Default
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
        End If
        ' Emptying the bound table first removes the previous task's entries from view, even if
        ' the query below throws before the new table is bound.
        dtLimpia = DirectCast(DataGridViewAG2D.DataSource, DataTable)
        If dtLimpia IsNot Nothing Then dtLimpia.Rows.Clear()
        Dim CMD1 As New SqlCommand("SELECT rtrim(Nombre) as Nombre,[DAG2FECHA],[DAG2ACCION],DAG2ID,DAG2IDAGENDA,DAG2IMAGEN
        FROM [PRIVAVIA].[dbo].[DETALLEAGENDA2]
        inner join EMPLEADO on Id = [DAG2IDEMPLEADO]
        where DAG2IDAGENDA = @idagenda and DAG2ESTADO = 0
        order by [DAG2FECHA]", CONA)
        CMD1.Parameters.AddWithValue("@idagenda", Labelagid.Text)
        Dim dt2 As New DataTable
        Dim da1 As New SqlDataAdapter(CMD1)
        da1.Fill(dt2)
        DataGridViewAG2D.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        DataGridViewAG2D.DataSource = dt2
        ' Reassigning DataSource keeps columns that were added by hand, so without this flag every
        ' reload would insert another Botimg2 column; once the column exists, contaCOM2d stays 1.
        If contaCOM2d = 0 Then
            DataGridViewAG2D.Columns.Insert(0, Botimg2)
            contaCOM2d = 1
        End If
        ' With the inserted column at index 0, the query columns shift by one: 1 Nombre, 2
        ' DAG2FECHA, 3 DAG2ACCION, 4 DAG2ID, 5 DAG2IDAGENDA, 6 DAG2IMAGEN. Only the icon column
        ' and the combined text column stay visible.
        DataGridViewAG2D.Columns(1).HeaderText = "Empleado"
        DataGridViewAG2D.Columns(1).Width = 350
        DataGridViewAG2D.Columns(2).Visible = False
        DataGridViewAG2D.Columns(3).Visible = False
        DataGridViewAG2D.Columns(4).Visible = False
        DataGridViewAG2D.Columns(5).Visible = False
        DataGridViewAG2D.Columns(6).Visible = False
        For cv = 0 To 5
            DataGridViewAG2D.Columns(cv).HeaderCell.Style.BackColor = Color.Orange
        Next
        ' Each row's icon shows whether the entry has a stored image: lupaag when DAG2IMAGEN holds
        ' data, llamadox when it is DBNull.
        For Each row As DataGridViewRow In DataGridViewAG2D.Rows
            If Not row.Cells("DAG2IMAGEN").Value Is DBNull.Value Then
                row.Cells(0).Value = New Bitmap(My.Resources.lupaag)
            Else
                row.Cells(0).Value = New Bitmap(My.Resources.llamadox)
            End If
            ' Builds a three-line cell, "De: …", "Fecha: …", "Acción: …", joined by vbLf.
            ' WrapMode True lets the cell show all three lines.
            row.Cells("Nombre").Value = "De: " & Trim(row.Cells("Nombre").Value) & vbLf &
                "Fecha: " & Trim(row.Cells("DAG2FECHA").Value) & vbLf &
                "Acción: " & Trim(row.Cells("DAG2ACCION").Value)
        Next
        CONA.Close()
    End Sub

    ''' <summary>
    ''' Keeps the range ordered when the start date moves: if the start is now later than the end,
    ''' the end picker is set to the start date.
    ''' </summary>
    Private Sub DateTimePicker1AG2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1AG2.ValueChanged
        Dim Dia, Dia2 As String
        Dim Mes, Mes2 As String
        Dim Ano, Ano2 As String
        Dim WCOMPARAR As String
        Dim WCOMPARAR2 As String
        ' Mid reads the picker value as text and expects it to begin with a dd/MM/yyyy date:
        ' characters 1-2 are the day, 4-5 the month and 7-10 the year.
        Dia = Mid(DateTimePicker1AG2.Value, 1, 2)
        Dia2 = Mid(DateTimePicker2AG2.Value, 1, 2)
        Mes = Mid(DateTimePicker1AG2.Value, 4, 2)
        Mes2 = Mid(DateTimePicker2AG2.Value, 4, 2)
        Ano = Mid(DateTimePicker1AG2.Value, 7, 4)
        Ano2 = Mid(DateTimePicker2AG2.Value, 7, 4)
        ' Reordering to yyyyMMdd makes plain string comparison follow date order; compared
        ' day-first, day 31 of one month would sort after day 01 of the following month.
        WCOMPARAR = Ano & Mes & Dia
        WCOMPARAR2 = Ano2 & Mes2 & Dia2
        If WCOMPARAR > WCOMPARAR2 Then
            ' The rebuilt dd/MM/yyyy text is converted implicitly to a Date using the current
            ' culture. Setting the other picker raises its ValueChanged handler, which finds the
            ' range already ordered and changes nothing.
            WCOMPARAR = Dia & "/" & Mes & "/" & Ano
            DateTimePicker2AG2.Value = WCOMPARAR
        End If
    End Sub
    ''' <summary>
    ''' Mirror of the start-date handler: if the end date moves before the start date, the start
    ''' picker is set to the end date.
    ''' </summary>
    Private Sub DateTimePicker2AG2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2AG2.ValueChanged
        Dim Dia, Dia2 As String
        Dim Mes, Mes2 As String
        Dim Ano, Ano2 As String
        Dim WCOMPARAR As String
        Dim WCOMPARAR2 As String
        Dia = Mid(DateTimePicker1AG2.Value, 1, 2)
        Dia2 = Mid(DateTimePicker2AG2.Value, 1, 2)
        Mes = Mid(DateTimePicker1AG2.Value, 4, 2)
        Mes2 = Mid(DateTimePicker2AG2.Value, 4, 2)
        Ano = Mid(DateTimePicker1AG2.Value, 7, 4)
        Ano2 = Mid(DateTimePicker2AG2.Value, 7, 4)
        WCOMPARAR = Ano & Mes & Dia
        WCOMPARAR2 = Ano2 & Mes2 & Dia2
        If WCOMPARAR2 < WCOMPARAR Then
            WCOMPARAR2 = Dia2 & "/" & Mes2 & "/" & Ano2
            DateTimePicker1AG2.Value = WCOMPARAR2
        End If
    End Sub

    ''' <summary>
    ''' Saves a follow-up on the selected task. The checks run in order, and the first that fails
    ''' shows a message and writes nothing. After that exactly one path runs: a chosen department
    ''' escalates, otherwise a ticked close box closes, otherwise the text is stored as a plain
    ''' action. Each path adds a DETALLEAGENDA2 row and updates agenda2; a completed save reloads
    ''' the grid and resets the inputs.
    ''' </summary>
    Private Sub PictureBoxNTRZ_Click(sender As Object, e As EventArgs) Handles PictureBoxNTRZ.Click
        Dim CONAGE As SqlConnection
        Dim consult As String
        ' "0" means no task is selected; this handler sets it back to "0" after a save.
        If Labelagid.Text = "0" Then
            MsgBox("No se ha seleccionado ninguna tarea")
        ElseIf TextBoxNACC.Text = "" And CheckBoxCERENT.Checked = False Then
            MsgBox("Falta por poner que acción vas a realizar")
        ElseIf estadoag = 2 Then
            MsgBox("Ya esta cerrada esta tarea no se puede añadir nada")
        ElseIf ComboBoxDEP.Text <> "Selecciona departamento" And ComboBoxDEP.Text <> "" And CheckBoxCERENT.Checked = True Then
            MsgBox("No puedes escalar y cerrar a la vez una tarea, o escalas o cierras")
        ElseIf vardestino <> Trim(VarIDDPTOUsuario) Then
            MsgBox("Esta tarea ha sido escalada a otro departamento que no es el tuyo. Ya no puedes tener acceso a introducir cambios")
            NONONONO.ShowDialog()
        Else

            CONAGE = New SqlConnection(CadenaConexionPrivavia)
            CONAGE.Open()
            If CONAGE.State = ConnectionState.Open Then
                Me.Cursor = Cursors.Default
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Exit Sub
            End If
            consult = ""
            ' The placeholder text counts as no department, so escalation needs a real choice in
            ' the combo.
            If ComboBoxDEP.Text <> "" And ComboBoxDEP.Text <> "Selecciona departamento" Then
                Dim cadena9 As Object
                Dim variableSeleccion9 As MsgBoxResult
                cadena9 = "¿Estas seguro escalar la tarea " & Labelagid.Text & " a " & Trim(ComboBoxDEP.Text) & "?"
                variableSeleccion9 = MsgBox(cadena9, vbYesNo)

                If variableSeleccion9 = MsgBoxResult.Yes Then

                    Dim img As String
                    Dim img2 As String
                    img = ""
                    img2 = ""
                    ' The image column and its parameter name are appended as a pair, so the
                    ' column list and the values list stay the same length; with no picture, the
                    ' insert leaves DAG2IMAGEN out.
                    If PictureBoxIMG2.BackgroundImage Is Nothing Then
                        img2 = ""
                        img = ""
                    Else
                        img2 = ",@Imagen2"
                        img = ",DAG2IMAGEN"
                    End If
                    ' AG2IDPARAQUIEN receives the combo's SelectedValue, not its display text; the
                    ' display text only goes into the action message.
                    consult = "update agenda2 set AG2IDPARAQUIEN = @paraquien where AG2ID = @idagenda"
                    Dim CMD2 As New SqlCommand("insert into DETALLEAGENDA2 ([DAG2IDAGENDA],[DAG2IDEMPLEADO],[DAG2FECHA],[DAG2ACCION] " & img & ") 
                    values (@idagenda, @idempleado, @fecha, @accion " & img2 & ")", CONAGE)
                    CMD2.Parameters.AddWithValue("@idagenda", Labelagid.Text)
                    CMD2.Parameters.AddWithValue("@idempleado", IDEmpleado)
                    CMD2.Parameters.AddWithValue("@fecha", CStr(Date.Now))
                    ' For example, destination "A", combo text "B" and action "sin respuesta" give
                    ' "Escalado de A a B por: sin respuesta".
                    Dim accion As String = "Escalado de " & vardestino & " a " & ComboBoxDEP.Text & " por: " & Trim(TextBoxNACC.Text)
                    CMD2.Parameters.AddWithValue("@accion", accion)
                    Dim da1 As New SqlDataAdapter(CMD2)
                    Dim dt2 As New DataTable
                    Try
                        Try
                            If PictureBoxIMG2.BackgroundImage Is Nothing Then
                            Else
                                ' The parameter is added inside the Try, so a failure while
                                ' encoding the picture is reported like a failed insert.
                                CMD2.Parameters.Add("@Imagen2", SqlDbType.Image).Value = imagenabite(PictureBoxIMG2.BackgroundImage)
                            End If
                            ' Fill runs the insert; with no result set, the table stays empty.
                            ' Because the steps run without a transaction, a failure in a later
                            ' step leaves this detail row in place.
                            da1.Fill(dt2)
                            Dim CMD4 As New SqlCommand(consult, CONAGE)
                            CMD4.Parameters.AddWithValue("@paraquien", Convert.ToString(ComboBoxDEP.SelectedValue))
                            CMD4.Parameters.AddWithValue("@idagenda", Labelagid.Text)
                            Dim da3 As New SqlDataAdapter(CMD4)
                            Dim dt4 As New DataTable
                            da3.Fill(dt4)
                            ComboBoxDEP.Text = "Selecciona departamento"
                        Catch ex As Exception
                            MsgBox("No se ha podido escalar el Dpto." & vbLf & ex.Message, MsgBoxStyle.Critical)
                            CONAGE.Close()
                            Exit Sub
                        End Try
                        ' Escalation keeps the task open (state 1), sets AGESCALADO to 1 and sets
                        ' AGESTADOMSG to 0, whereas a plain action sets AGESTADOMSG to 1.
                        Dim CMD1 As New SqlCommand("update agenda2 set AG2ESTADO = 1,AGESTADOMSG = 0,AGESCALADO = 1 where AG2ID = @idagenda", CONAGE)
                        CMD1.Parameters.AddWithValue("@idagenda", Labelagid.Text)
                        Dim da22 As New SqlDataAdapter(CMD1)
                        Dim dt22 As New DataTable
                        Try
                            da22.Fill(dt22)
                        Catch ex As Exception
                            MsgBox("No se ha podido actualiza por escalar la tarea", MsgBoxStyle.Critical)
                            CONAGE.Close()
                            Exit Sub
                        End Try

                        PictureBoxag.BackgroundImage = Nothing
                        PictureBoxIMG2.BackgroundImage = Nothing
                        CONAGE.Close()
                    Catch ex As Exception
                        MsgBox("No se ha podido añadir la traza de cierre" & vbLf & ex.Message, MsgBoxStyle.Critical)
                        CONAGE.Close()
                        Exit Sub
                    End Try
                Else
                    ' Declining the confirmation clears both pictures and the close box, then
                    ' returns without reloading and without clearing the text or the department
                    ' choice.
                    PictureBoxag.BackgroundImage = Nothing
                    PictureBoxIMG2.BackgroundImage = Nothing
                    CheckBoxCERENT.Checked = False
                    CONAGE.Close()
                    Exit Sub
                End If
            ElseIf CheckBoxCERENT.Checked = True Then
                Dim cadena As Object
                Dim variableSeleccion As MsgBoxResult
                cadena = "¿Estas seguro de cerrar la tarea " & Labelagid.Text & "?"
                variableSeleccion = MsgBox(cadena, vbYesNo)

                If variableSeleccion = MsgBoxResult.Yes Then
                    ' The reason is checked here because the earlier validation lets empty text
                    ' through when closing.
                    If TextBoxNACC.Text = "" Then
                        MsgBox("Falta poner el porqué cierras la tarea", MsgBoxStyle.Critical)
                        CONAGE.Close()
                        Exit Sub
                    End If
                    Dim img As String
                    Dim img2 As String
                    img = ""
                    img2 = ""
                    If PictureBoxIMG2.BackgroundImage Is Nothing Then
                        img2 = ""
                        img = ""
                    Else
                        img2 = ",@Imagen2"
                        img = ",DAG2IMAGEN"
                    End If
                    ' The task is marked closed (state 2) before its trace is inserted; if the
                    ' insert then fails, the task stays closed with no reason entry.
                    Dim CMD6 As New SqlCommand("update agenda2 set AG2ESTADO = 2,AGESTADOMSG = 1 where AG2ID = @idagenda", CONAGE)
                    CMD6.Parameters.AddWithValue("@idagenda", Labelagid.Text)
                    Dim da6 As New SqlDataAdapter(CMD6)
                    Dim dt6 As New DataTable
                    Try
                        da6.Fill(dt6)
                    Catch ex As Exception
                        MsgBox("No se ha podido cerrar la tarea", MsgBoxStyle.Critical)
                        CONAGE.Close()
                        Exit Sub
                    End Try
                    Dim CMD3 As New SqlCommand("insert into DETALLEAGENDA2 ([DAG2IDAGENDA],[DAG2IDEMPLEADO],[DAG2FECHA],[DAG2ACCION] " & img & ") 
                    values (@idagenda, @idempleado, @fecha, @accion " & img2 & ")", CONAGE)
                    CMD3.Parameters.AddWithValue("@idagenda", Labelagid.Text)
                    CMD3.Parameters.AddWithValue("@idempleado", IDEmpleado)
                    CMD3.Parameters.AddWithValue("@fecha", CStr(Date.Now))
                    CMD3.Parameters.AddWithValue("@accion", "Tarea cerrada: " & Trim(TextBoxNACC.Text))
                    Dim da3 As New SqlDataAdapter(CMD3)
                    Dim dt3 As New DataTable
                    Try
                        If PictureBoxIMG2.BackgroundImage Is Nothing Then
                        Else
                            CMD3.Parameters.Add("@Imagen2", SqlDbType.Image).Value = imagenabite(PictureBoxIMG2.BackgroundImage)
                        End If
                        da3.Fill(dt3)
                    Catch ex As Exception
                        MsgBox("No se ha podido añadir la traza de cierre" & vbLf & ex.Message, MsgBoxStyle.Critical)
                        CONAGE.Close()
                        Exit Sub
                    End Try
                    ' The connection is left open on this path; the reload below uses it and
                    ' closes it at the end.
                    PictureBoxag.BackgroundImage = Nothing
                    PictureBoxIMG2.BackgroundImage = Nothing
                Else
                    PictureBoxag.BackgroundImage = Nothing
                    PictureBoxIMG2.BackgroundImage = Nothing
                    CheckBoxCERENT.Checked = False
                    CONAGE.Close()
                    Exit Sub
                End If
            Else


                Dim img As String
                Dim img2 As String
                img = ""
                img2 = ""
                If PictureBoxIMG2.BackgroundImage Is Nothing Then
                    img2 = ""
                    img = ""
                Else
                    img2 = ",@Imagen2"
                    img = ",DAG2IMAGEN"
                End If
                ' Plain follow-up: the entry row is written first, then the task is set to state 1
                ' with AGESTADOMSG 1, leaving AGESCALADO as it was.
                Dim CMD3 As New SqlCommand("insert into DETALLEAGENDA2 ([DAG2IDAGENDA],[DAG2IDEMPLEADO],[DAG2FECHA],[DAG2ACCION] " & img & ") 
                values (@idagenda, @idempleado, @fecha, @accion " & img2 & ")", CONAGE)
                CMD3.Parameters.AddWithValue("@idagenda", Labelagid.Text)
                CMD3.Parameters.AddWithValue("@idempleado", IDEmpleado)
                CMD3.Parameters.AddWithValue("@fecha", CStr(Date.Now))
                CMD3.Parameters.AddWithValue("@accion", Trim(TextBoxNACC.Text))
                Dim da3 As New SqlDataAdapter(CMD3)
                Dim dt3 As New DataTable
                Try
                    If PictureBoxIMG2.BackgroundImage Is Nothing Then
                    Else
                        CMD3.Parameters.Add("@Imagen2", SqlDbType.Image).Value = imagenabite(PictureBoxIMG2.BackgroundImage)
                    End If
                    da3.Fill(dt3)
                Catch ex As Exception
                    MsgBox("No se ha podido añadir la traza" & vbLf & ex.Message, MsgBoxStyle.Critical)
                    CONAGE.Close()
                    Exit Sub
                End Try


                Dim CMD1 As New SqlCommand("update agenda2 set AG2ESTADO = 1,AGESTADOMSG = 1 where AG2ID = @idagenda", CONAGE)
                CMD1.Parameters.AddWithValue("@idagenda", Labelagid.Text)
                Dim da22 As New SqlDataAdapter(CMD1)
                Dim dt22 As New DataTable
                Try
                    da22.Fill(dt22)
                Catch ex As Exception
                    MsgBox("No se ha podido poner en pendiente la tarea", MsgBoxStyle.Critical)
                    CONAGE.Close()
                    Exit Sub
                End Try

                PictureBoxag.BackgroundImage = Nothing
                PictureBoxIMG2.BackgroundImage = Nothing
                CONAGE.Close()
            End If


            ' The escalation and plain paths have already closed CONAGE. SqlDataAdapter.Fill opens
            ' a closed connection for its query and closes it again, so the reload works on every
            ' path.
            dtLimpia = DirectCast(DataGridViewAG2D.DataSource, DataTable)
            If dtLimpia IsNot Nothing Then dtLimpia.Rows.Clear()
            ' Same query and grid layout as the row-header click, except that Nombre is not
            ' right-trimmed in SQL; the Trim in the row loop makes up for it.
            Dim CMD10 As New SqlCommand("SELECT Nombre,[DAG2FECHA],[DAG2ACCION],DAG2ID,DAG2IDAGENDA,DAG2IMAGEN
        FROM [PRIVAVIA].[dbo].[DETALLEAGENDA2]
        inner join EMPLEADO on Id = [DAG2IDEMPLEADO]
        where DAG2IDAGENDA = @idagenda  and DAG2ESTADO = 0
        order by [DAG2FECHA]", CONAGE)
            CMD10.Parameters.AddWithValue("@idagenda", Labelagid.Text)
            Dim dt11 As New DataTable
            Dim da111 As New SqlDataAdapter(CMD10)
            da111.Fill(dt11)
            DataGridViewAG2D.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            DataGridViewAG2D.DataSource = dt11
            If contaCOM2d = 0 Then
                DataGridViewAG2D.Columns.Insert(0, Botimg2)
                contaCOM2d = 1
            End If
            DataGridViewAG2D.Columns(1).HeaderText = "Empleado"
            DataGridViewAG2D.Columns(1).Width = 350
            DataGridViewAG2D.Columns(2).Visible = False
            DataGridViewAG2D.Columns(3).Visible = False
            DataGridViewAG2D.Columns(4).Visible = False
            DataGridViewAG2D.Columns(5).Visible = False
            DataGridViewAG2D.Columns(6).Visible = False
            For cv = 0 To 5
                DataGridViewAG2D.Columns(cv).HeaderCell.Style.BackColor = Color.Orange
            Next
            For Each row As DataGridViewRow In DataGridViewAG2D.Rows
                If Not row.Cells("DAG2IMAGEN").Value Is DBNull.Value Then
                    row.Cells(0).Value = New Bitmap(My.Resources.lupaag)
                Else
                    row.Cells(0).Value = New Bitmap(My.Resources.llamadox)
                End If
                row.Cells("Nombre").Value = "De: " & Trim(row.Cells("Nombre").Value) & vbLf &
                    "Fecha: " & Trim(row.Cells("DAG2FECHA").Value) & vbLf &
                    "Acción: " & Trim(row.Cells("DAG2ACCION").Value)
            Next
            CONAGE.Close()
            ' This reset runs only after a save. Validation messages and the Exit Sub paths leave
            ' the action text, the close box, the department choice and the selected task as they were.
            TextBoxNACC.Text = ""
            CheckBoxCERENT.Checked = False
            ComboBoxDEP.Text = "Selecciona departamento"
            Labelagid.Text = "0"
        End If
    End Sub

    ''' <summary>
    ''' Raised only when the tab control's DrawMode is an owner-draw mode. Each title is drawn here:
    ''' bold and red for the selected tab, the control's own font in black for the others.
    ''' </summary>
    Private Sub TabControlag_DrawItem(sender As Object, e As DrawItemEventArgs) Handles TabControlag.DrawItem
        Dim tabCtrl As TabControl = DirectCast(sender, TabControl)
        ' Get the graphics object to draw with:
        Dim g As Graphics = e.Graphics
        ' Get the font of the tab page:
        Dim tabFont As Font = tabCtrl.Font
        ' Get the brush to draw the font:
        Dim tabBrush As Brush = Brushes.Black
        ' Get the area of the tab page (title):
        Dim rect As RectangleF = tabCtrl.GetTabRect(e.Index)
        If tabCtrl.SelectedIndex = e.Index Then
            ' Use a bold font and a red brush for the selected tab:
            tabFont = New Font(tabFont, FontStyle.Bold)
            tabBrush = Brushes.Red
        End If
        ' Draw the tab title with the chosen font and brush in the tab area:
        g.DrawString(tabCtrl.TabPages(e.Index).Text, tabFont, tabBrush, rect)
        ' Only the bold font created above is disposed; the control's own font is still in use and
        ' must not be.
        If tabFont IsNot tabCtrl.Font Then tabFont.Dispose()
    End Sub

    ''' <summary>
    ''' Clears the inputs on the page being entered, so values typed before switching away do not
    ''' carry over into the next save.
    ''' </summary>
    Private Sub TabControlag_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControlag.SelectedIndexChanged

        If TabControlag.SelectedTab Is TabPage1 Then
            ComboBoxDEP.Text = "Selecciona departamento"
            TextBoxNACC.Text = ""
            CheckBoxCERENT.Checked = False
        ElseIf TabControlag.SelectedTab Is TabPage2 Then
            ComboBoxagdptnt.Text = "Selecciona departamento"
            ComboBoxagnptp.Text = "Selecciona acción"
            ComboBoxagnpre.Text = "Selecciona recibido"
            TextBoxdetalle.Text = ""
            TextBoxagcant.Text = "0"
        End If
    End Sub

    ''' <summary>
    ''' The picture as PNG bytes for the image column of the insert.
    ''' </summary>
    Private Function imagenabite(ByVal Imagen As Image) As Byte()
        ' PNG encoding keeps the picture lossless. Callers check for Nothing first, because
        ' calling Save on a missing image would throw.
        Dim mstream As New System.IO.MemoryStream()
        Imagen.Save(mstream, System.Drawing.Imaging.ImageFormat.Png)
        Return mstream.ToArray()
    End Function

End Class
