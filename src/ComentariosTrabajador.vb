' Shows, adds and closes comments recorded against one worker. The worker is found through the
' shared NumSS value and the new comment's keys come from the shared emp, CodigoSYDANIA and
' CodigoCandidato values. Each comment is an evalua row paired with a PRIVAVIA DETALLEEVALUA row
' on company, worker and date, and its type comes from the parametros list with code TOBS.
' Loading, adding and closing all end by running the same listing query, binding it to
' DataGridCom1 and reapplying the column layout and OK colouring. That column layout is by
' position, so the layout code and the SELECT column order must change together.
Imports System.Data.SqlClient

Public Class ComentariosTrabajador
    ''' <summary>
    ''' The SYDANIA connection runs every read and both inserts, and reaches PRIVAVIA through
    ''' three-part names. The Privavia connection is used only for the close update.
    ''' SqlDataAdapter.Fill opens a closed connection and closes it again, so these fields stay
    ''' closed between calls.
    ''' </summary>
    Dim ConexionSYDANIA As SqlConnection = New SqlConnection(CadenaConexionSYDANIA)
    Dim ConexionPrivavia As SqlConnection = New SqlConnection(CadenaConexionPrivavia)
    ''' <summary>
    ''' Fills the type picker, then loads and formats the comment grid for the current NumSS. The
    ''' wait cursor is put back on both the failure path and the success path.
    ''' </summary>
    Private Sub ComentariosTrabajador_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Cursor = Cursors.WaitCursor

        ' Reads the comment types (parcodigo TOBS) from the parametros table in a database whose
        ' name ends with ModoSG; parvalor is the stored code and parnombre the label.
        Dim objcomand2 As New SqlCommand("SELECT [parcodigo]
        ,[parvalor]
        ,[parnombre]
        FROM [no3" & ModoSG & "].[dbo].[parametros]
        where parcodigo = 'TOBS'", ConexionSYDANIA)
        Dim objtable2 As New DataTable()
        Dim objadapter2 As New SqlDataAdapter(objcomand2)
        objadapter2.Fill(objtable2)
        ' The placeholder text is what Button2_Click compares against to detect that no type has
        ' been picked, so the two strings must stay identical.
        With ComboBox1
            .DataSource = objtable2
            .DisplayMember = "parnombre"
            .ValueMember = "parvalor"
            .Text = "Selecciona Tipo"
        End With


        ' The inner joins mean a comment is listed only if its type code exists under TOBS and a
        ' matching DETALLEEVALUA row exists. Company codes 1, 3, 5 and 6 become short labels and
        ' any other code becomes 'Sin Empresa'. The worker is matched through trabajador by
        ' trnumss, and rows come out oldest first.
        Dim objcomand As New SqlCommand("SELECT Case evempresa
    when '1' then 'ETT'
    when '3' then 'OUT'
    when '5' then 'ALD'
    when '6' then 'RIA'
    Else 'Sin Empresa' end as evempresa, evalua.evtrabajador, evfecha,[parnombre], evalua.evcomentario,[CERRADA] ,[USUARIO] ,[FECHA],[OBSERVACION],[IDDETALLEEVALUA]
                         FROM            evalua INNER JOIN
                         trabajador ON evalua.evempresa = trabajador.trempresa AND evalua.evtrabajador = trabajador.trtrabajador
                         inner join [parametros] on [evcodobsv] = [parvalor] inner join PRIVAVIA" & ModoSG2 & ".DBO.DETALLEEVALUA on IDEMPRESA = evempresa and IDFECHA = evfecha and IDTRABAJADOR = evtrabajador
						 where trnumss = @NumSS AND [parcodigo] = 'TOBS' order by evfecha", ConexionSYDANIA)
        ' Concatenating with "" makes the value a String, with Nothing becoming "", so the
        ' parameter always carries a value.
        objcomand.Parameters.AddWithValue("@NumSS", "" & NumSS)
        Dim objadapter As New SqlDataAdapter(objcomand)
        Dim objtable As New DataTable()
        ' If the query fails, the grid keeps whatever it had, the wait cursor is cleared and the
        ' rest of the formatting is skipped.
        Try
            objadapter.Fill(objtable)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar comentarios", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try
        Dim Filas = objtable.Rows.Count
        ' Binding auto-generates one column per SELECT column, so the indexes below follow the
        ' query: 0 company label, 1 worker, 2 date, 3 type name, 4 text, 5 CERRADA, 6 user, 7
        ' close date, 8 observation, 9 detail id.
        DataGridCom1.DataSource = objtable
        DataGridCom1.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        DataGridCom1.Columns(0).HeaderText = "Emp"
        DataGridCom1.Columns(0).Width = 40
        DataGridCom1.Columns(1).HeaderText = "SYDANIA"
        DataGridCom1.Columns(1).Width = 40
        DataGridCom1.Columns(2).HeaderText = "Fecha"
        DataGridCom1.Columns(2).Width = 80
        DataGridCom1.Columns(3).HeaderText = "Tipo"
        DataGridCom1.Columns(3).Width = 130
        DataGridCom1.Columns(4).HeaderText = "Comentario"
        DataGridCom1.Columns(4).Width = 400
        DataGridCom1.Columns(5).HeaderText = "OK"
        DataGridCom1.Columns(5).Width = 30
        DataGridCom1.Columns(6).HeaderText = "Usuario"
        DataGridCom1.Columns(6).Width = 100
        DataGridCom1.Columns(7).HeaderText = "Fecha OK"
        DataGridCom1.Columns(7).Width = 100
        DataGridCom1.Columns(8).HeaderText = "Observacion"
        DataGridCom1.Columns(8).Width = 220
        ' The detail id stays in the grid, hidden, because Button1_Click reads it by name to know
        ' which DETALLEEVALUA row to close.
        DataGridCom1.Columns(9).Visible = False


        DataGridCom1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridCom1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridCom1.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridCom1.Columns(0).HeaderCell.Style.BackColor = Color.Orange
        DataGridCom1.Columns(1).HeaderCell.Style.BackColor = Color.Orange
        DataGridCom1.Columns(2).HeaderCell.Style.BackColor = Color.Orange
        DataGridCom1.Columns(3).HeaderCell.Style.BackColor = Color.Orange
        DataGridCom1.Columns(4).HeaderCell.Style.BackColor = Color.Orange
        DataGridCom1.Columns(5).HeaderCell.Style.BackColor = Color.Orange
        DataGridCom1.Columns(6).HeaderCell.Style.BackColor = Color.Orange
        DataGridCom1.Columns(7).HeaderCell.Style.BackColor = Color.Orange
        DataGridCom1.Columns(8).HeaderCell.Style.BackColor = Color.Orange

        ' CERRADA 'N' is painted red and 'S' dark green with white text; a null or any other value
        ' keeps the default style.
        For Each FilaCom As DataGridViewRow In DataGridCom1.Rows
            If FilaCom.Cells("CERRADA").Value IsNot DBNull.Value Then
                If FilaCom.Cells("CERRADA").Value = "N" Then
                    FilaCom.Cells("CERRADA").Style.BackColor = Color.Red
                End If
                If FilaCom.Cells("CERRADA").Value = "S" Then
                    FilaCom.Cells("CERRADA").Style.BackColor = Color.DarkGreen
                    FilaCom.Cells("CERRADA").Style.ForeColor = Color.White
                End If
            End If
        Next

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Adds a comment: the worker chosen in INFORMACION is checked first, then the text, then the
    ''' type. The evalua row and its DETALLEEVALUA row are written, then the grid is reloaded.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If CodigoSYDANIA = "" Then
            MsgBox("Selecciona un trabajador", MsgBoxStyle.Critical)
        ElseIf TextBox8.Text = "" Then
            MsgBox("Escribe primero el comentario", MsgBoxStyle.Critical)
        Else
            If ComboBox1.Text = "Selecciona Tipo" Then
                MsgBox("primero Selecciona Tipo", MsgBoxStyle.Critical)
            Else
                ' SelectedValue is the parvalor of the chosen type; it is stored as evcodobsv,
                ' which the listing joins back to parametros to show the type name.
                Dim opcionselect = ComboBox1.SelectedValue
                Dim Fecha As Date
                ' One timestamp is taken and reused for the evalua insert, the detail insert and
                ' the rollback delete. The listing joins on that date, so all three must carry
                ' exactly the same value.
                Fecha = Date.Now
                Cursor = Cursors.WaitCursor

                ' The same emp value fills both evempresa and evempresacpd. Fill only executes the
                ' INSERT here; no rows come back, so objtable stays empty.
                Dim objcomand As New SqlCommand("INSERT INTO [evalua] ( [evempresa],[evtrabajador],[evcodobsv],[evfecha],[evcomentario],[evcodigo],[evempresacpd])
                                     VALUES(@emp,@CodigoSYDANIA,@opcion,@fecha,
                                    @comentario,@CodigoCandidato,@emp)", ConexionSYDANIA)
                objcomand.Parameters.AddWithValue("@emp", "" & emp)
                objcomand.Parameters.AddWithValue("@CodigoSYDANIA", "" & CodigoSYDANIA)
                objcomand.Parameters.AddWithValue("@opcion", "" & opcionselect)
                objcomand.Parameters.AddWithValue("@fecha", "" & Fecha)
                objcomand.Parameters.AddWithValue("@comentario", Trim(TextBox8.Text))
                objcomand.Parameters.AddWithValue("@CodigoCandidato", "" & CodigoCandidato)
                Dim objadapter As New SqlDataAdapter(objcomand)
                Dim objtable As New DataTable()
                ' If this insert fails nothing has been written yet, so the method just reports
                ' the error and leaves the grid unchanged.
                Try
                    objadapter.Fill(objtable)
                Catch ex As Exception
                    MsgBox("No se ha podido añadir el comentarios " & ex.Message, MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try

                ' The listing inner-joins DETALLEEVALUA on company, worker and date, so a comment
                ' only shows once this row exists with the same emp, CodigoSYDANIA and Fecha as the
                ' evalua row inserted above. The new detail id is one above the highest id in
                ' DETALLEEVALUA, worked out by the insert itself; with a highest id of 41, the new
                ' row gets 42, and on an empty table 1.
                Dim objcomand4 As New SqlCommand("INSERT INTO [PRIVAVIA" & ModoSG2 & "].[dbo].[DETALLEEVALUA] ( [idempresa],[idtrabajador],[idfecha],[IDDETALLEEVALUA],[usuario])
                                     VALUES(@emp,@CodigoSYDANIA,@fecha,
                                    ISNULL((SELECT MAX(IDDETALLEEVALUA) FROM [PRIVAVIA" & ModoSG2 & "].[dbo].[DETALLEEVALUA] WITH (UPDLOCK, HOLDLOCK)), 0) + 1,@usuario)", ConexionSYDANIA)
                ' The UPDLOCK and HOLDLOCK hints on the MAX read keep the rows it reads locked
                ' until the statement ends. This stops a concurrent insert from reading the same
                ' highest id in between.
                objcomand4.Parameters.AddWithValue("@emp", "" & emp)
                objcomand4.Parameters.AddWithValue("@CodigoSYDANIA", "" & CodigoSYDANIA)
                objcomand4.Parameters.AddWithValue("@fecha", "" & Fecha)
                ' The creating user is stored in usuario; closing the comment later overwrites
                ' this column with the user who closed it.
                objcomand4.Parameters.AddWithValue("@usuario", Trim(NOMBREACCESO))
                Dim objadapter4 As New SqlDataAdapter(objcomand4)
                Dim objtable4 As New DataTable()
                ' If this insert fails, the evalua row added above is removed and the grid is not
                ' reloaded.
                Try
                    objadapter4.Fill(objtable4)
                    MsgBox("Comentario añadido con exito")
                Catch ex As Exception
                    ' Compensating delete: it matches the evalua row just inserted on all five key
                    ' values written above. Its own failure is swallowed by the empty Catch, so
                    ' the original detail error is still the one shown.
                    Try
                        Dim objcomand8 As New SqlCommand("DELETE FROM [evalua] WHERE [evempresa] = @emp AND [evtrabajador] = @CodigoSYDANIA AND [evcodobsv] = @opcion AND [evfecha] = @fecha AND [evcodigo] = @CodigoCandidato", ConexionSYDANIA)
                        objcomand8.Parameters.AddWithValue("@emp", "" & emp)
                        objcomand8.Parameters.AddWithValue("@CodigoSYDANIA", "" & CodigoSYDANIA)
                        objcomand8.Parameters.AddWithValue("@opcion", "" & opcionselect)
                        objcomand8.Parameters.AddWithValue("@fecha", "" & Fecha)
                        objcomand8.Parameters.AddWithValue("@CodigoCandidato", "" & CodigoCandidato)
                        Dim objadapter8 As New SqlDataAdapter(objcomand8)
                        objadapter8.Fill(New DataTable())
                    Catch
                    End Try
                    ' The detail error is reported after the cleanup attempt, and the grid is not
                    ' reloaded, so it keeps the rows from before this click.
                    MsgBox("No se ha podido añadir el comentarios en detalles" & ex.Message, MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try
                ' Same listing as in Load, rerun so the new comment appears; it shows up only
                ' because its DETALLEEVALUA row now exists.
                Dim objcomand5 As New SqlCommand("SELECT Case evempresa
    when '1' then 'ETT'
    when '3' then 'OUT'
    when '5' then 'ALD'
    when '6' then 'RIA'
    Else 'Sin Empresa' end as evempresa, evalua.evtrabajador, evfecha,[parnombre], evalua.evcomentario,[CERRADA] ,[USUARIO] ,[FECHA],observacion,[IDDETALLEEVALUA]
                         FROM            evalua INNER JOIN
                         trabajador ON evalua.evempresa = trabajador.trempresa AND evalua.evtrabajador = trabajador.trtrabajador
                         inner join [parametros] on [evcodobsv] = [parvalor] inner join PRIVAVIA" & ModoSG2 & ".DBO.DETALLEEVALUA on IDEMPRESA = evempresa and IDFECHA = evfecha and IDTRABAJADOR = evtrabajador
						 where trnumss = @NumSS AND [parcodigo] = 'TOBS' order by evfecha", ConexionSYDANIA)
                objcomand5.Parameters.AddWithValue("@NumSS", "" & NumSS)
                Dim objadapter5 As New SqlDataAdapter(objcomand5)
                Dim objtable5 As New DataTable()
                Try
                    objadapter5.Fill(objtable5)
                Catch ex As Exception
                    MsgBox("No se ha podido encontrar comentarios", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try
                Dim Filas = objtable5.Rows.Count
                ' Assigning a new DataSource regenerates the columns, which is why every header,
                ' width, alignment and colour is set again below.
                DataGridCom1.DataSource = objtable5
                DataGridCom1.DefaultCellStyle.WrapMode = DataGridViewTriState.True
                DataGridCom1.Columns(0).HeaderText = "Emp"
                DataGridCom1.Columns(0).Width = 40
                DataGridCom1.Columns(1).HeaderText = "SYDANIA"
                DataGridCom1.Columns(1).Width = 40
                DataGridCom1.Columns(2).HeaderText = "Fecha"
                DataGridCom1.Columns(2).Width = 80
                DataGridCom1.Columns(3).HeaderText = "Tipo"
                DataGridCom1.Columns(3).Width = 130
                DataGridCom1.Columns(4).HeaderText = "Comentario"
                DataGridCom1.Columns(4).Width = 400
                DataGridCom1.Columns(5).HeaderText = "OK"
                DataGridCom1.Columns(5).Width = 30
                DataGridCom1.Columns(6).HeaderText = "Usuario"
                DataGridCom1.Columns(6).Width = 100
                DataGridCom1.Columns(7).HeaderText = "Fecha OK"
                DataGridCom1.Columns(7).Width = 100
                DataGridCom1.Columns(8).HeaderText = "Observacion"
                DataGridCom1.Columns(8).Width = 220
                DataGridCom1.Columns(9).Visible = False

                DataGridCom1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                DataGridCom1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                DataGridCom1.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' The comment box is emptied only after a successful add and reload; on any
                ' failure the text stays for another attempt.
                TextBox8.Text = ""
                DataGridCom1.Columns(0).HeaderCell.Style.BackColor = Color.Orange
                DataGridCom1.Columns(1).HeaderCell.Style.BackColor = Color.Orange
                DataGridCom1.Columns(2).HeaderCell.Style.BackColor = Color.Orange
                DataGridCom1.Columns(3).HeaderCell.Style.BackColor = Color.Orange
                DataGridCom1.Columns(4).HeaderCell.Style.BackColor = Color.Orange
                DataGridCom1.Columns(5).HeaderCell.Style.BackColor = Color.Orange
                DataGridCom1.Columns(6).HeaderCell.Style.BackColor = Color.Orange
                DataGridCom1.Columns(7).HeaderCell.Style.BackColor = Color.Orange
                DataGridCom1.Columns(8).HeaderCell.Style.BackColor = Color.Orange

                ' Colouring is per cell and is lost on rebinding, so it is redone after each
                ' reload.
                For Each FilaCom As DataGridViewRow In DataGridCom1.Rows
                    If FilaCom.Cells("CERRADA").Value IsNot DBNull.Value Then
                        If FilaCom.Cells("CERRADA").Value = "N" Then
                            FilaCom.Cells("CERRADA").Style.BackColor = Color.Red
                        End If
                        If FilaCom.Cells("CERRADA").Value = "S" Then
                            FilaCom.Cells("CERRADA").Style.BackColor = Color.DarkGreen
                            FilaCom.Cells("CERRADA").Style.ForeColor = Color.White
                        End If
                    End If
                Next
                Cursor = Cursors.Default
            End If
        End If
    End Sub
    ''' <summary>
    ''' Closes the selected comments after a confirmation, asking for a closing observation for each
    ''' one, then reloads the grid. The reload runs whether the user confirms or not.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim Contacombo As Integer = 0
        Dim IDCOMENTARIO
        ' First pass only counts selected rows, to refuse an empty selection and to show the count
        ' in the confirmation.
        For i As Integer = 0 To DataGridCom1.Rows.Count - 1
            If DataGridCom1.Rows(i).Selected Then
                Contacombo = Contacombo + 1
            End If
        Next
        If Contacombo = 0 Then
            MsgBox("Ningún comentarío seleccionado, selecciona primero el cometario que quieres cerrar")
        Else
            Dim Mensaje As MsgBoxResult
            ' The count shown is the number of selected rows, which can differ from how many
            ' actually get closed.
            Mensaje = MsgBox("Se van a cerrar " & Contacombo & " comentarío", MsgBoxStyle.YesNo, "¿Esta seguro?")

            If Mensaje = MsgBoxResult.Yes Then
                ' The counter is reused to count real updates. For example, with three selected
                ' rows whose CERRADA values are N, null and N, the first and third are updated and
                ' the final message reports 2. A null value becomes "" through the concatenation,
                ' so it matches neither 'S' nor 'N'.
                Contacombo = 0
                For i As Integer = 0 To DataGridCom1.Rows.Count - 1
                    If DataGridCom1.Rows(i).Selected Then
                        ' Reaching an already closed row leaves the whole method. Rows earlier in
                        ' the loop stay updated, and both the final count message and the reload
                        ' are skipped.
                        If "" & DataGridCom1.Rows(i).Cells("CERRADA").Value = "S" Then
                            MsgBox("Comentarío ya cerrado, no se puede volver a cerrar, haz uno nuevo ")
                            Cursor = Cursors.Default
                            Exit Sub

                        End If
                        ' The id comes from the hidden IDDETALLEEVALUA column bound in the
                        ' listing.
                        IDCOMENTARIO = Trim(DataGridCom1.Rows(i).Cells("IDDETALLEEVALUA").Value)
                        ' The prompt is shown for every selected row, including ones that are not
                        ' then updated. InputBox returns "" on Cancel, so the close still goes
                        ' ahead with an empty observation.
                        Dim Observacion = InputBox("Escribe la observación del cierre del comentarío del " & Trim(DataGridCom1.Rows(i).Cells("evfecha").Value), "CERRAR COMENTARÍO")

                        Cursor = Cursors.WaitCursor
                        ' Only rows currently marked 'N' are closed; this check is what stops a
                        ' selected row with any other value from being written.
                        If "" & DataGridCom1.Rows(i).Cells("CERRADA").Value = "N" Then
                            ' Runs on the Privavia connection, so the unqualified DETALLEEVALUA
                            ' resolves in that connection's database. It marks the row closed and
                            ' records the close time, the closing user and the observation. The
                            ' close time goes over the user who created the row.
                            Dim objcomand As New SqlCommand("update DETALLEEVALUA set CERRADA = 'S', fecha = @fecha,usuario = @usuario,OBSERVACION = @observacion  
                        FROM [DETALLEEVALUA] WHERE IDDETALLEEVALUA = @id", ConexionPrivavia)
                            objcomand.Parameters.AddWithValue("@fecha", "" & Date.Now)
                            objcomand.Parameters.AddWithValue("@usuario", Trim(NOMBREACCESO))
                            objcomand.Parameters.AddWithValue("@observacion", Trim(Observacion))
                            objcomand.Parameters.AddWithValue("@id", "" & IDCOMENTARIO)

                            Dim objadapter As New SqlDataAdapter(objcomand)
                            Dim objtable As New DataTable()
                            objadapter.Fill(objtable)
                            Contacombo = Contacombo + 1
                        End If


                    End If
                Next
                ' Reached only when the loop finishes without meeting an already closed row.
                MsgBox("Se han cerrado " & Contacombo & " comentarío", MsgBoxStyle.OkOnly)
            End If
            ' Reload runs after either answer to the confirmation, so choosing No still refreshes
            ' the grid.
            Dim objcomand5 As New SqlCommand("SELECT Case evempresa
    when '1' then 'ETT'
    when '3' then 'OUT'
    when '5' then 'ALD'
    when '6' then 'RIA'
    Else 'Sin Empresa' end as evempresa, evalua.evtrabajador, evfecha,[parnombre], evalua.evcomentario,[CERRADA] ,[USUARIO] ,[FECHA],[OBSERVACION],[IDDETALLEEVALUA]
                         FROM            evalua INNER JOIN
                         trabajador ON evalua.evempresa = trabajador.trempresa AND evalua.evtrabajador = trabajador.trtrabajador
                         inner join [parametros] on [evcodobsv] = [parvalor] inner join PRIVAVIA" & ModoSG2 & ".DBO.DETALLEEVALUA on IDEMPRESA = evempresa and IDFECHA = evfecha and IDTRABAJADOR = evtrabajador
						 where trnumss = @NumSS AND [parcodigo] = 'TOBS' order by evfecha", ConexionSYDANIA)
            objcomand5.Parameters.AddWithValue("@NumSS", "" & NumSS)
            Dim objadapter5 As New SqlDataAdapter(objcomand5)
            Dim objtable5 As New DataTable()
            Try
                objadapter5.Fill(objtable5)
            Catch ex As Exception
                MsgBox("No se ha podido encontrar comentarios", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End Try
            Dim Filas = objtable5.Rows.Count
            DataGridCom1.DataSource = objtable5
            DataGridCom1.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            DataGridCom1.Columns(0).HeaderText = "Emp"
            DataGridCom1.Columns(0).Width = 40
            DataGridCom1.Columns(1).HeaderText = "SYDANIA"
            DataGridCom1.Columns(1).Width = 40
            DataGridCom1.Columns(2).HeaderText = "Fecha"
            DataGridCom1.Columns(2).Width = 80
            DataGridCom1.Columns(3).HeaderText = "Tipo"
            DataGridCom1.Columns(3).Width = 130
            DataGridCom1.Columns(4).HeaderText = "Comentario"
            DataGridCom1.Columns(4).Width = 400
            DataGridCom1.Columns(5).HeaderText = "OK"
            DataGridCom1.Columns(5).Width = 30
            DataGridCom1.Columns(6).HeaderText = "Usuario"
            DataGridCom1.Columns(6).Width = 100
            DataGridCom1.Columns(7).HeaderText = "Fecha OK"
            DataGridCom1.Columns(7).Width = 100
            DataGridCom1.Columns(8).HeaderText = "Observacion"
            DataGridCom1.Columns(8).Width = 220
            DataGridCom1.Columns(9).Visible = False

            DataGridCom1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridCom1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridCom1.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' The new-comment box is cleared here too, so any unsaved text typed before closing is
            ' lost.
            TextBox8.Text = ""
            DataGridCom1.Columns(0).HeaderCell.Style.BackColor = Color.Orange
            DataGridCom1.Columns(1).HeaderCell.Style.BackColor = Color.Orange
            DataGridCom1.Columns(2).HeaderCell.Style.BackColor = Color.Orange
            DataGridCom1.Columns(3).HeaderCell.Style.BackColor = Color.Orange
            DataGridCom1.Columns(4).HeaderCell.Style.BackColor = Color.Orange
            DataGridCom1.Columns(5).HeaderCell.Style.BackColor = Color.Orange
            DataGridCom1.Columns(6).HeaderCell.Style.BackColor = Color.Orange
            DataGridCom1.Columns(7).HeaderCell.Style.BackColor = Color.Orange
            DataGridCom1.Columns(8).HeaderCell.Style.BackColor = Color.Orange

            ' Recolours the OK column for the freshly bound rows, with the same 'N' red and 'S'
            ' green rule as the other two reloads.
            For Each FilaCom As DataGridViewRow In DataGridCom1.Rows
                If FilaCom.Cells("CERRADA").Value IsNot DBNull.Value Then
                    If FilaCom.Cells("CERRADA").Value = "N" Then
                        FilaCom.Cells("CERRADA").Style.BackColor = Color.Red
                    End If
                    If FilaCom.Cells("CERRADA").Value = "S" Then
                        FilaCom.Cells("CERRADA").Style.BackColor = Color.DarkGreen
                        FilaCom.Cells("CERRADA").Style.ForeColor = Color.White
                    End If
                End If
            Next
            Cursor = Cursors.Default
        End If
    End Sub

End Class
