' Handles clicks on the ETT request grid by copying the clicked row's columns into shared
' AsignacionVariables fields and then running the action that belongs to the clicked column. The
' handler first re-reads nexo from restauracion and the conciliado flag from pisos, then picks a
' branch. Column 0 changes the worker, 1 opens ModificarPeticion, 2 cancels or deletes, 3 opens
' DatosContrato and 4 toggles confirmation. Every branch except column 3 first checks
' CLIENTESCERRADOS for a closed billing month. Each branch that ends early first puts the cursor
' back to default.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Convert
Imports Microsoft.VisualBasic
Imports System.Windows.Forms
Imports Microsoft.Reporting.WinForms
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Threading.Thread
Imports System.Math


Partial Public Class VerPeticionesETT
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Only one of the column checks below can match, because each compares e.ColumnIndex to a
    ''' different constant. Any shared state a branch needs must be set before the column tests
    ''' start. Every exit path restores Cursors.Default, since the wait cursor is set near the top.
    ''' </summary>
    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1VPETT.CellClick
        ' Header clicks arrive with row or column -1. They are ignored here, before any shared
        ' variable is touched.
        If e.RowIndex < 0 Or e.ColumnIndex < 0 Then Return
        Dim cell As DataGridViewCell = DataGridView1VPETT.Rows(e.RowIndex).Cells(e.ColumnIndex)
        ' A cell whose Tag text is "disabled" does nothing. The Tag is set elsewhere on the grid,
        ' so this handler only reads it.
        If cell.Tag IsNot Nothing AndAlso cell.Tag.ToString = "disabled" Then Return
        ' cpetconf, okentrada and oksalida are late-bound locals. They hold text from the current
        ' row for later branches: okentrada and oksalida are used in the column 2 check, and
        ' cpetconf is passed to ModificarPeticion.
        Dim cpetconf
        Dim okentrada
        Dim oksalida
        Cursor = Cursors.WaitCursor
        Try
            ' ResIDVPE is cleared before it is reloaded. The values that follow are read from
            ' CurrentRow, not from e.RowIndex, so they belong to whichever row the grid made
            ' current for this click.
            AsignacionVariables.ResIDVPE = ""
            ' ResID and ResIDVPE both get the row id. The ResID value is overwritten again with
            ' ResIDVPE just before ModificarPeticion opens.
            AsignacionVariables.ResID = Trim(Convert.ToString(DataGridView1VPETT.CurrentRow.Cells("id").Value))
            AsignacionVariables.ResIDVPE = Trim(Convert.ToString(DataGridView1VPETT.CurrentRow.Cells("id").Value))
            AsignacionVariables.NEXOVPE = Trim(Convert.ToString(DataGridView1VPETT.CurrentRow.Cells("nexo").Value))
            AsignacionVariables.ResCONF = Trim(Convert.ToString(DataGridView1VPETT.CurrentRow.Cells("CONFIRMADO").Value))
            AsignacionVariables.ResTrabajadorVPE = Trim(Convert.ToString(DataGridView1VPETT.CurrentRow.Cells("TRABAJADOR").Value))
            ' FECHAINICIO is kept as trimmed text. Later code slices it by character position:
            ' month at characters 4-5, year at 7-10, and the date part as the first ten
            ' characters. So it must keep a dd/MM/yyyy-style layout.
            AsignacionVariables.Resfechaini = Trim(Convert.ToString(DataGridView1VPETT.CurrentRow.Cells("FECHAINICIO").Value))
            AsignacionVariables.Resfechafin = Trim(Convert.ToString(DataGridView1VPETT.CurrentRow.Cells("FECHAFIN").Value))
            AsignacionVariables.Reshoraini = Trim(Convert.ToString(DataGridView1VPETT.CurrentRow.Cells("HORAENTRADA").Value))
            AsignacionVariables.Reshorafin = Trim(Convert.ToString(DataGridView1VPETT.CurrentRow.Cells("HORASALIDA").Value))
            AsignacionVariables.RessubclienteVPE = Trim(Convert.ToString(DataGridView1VPETT.CurrentRow.Cells("cclnombre").Value))
            AsignacionVariables.ResSalon = Trim(Convert.ToString(DataGridView1VPETT.CurrentRow.Cells("SALON").Value))
            AsignacionVariables.Resobservaciones = Trim(Convert.ToString(DataGridView1VPETT.CurrentRow.Cells("OBSERVACIONES").Value))
            AsignacionVariables.HorasDia = Trim(Convert.ToString(DataGridView1VPETT.CurrentRow.Cells("horas").Value))
            AsignacionVariables.PedidoPor = Trim(Convert.ToString(DataGridView1VPETT.CurrentRow.Cells("PEDIDOPOR").Value))
            AsignacionVariables.Rescategoria = Trim(Convert.ToString(DataGridView1VPETT.CurrentRow.Cells("CATEGORIA").Value))
            AsignacionVariables.ClienteRes = Trim(Convert.ToString(DataGridView1VPETT.CurrentRow.Cells("CLIENTE").Value))
            AsignacionVariables.ResTipoContratoVPE = Trim(Convert.ToString(DataGridView1VPETT.CurrentRow.Cells("TIPOCONTRATO").Value))
            ' ESTADO "P" or "C" later blocks columns 1 to 4. Column 2 is the branch that writes
            ' those two values.
            AsignacionVariables.ESTADO = Trim(Convert.ToString(DataGridView1VPETT.CurrentRow.Cells("ESTADO").Value))
            AsignacionVariables.Contabilizada = Trim(Convert.ToString(DataGridView1VPETT.CurrentRow.Cells("CONTABILIZADA").Value))
            AsignacionVariables.valorEmpresaVPE = Trim(Convert.ToString(DataGridView1VPETT.CurrentRow.Cells("empresa").Value))
            AsignacionVariables.valorCentroVPE = Trim(Convert.ToString(DataGridView1VPETT.CurrentRow.Cells("centro").Value))
            AsignacionVariables.residsubcliente = Trim(Convert.ToString(DataGridView1VPETT.CurrentRow.Cells("idsubcliente").Value))
            ' The same idsubcliente value goes into both residsubcliente and CLI2VPE. CLI2VPE is
            ' the one used in the CLIENTESCERRADOS lookups.
            AsignacionVariables.CLI2VPE = Trim(Convert.ToString(DataGridView1VPETT.CurrentRow.Cells("idsubcliente").Value))
            AsignacionVariables.CLIVPE = Trim(Convert.ToString(DataGridView1VPETT.CurrentRow.Cells("idcliente").Value))
            AsignacionVariables.ResTrabajadorTTIVPE = Trim(Convert.ToString(DataGridView1VPETT.CurrentRow.Cells("IDTRABAJADOR").Value))
            ' contrato is compared later as text against "0" and "". An empty or null cell becomes
            ' "" through Convert.ToString and Trim, and "" sorts below "0".
            AsignacionVariables.contrato = Trim(Convert.ToString(DataGridView1VPETT.CurrentRow.Cells("CONTRATO").Value))
            AsignacionVariables.categoRes = Trim(Convert.ToString(DataGridView1VPETT.CurrentRow.Cells("idCATEGORIA").Value))
            ' idpadre groups rows that are confirmed, unconfirmed or marked bbdd together. nexo
            ' groups the rows that are cancelled together.
            AsignacionVariables.ResIDPadre = Trim(Convert.ToString(DataGridView1VPETT.CurrentRow.Cells("idpadre").Value))
            AsignacionVariables.VarIDMULTIPLE = Trim(Convert.ToString(DataGridView1VPETT.CurrentRow.Cells("IDMULTIPLE").Value))
            okentrada = Trim(Convert.ToString(DataGridView1VPETT.CurrentRow.Cells("okentrada").Value))
            oksalida = Trim(Convert.ToString(DataGridView1VPETT.CurrentRow.Cells("oksalida").Value))
            ' OBSERVACIONPEDAL is stored in LLAMADO2, a member of this form. Confirming in column
            ' 4 rewrites OBSERVACIONPEDAL in the database to 'L'.
            LLAMADO2 = Trim(Convert.ToString(DataGridView1VPETT.CurrentRow.Cells("OBSERVACIONPEDAL").Value))
            cpetconf = Trim(Convert.ToString(DataGridView1VPETT.CurrentRow.Cells("CPD").Value))
        Catch ex As Exception
            ' Any failure while reading the row's cells stops the handler here. A missing column
            ' name is one such failure, and no database work has started at that point.
            MsgBox("Error a la hora de asignar las variables", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try

        Cursor = Cursors.WaitCursor
        ' nexo is read again from restauracion by id. The database value then replaces the grid
        ' value taken above, so later updates keyed on nexo use what is stored rather than what is
        ' displayed.
        Dim cm As New SqlCommand(" SELECT nexo from restauracion where id = @id", ConexionPrivavia)
        cm.Parameters.AddWithValue("@id", AsignacionVariables.ResIDVPE)
        Dim da As New SqlDataAdapter(cm)
        Dim dt As New DataTable
        Try
            da.Fill(dt)
        Catch ex As Exception
            ' Only the Fill is guarded here. Rows(0) is read after the Try, so the request id is
            ' expected to exist in restauracion.
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub

        End Try
        AsignacionVariables.NEXOVPE = Convert.ToString(dt.Rows(0)("nexo"))


        '' COMPROBAR QUE NO ESTE CONCILIADO PARA EDITAR-ELIMINAR

        SUMA = 0
        ' SUMA and SUMA2 are form members that are reset to zero on every click before the
        ' branches run.
        SUMA2 = 0
        ' A request counts as conciliado when its first pisos row holds "S" in conciliado. Columns
        ' 1 and 2 refuse to proceed in that case.
        Dim cm2 As New SqlCommand("SELECT conciliado from pisos where idpeticion = @id", ConexionPrivavia)
        cm2.Parameters.AddWithValue("@id", AsignacionVariables.ResIDVPE)
        Dim da2 As New SqlDataAdapter(cm2)
        Dim dt2 As New DataTable
        Try
            da2.Fill(dt2)
            If dt2.Rows.Count > 0 Then
                AsignacionVariables.VarConciliado = Convert.ToString(dt2.Rows(0)("conciliado"))
            Else
                ' With no pisos row, the request is treated as not conciliado ("N"), so the edit
                ' and delete paths stay open.
                AsignacionVariables.VarConciliado = "N"

            End If

        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor para ver si esta conciliado", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try

        ' Column 1 is the modify action. It is refused for cancelled states, a closed billing
        ' month (unless VarAcceso is "10"), conciliado requests and a contrato text below "0".
        If e.ColumnIndex = 1 Then

            If AsignacionVariables.ESTADO = "P" Or AsignacionVariables.ESTADO = "C" Then
                MsgBox("Esta cancelado, no se puede tocar")
                Cursor = Cursors.Default
                Exit Sub

            Else
                ' The billing-month key comes from the start date text by position. For
                ' dd/MM/yyyy, Mid(...,4,2) gives MM and Mid(...,7,4) gives yyyy, and both are sent
                ' as strings to ccmes and ccyear.
                Dim mes As String = Mid(AsignacionVariables.Resfechaini, 4, 2)
                Dim ano As String = Mid(AsignacionVariables.Resfechaini, 7, 4)

                ' Any CLIENTESCERRADOS row matching company, centre, client, subclient, month and
                ' year marks that month as closed. The same lookup appears again in columns 4, 2
                ' and 0.
                Dim cmvpe As New SqlCommand("SELECT * FROM CLIENTESCERRADOS
         WHERE  ccEMPRESA = @empresa AND ccCENTRO = @centro and 
         CCIDCLIENTE = @cliente AND CCIDSUBCLIENTE = @subcliente and ccmes = @mes AND 
         ccyear = @ano", ConexionPrivavia)
                cmvpe.Parameters.AddWithValue("@empresa", AsignacionVariables.valorEmpresaVPE)
                cmvpe.Parameters.AddWithValue("@centro", AsignacionVariables.valorCentroVPE)
                cmvpe.Parameters.AddWithValue("@cliente", AsignacionVariables.CLIVPE)
                cmvpe.Parameters.AddWithValue("@subcliente", AsignacionVariables.CLI2VPE)
                cmvpe.Parameters.AddWithValue("@mes", mes)
                cmvpe.Parameters.AddWithValue("@ano", ano)

                Dim davpe As New SqlDataAdapter(cmvpe)
                Dim dtvpe As New DataTable
                ' This Fill has no Try, so a connection error here is not turned into a message
                ' box like the earlier queries.
                davpe.Fill(dtvpe)
                Dim facturado As Integer = dtvpe.Rows.Count
                ' And is not short-circuiting in VB, but both operands are plain comparisons. The
                ' block applies when at least one row matched and VarAcceso is anything other than
                ' "10".
                If facturado > 0 And AsignacionVariables.VarAcceso <> "10" Then
                    MsgBox("Ya esta facturada, para cualquier cambio habla con Marcos")
                    Me.Cursor = Cursors.Default
                    Exit Sub

                End If


                If AsignacionVariables.VarConciliado = "S" Then
                    MsgBox("Ya esta conciliado, no se puede modificar")
                    Me.Cursor = Cursors.Default
                    Exit Sub

                Else

                    ' This is a text comparison, so an empty contrato ("" < "0") lands here and
                    ' the user is told to delete and recreate. Contract text "0" or text starting
                    ' with a digit goes on to the modify form.
                    If AsignacionVariables.contrato < "0" Then
                        MsgBox("Elimina la peticion y vuelve a crearla con lon nuevos cambios", MsgBoxStyle.OkOnly)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    Else
                        ' VerFormAbierto is asked by form name, and a second ModificarPeticion is
                        ' not opened while it reports one open.
                        If VerFormAbierto("ModificarPeticion") Then
                            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
                        Else
                            ' These shared values are set right before the dialog opens. ResID,
                            ' Ressubcliente, cpdmp and contratomp are the names the modify form is
                            ' handed, copied from this grid's VPE-suffixed values.
                            AsignacionVariables.ResID = CStr(AsignacionVariables.ResIDVPE)
                            AsignacionVariables.Ressubcliente = AsignacionVariables.RessubclienteVPE
                            AsignacionVariables.cpdmp = cpetconf
                            AsignacionVariables.contratomp = AsignacionVariables.contrato
                            ' ShowDialog blocks until the modify form closes. Dispose then
                            ' releases the default instance, so the next open starts from fresh
                            ' state.
                            ModificarPeticion.ShowDialog()
                            ModificarPeticion.Dispose()
                        End If
                    End If


                End If

            End If

        End If


        ' Column 3 opens DatosContrato. Rows of type "DIARIO DE CONTRATO" are sent to the
        ' Outsourcing screen instead, and this branch does no billing or conciliado check.
        If e.ColumnIndex = 3 Then

            If AsignacionVariables.ESTADO = "P" Or AsignacionVariables.ESTADO = "C" Then
                MsgBox("Esta cancelado, no se puede tocar")
                Cursor = Cursors.Default
                Exit Sub


            Else
                If AsignacionVariables.ResTipoContratoVPE = "DIARIO DE CONTRATO" Then
                    MsgBox("Para meter labores hazlo por el menu Outsourcing/Ver peticiones y no por ETT")

                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                ' This reads column 7 by position, not by name. When it holds "CPD", empresa and
                ' centro are forced to "1"; otherwise they are re-read from the row, undoing any
                ' earlier change.
                If DataGridView1VPETT.CurrentRow.Cells(7).Value = "CPD" Then
                    AsignacionVariables.valorEmpresaVPE = "1"
                    AsignacionVariables.valorCentroVPE = "1"
                Else
                    AsignacionVariables.valorEmpresaVPE = Trim(Convert.ToString(DataGridView1VPETT.CurrentRow.Cells("empresa").Value))
                    AsignacionVariables.valorCentroVPE = Trim(Convert.ToString(DataGridView1VPETT.CurrentRow.Cells("centro").Value))

                End If

                ' The cursor goes back to default before DatosContrato opens, because Show does
                ' not block and the handler would otherwise keep the wait cursor.
                Me.Cursor = Cursors.Default
                If VerFormAbierto("DatosContrato") Then
                    MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
                Else


                    ' The DC-suffixed shared variables are loaded from the VPE ones. The id is
                    ' re-read from the current row just before that, and only then is
                    ' DatosContrato shown without a modal wait.
                    AsignacionVariables.ResIDVPE = Trim(Convert.ToString(DataGridView1VPETT.CurrentRow.Cells("id").Value))
                    AsignacionVariables.NEXODC = AsignacionVariables.NEXOVPE
                    AsignacionVariables.valorEmpresaDC = AsignacionVariables.valorEmpresaVPE
                    AsignacionVariables.ResTrabajadorTTIDC = AsignacionVariables.ResTrabajadorTTIVPE
                    AsignacionVariables.ResTrabajadorDC = AsignacionVariables.ResTrabajadorVPE
                    AsignacionVariables.valorCentroDC = AsignacionVariables.valorCentroVPE
                    DatosContrato.Show()
                End If

            End If

        End If


        ' Column 4 toggles confirmation for every row that shares the current idpadre. It needs an
        ' open billing month (unless VarAcceso is "10"), a contrato not above "0", and a worker id
        ' other than "0".
        If e.ColumnIndex = 4 Then


            If AsignacionVariables.ESTADO = "P" Or AsignacionVariables.ESTADO = "C" Then
                MsgBox("Esta cancelado, no se puede tocar")
                Cursor = Cursors.Default
                Exit Sub

            Else

                Dim mes As String = Mid(AsignacionVariables.Resfechaini, 4, 2)
                Dim ano As String = Mid(AsignacionVariables.Resfechaini, 7, 4)

                Dim cmvpe As New SqlCommand("SELECT * FROM CLIENTESCERRADOS
         WHERE  ccEMPRESA = @empresa AND ccCENTRO = @centro and 
         CCIDCLIENTE = @cliente AND CCIDSUBCLIENTE = @subcliente and ccmes = @mes AND 
         ccyear = @ano", ConexionPrivavia)
                cmvpe.Parameters.AddWithValue("@empresa", AsignacionVariables.valorEmpresaVPE)
                cmvpe.Parameters.AddWithValue("@centro", AsignacionVariables.valorCentroVPE)
                cmvpe.Parameters.AddWithValue("@cliente", AsignacionVariables.CLIVPE)
                cmvpe.Parameters.AddWithValue("@subcliente", AsignacionVariables.CLI2VPE)
                cmvpe.Parameters.AddWithValue("@mes", mes)
                cmvpe.Parameters.AddWithValue("@ano", ano)

                Dim davpe As New SqlDataAdapter(cmvpe)
                Dim dtvpe As New DataTable
                davpe.Fill(dtvpe)
                Dim facturado As Integer = dtvpe.Rows.Count
                If facturado > 0 And AsignacionVariables.VarAcceso <> "10" Then
                    MsgBox("Ya esta facturada, para cualquier cambio habla con Marcos")
                    Me.Cursor = Cursors.Default
                    Exit Sub

                End If

                ' Text comparison: "" and "0" pass, while any contract text sorting above "0",
                ' such as "1234", blocks the toggle.
                If AsignacionVariables.contrato > "0" Then
                    MsgBox("Ya tiene contrato, no se puede modificar", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub
                End If

                ' A worker id of "0" means no worker has been assigned yet. An empty id is not
                ' caught by this check.
                If AsignacionVariables.ResTrabajadorTTIVPE = "0" Then
                    MsgBox("Falta el trabajador", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub
                End If
                ' ResCONF "N" confirms the request. Any other value, including empty, takes the
                ' Else path and sets confirmado back to 'N'.
                If AsignacionVariables.ResCONF = "N" Then


                    ' Confirming also sets OBSERVACIONPEDAL to 'L' and stamps FECHACONFIRMADO with
                    ' Now's text form. The update covers every row with the same IDPadre, not just
                    ' the clicked one.
                    Dim cm3 As New SqlCommand("update Restauracion
                                    set confirmado = 'S', OBSERVACIONPEDAL = 'L', FECHACONFIRMADO = '" & Now & "'
                                    from Restauracion
                                    where IDPadre = @idpadre", ConexionPrivavia)
                    cm3.Parameters.AddWithValue("@idpadre", AsignacionVariables.ResIDPadre)
                    Dim da3 As New SqlDataAdapter(cm3)
                    Dim dt3 As New DataTable()
                    Try
                        da3.Fill(dt3)
                        MsgBox("Trabajador confirmado", MsgBoxStyle.Information)
                        ' MI_DIAS is the first ten characters of Now as text, and DIA_MANANA is
                        ' that date plus one day cut to ten characters. They are compared as
                        ' strings with Resfechaini, so all three must share the same date text
                        ' layout.
                        Dim MI_DIAS As String = Mid(Now, 1, 10)
                        Dim ahora As String = Format(Now, "HH:mm")
                        Dim DIA_MANANA As String = Mid(DateAdd("d", 1, MI_DIAS), 1, 10)
                        Dim vas_entrar As Integer = 0
                        Dim vas_entrar1 As Integer = 0
                        ' The start hour is the first two characters of HORAENTRADA converted to
                        ' Integer. For "09:30" that gives 9; the current hour comes the same way
                        ' from Format(Now, "HH:mm").
                        vas_entrar1 = Mid(AsignacionVariables.Reshoraini, 1, 2)

                        Dim hora_act = Format(Now, "HH:mm")
                        vas_entrar = Mid(hora_act, 1, 2)
                        ' The start date is cut to its first ten characters here, so a value that
                        ' carried a time part still matches MI_DIAS and the FESTIVOS fecha
                        ' parameter.
                        AsignacionVariables.Resfechaini = Mid(AsignacionVariables.Resfechaini, 1, 10)
                        Dim ayerhoy As String = Mid(AsignacionVariables.Resfechaini, 1, 10)
                        ' Weekday with vbSunday numbers Sunday as 1 and Saturday as 7. Both the
                        ' start date and today are turned into those numbers for the weekend test
                        ' below.
                        Dim fin_de_semana As Integer = Weekday(AsignacionVariables.Resfechaini, vbSunday)
                        Dim hoy As Integer = Weekday(Date.Now, vbSunday)
                        '' TIENE QUE BUSCAR EN LA BBDD DE SYDANIA SI ES FESTIVO SINO QE MANDE MENSAJE DE QUE HOY OFRECE TIENE QUE ENTRAR SI O SI
                        Dim dias_festicos2 As New SqlCommand("SELECT PRIVAVIA" & AsignacionVariables.ModoSG2 & ".DBO.FESTIVOS.FECHA,PRIVAVIA" & AsignacionVariables.ModoSG2 & ".DBO.FESTIVOS.TIPO FROM PRIVAVIA" & AsignacionVariables.ModoSG2 & ".DBO.FESTIVOS
                        WHERE  fecha = @fecha ", ConexionSYDANIA)
                        dias_festicos2.Parameters.AddWithValue("@fecha", AsignacionVariables.Resfechaini)
                        ' A FESTIVOS row for the start date marks it as a holiday. The database
                        ' name is "PRIVAVIA" followed by ModoSG2, on the ConexionSYDANIA connection.
                        Dim da10 As New SqlDataAdapter(dias_festicos2)
                        Dim dt10 As New DataTable
                        Try
                            da10.Fill(dt10)
                        Catch ex As Exception
                            ' A failed holiday lookup ends the handler after the confirmation
                            ' update has already been written. Only the notification step is
                            ' skipped.
                            MsgBox("ERROR AL BUSCAR LOS DIAS FESTIVOS DEL MES" & vbNewLine & ex.Message)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try

                        ' And binds tighter than Or. This reads: (holiday row found and start is
                        ' today), or (start is on a weekend and (start is today, or today is a
                        ' weekend and start is tomorrow)). Example: today Saturday (7), start
                        ' Sunday (1) equal to DIA_MANANA sends both notifications.
                        If dt10.Rows.Count > 0 And AsignacionVariables.Resfechaini = MI_DIAS Or
                        (fin_de_semana = "1" Or fin_de_semana = "7") And (AsignacionVariables.Resfechaini = MI_DIAS Or
                         (hoy = "1" Or hoy = "7") And AsignacionVariables.Resfechaini = DIA_MANANA) Then
                            ' MandaMensajeAdmin and MandaMensajeSupervision get the same three
                            ' arguments: the trimmed TextBox8VPETT text, the start hour text and
                            ' the start date text.
                            Call MandaMensajeAdmin(Trim(TextBox8VPETT.Text), AsignacionVariables.Reshoraini, AsignacionVariables.Resfechaini)
                            Call MandaMensajeSupervision(Trim(TextBox8VPETT.Text), AsignacionVariables.Reshoraini, AsignacionVariables.Resfechaini)

                        Else



                            ' "HH:mm" text compares correctly as a string because it is
                            ' zero-padded, so "18:00" or later means evening. Again And binds
                            ' first: start today, or start tomorrow with HORAENTRADA before
                            ' "11:00".
                            If ahora >= "18:00" And
                            (AsignacionVariables.Resfechaini = MI_DIAS Or
                            AsignacionVariables.Resfechaini = DIA_MANANA And AsignacionVariables.Reshoraini < "11:00") Then
                                Call MandaMensajeAdmin(Trim(TextBox8VPETT.Text), AsignacionVariables.Reshoraini, AsignacionVariables.Resfechaini)
                                Call MandaMensajeSupervision(Trim(TextBox8VPETT.Text), AsignacionVariables.Reshoraini, AsignacionVariables.Resfechaini)
                            Else

                                ' The user is warned and notifications are sent when the start is
                                ' today and begins this hour or in the next two. Example: at
                                ' 07:40, a "09:00" start gives 9 = 7 + 2 and matches; a "10:00"
                                ' start does not.
                                If ((vas_entrar1 = vas_entrar + 2) Or
                                    (vas_entrar1 = vas_entrar) Or
                                    (vas_entrar1 = vas_entrar + 1)) And AsignacionVariables.Resfechaini = MI_DIAS Then
                                    MsgBox("PETICION ACEPTADA, YA SE HA AVISADO A ADMINISTRACION POR TELEGRAM PARA QUE HAGA EL CONTRATO RAPIDAMENTE",
                                           MsgBoxStyle.Exclamation)
                                    Call MandaMensajeAdmin(Trim(TextBox8VPETT.Text), AsignacionVariables.Reshoraini, AsignacionVariables.Resfechaini)

                                    Call MandaMensajeSupervision(Trim(TextBox8VPETT.Text), AsignacionVariables.Reshoraini, AsignacionVariables.Resfechaini)

                                End If
                            End If

                        End If

                    Catch ex As Exception
                        ' This catch covers the update and all the notification logic after it, so
                        ' a failure in any of them shows the same confirmation error.
                        MsgBox("Error al poner la confirmación", MsgBoxStyle.Critical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try
                Else
                    ' Unconfirming only resets confirmado on the idpadre rows. OBSERVACIONPEDAL
                    ' and FECHACONFIRMADO keep whatever the last confirmation wrote.
                    Dim cm3 As New SqlCommand("update Restauracion
                                    set confirmado = 'N'
                                    from Restauracion
                                    where IDPadre = @idpadre", ConexionPrivavia)
                    cm3.Parameters.AddWithValue("@idpadre", AsignacionVariables.ResIDPadre)
                    Dim da3 As New SqlDataAdapter(cm3)
                    Dim dt3 As New DataTable()
                    Try
                        da3.Fill(dt3)
                        MsgBox("Ahora la petición esta sin confirmar", MsgBoxStyle.Information)
                    Catch ex As Exception
                        MsgBox("Error al quitar la confirmación", MsgBoxStyle.Critical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try

                End If

            End If
        End If
        ' Column 2 cancels or deletes. It needs the request not to be in a cancelled state, its
        ' billing month open (unless VarAcceso is "10") and the request not conciliado. What
        ' happens next depends on whether the row is a "DIARIO DE CONTRATO".
        If e.ColumnIndex = 2 Then
            If AsignacionVariables.ESTADO = "P" Or AsignacionVariables.ESTADO = "C" Then
                MsgBox("Esta cancelado, no se puede tocar")
                Cursor = Cursors.Default
                Exit Sub

            Else
                Dim mes As String = Mid(AsignacionVariables.Resfechaini, 4, 2)
                Dim ano As String = Mid(AsignacionVariables.Resfechaini, 7, 4)

                Dim cmvpe As New SqlCommand("SELECT * FROM CLIENTESCERRADOS
         WHERE  ccEMPRESA = @empresa AND ccCENTRO = @centro and 
         CCIDCLIENTE = @cliente AND CCIDSUBCLIENTE = @subcliente and ccmes = @mes AND 
         ccyear = @ano", ConexionPrivavia)
                cmvpe.Parameters.AddWithValue("@empresa", AsignacionVariables.valorEmpresaVPE)
                cmvpe.Parameters.AddWithValue("@centro", AsignacionVariables.valorCentroVPE)
                cmvpe.Parameters.AddWithValue("@cliente", AsignacionVariables.CLIVPE)
                cmvpe.Parameters.AddWithValue("@subcliente", AsignacionVariables.CLI2VPE)
                cmvpe.Parameters.AddWithValue("@mes", mes)
                cmvpe.Parameters.AddWithValue("@ano", ano)

                Dim davpe As New SqlDataAdapter(cmvpe)
                Dim dtvpe As New DataTable
                ' Same CLIENTESCERRADOS lookup as in column 1, keyed on the start date's month and
                ' year. Like there, it runs without a Try.
                davpe.Fill(dtvpe)
                Dim facturado As Integer = dtvpe.Rows.Count
                If facturado > 0 And AsignacionVariables.VarAcceso <> "10" Then
                    MsgBox("Ya esta facturada, para cualquier cambio habla con Marcos")
                    Cursor = Cursors.Default
                    Exit Sub

                End If


                If AsignacionVariables.VarConciliado = "S" Then
                    MsgBox("Ya esta conciliado, no se puede eliminar")
                    Cursor = Cursors.Default
                    Exit Sub


                Else

                    ' A daily-contract row cannot be deleted here. It can only be sent back to
                    ' uncovered presences, and only while both its entry and exit are not yet
                    ' signed "S" (or VarAcceso is 10).
                    If AsignacionVariables.ResTipoContratoVPE = "DIARIO DE CONTRATO" Then
                        If okentrada = "S" And oksalida = "S" And VarAcceso <> 10 Then
                            MsgBox("Estan las horas firmadas, no se puede tocar")
                            Cursor = Cursors.Default
                            Exit Sub


                        Else
                            Dim mensaje As Object = "¿Quieres enviar esta presencia a Presencias sin cubrir?"

                            Dim msgresult3 = MsgBox(mensaje, MsgBoxStyle.YesNo)
                            If msgresult3 = MsgBoxResult.Yes Then
                                ' Sending a daily row back clears the worker, contract, cpd and
                                ' estado on that one id. It marks it 'PRESENCIA SIN' with
                                ' CONTABILIZADA 'N' and bbdd '1', and then sets bbdd '1' on every
                                ' row of the same idpadre.
                                Dim comando4 As New SqlCommand("update Restauracion
                                    set  CONTABILIZADA = 'N', TIPOCONTRATO = 'PRESENCIA SIN', idtrabajador = null, 
                                    trabajador = null ,bbdd = '1', contrato = null, cpd = null,estado = null
                                    from Restauracion
                                    where id = @id", ConexionPrivavia)
                                comando4.Parameters.AddWithValue("@id", AsignacionVariables.ResIDVPE)
                                Dim adaptador4 As New SqlDataAdapter(comando4)
                                Dim TablaDatos4 As New DataTable
                                adaptador4.Fill(TablaDatos4)

                                Dim comando3 As New SqlCommand("update Restauracion
                                    set  bbdd = '1'
                                    from Restauracion
                                    where idpadre = @idpadre", ConexionPrivavia)
                                comando3.Parameters.AddWithValue("@idpadre", AsignacionVariables.ResIDPadre)
                                Dim adaptador3 As New SqlDataAdapter(comando3)
                                Dim TablaDatos3 As New DataTable
                                adaptador3.Fill(TablaDatos3)
                                MsgBox("Presencia enviada a presencias sin cubrir", MsgBoxStyle.Information)
                                Cursor = Cursors.Default
                                Exit Sub
                            Else
                                ' Answering No here does not delete anything. The row is left as
                                ' it was and the user is pointed to the initial contract.
                                MsgBox("Para eliminar esta presencia tienes que irte a la contrato inicial y eliminar", MsgBoxStyle.Critical)
                                Cursor = Cursors.Default
                                Exit Sub

                            End If
                        End If
                    Else

                        ' For non-daily rows, a contrato text at or above "0" means a contract
                        ' exists. An empty contrato skips straight to the question at 508.
                        If AsignacionVariables.contrato >= "0" Then
                            ' The presence check finds daily rows with the same nexo whose entry
                            ' and exit are both signed. VarAcceso 10 or 5 may still cancel despite
                            ' such rows.
                            Dim comando As New SqlCommand("select * from restauracion where nexo = @nexo and 
                tipocontrato = 'DIARIO DE CONTRATO' and (okentrada = 'S' and oksalida = 'S')", ConexionPrivavia)
                            comando.Parameters.AddWithValue("@nexo", AsignacionVariables.NEXOVPE)
                            Dim adaptador As New SqlDataAdapter(comando)
                            Dim TablaDatos As New DataTable
                            adaptador.Fill(TablaDatos)
                            If TablaDatos.Rows.Count > 0 And VarAcceso <> 10 And VarAcceso <> 5 Then
                                MsgBox("No se puede eliminar este contrato porque tiene presencias firmadas", MsgBoxStyle.Information)
                                Me.Cursor = Cursors.Default
                                Exit Sub
                            End If
                            Dim mensaje3 As Object = "Estas seguro de cancelar el contrato de " & AsignacionVariables.ResTrabajadorVPE & ""

                            Dim msgresult4 = MsgBox(mensaje3, MsgBoxStyle.YesNo)
                            If msgresult4 = MsgBoxResult.Yes Then

                                '' METER QUE SE SOLICITE LA CANCELACION AL SUMINISTRADOR
                                Dim cm4 As New SqlCommand(" SELECT ISNULL(MAX(IDMODIFICACION), 0) IDMODIFICACION FROM MODIFPETICIONES", ConexionPrivavia)
                                ' The same max-plus-one id scheme is used each time this handler
                                ' writes to MODIFPETICIONES.
                                Dim da4 As New SqlDataAdapter(cm4)
                                Dim dt4 As New DataTable
                                da4.Fill(dt4)
                                ' The log id is the current maximum plus one; an empty
                                ' MODIFPETICIONES counts as 0.
                                Dim IDmodi4 As Integer = Convert.ToString(dt4.Rows(0)("IDMODIFICACION"))
                                IDmodi4 = IDmodi4 + 1
                                ' This entry records a cancellation request for the daily
                                ' contract, with the request id, the user name (empty when
                                ' NOMBREACCESO is Nothing) and idpadre.
                                Dim cm5 As New SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, IDPETICION,USUARIO, FECHAMOD,IDPADRE,MODIFICACION) 
                    VALUES('" & IDmodi4 & "',@idpeticion,@usuario,'" & Now & "',
                    @idpadre,'SOLICITAR CANCELACION DIARIO')", ConexionPrivavia)
                                cm5.Parameters.AddWithValue("@idpeticion", AsignacionVariables.ResIDVPE)
                                cm5.Parameters.AddWithValue("@usuario", If(AsignacionVariables.NOMBREACCESO, ""))
                                cm5.Parameters.AddWithValue("@idpadre", AsignacionVariables.ResIDPadre)
                                Dim da5 As New SqlDataAdapter(cm5)
                                Dim dt5 As New DataTable
                                da5.Fill(dt5)

                                ' Only the clicked row is marked 'P' with CONTABILIZADA 'S', and
                                ' only when it is neither a daily contract nor an uncovered
                                ' presence.
                                Dim comando10 As New SqlCommand("update Restauracion
                                    set estado = 'P', CONTABILIZADA = 'S'
                                    from Restauracion
                                    where id = @id AND tipocontrato <> 'DIARIO DE CONTRATO' and tipocontrato <> 'PRESENCIA SIN'", ConexionPrivavia)
                                comando10.Parameters.AddWithValue("@id", AsignacionVariables.ResIDVPE)
                                Dim adaptador10 As New SqlDataAdapter(comando10)
                                Dim TablaDatos10 As New DataTable
                                adaptador10.Fill(TablaDatos10)
                                Dim mensaje As String = ""
                                ' The task text names the request id. The AGENDA2 row is inserted
                                ' with IDEmpleado as creator and fixed codes for the other
                                ' columns, with Now as its date.
                                mensaje = "SOLICITUD DE CANCELACIÓN/ANULACION DE PETICION" & vbLf & "La petición: " & AsignacionVariables.ResIDVPE & ", hay que cancelarla/anularla"
                                '' INSERT INTO TAREAS
                                Dim comando4 As New SqlCommand("INSERT INTO AGENDA2 (AG2IDEMPLEADO,AG2IDPARAQUIEN,AG2EMPRESA,AG2IDTIPO ,AG2IDRECEPCION,AG2OBSERVACION,AG2IDORIGEN,AG2FECHA) 
                                       VALUES (" & AsignacionVariables.IDEmpleado & ",1,1,9,7, @observacion ,1,'" & Now & "')", ConexionPrivavia)
                                comando4.Parameters.AddWithValue("@observacion", mensaje)
                                Dim adaptador4 As New SqlDataAdapter(comando4)
                                Dim TablaDatos4 As New DataTable
                                Try
                                    adaptador4.Fill(TablaDatos4)
                                Catch ex As Exception
                                    ' A failed task insert closes ConexionPrivavia and stops. The
                                    ' log entry and the estado 'P' update above are already
                                    ' written by then.
                                    MsgBox("ERROR AL AÑADIR LA TAREA" & vbLf & ex.Message, vbCritical)
                                    Me.Cursor = Cursors.Default
                                    ConexionPrivavia.Close()
                                    Exit Sub
                                End Try
                            End If
                        End If
                        ' This question is reached both after the cancel step and directly when
                        ' contrato is empty. Answering Yes converts the nexo's daily rows into
                        ' uncovered presences.
                        Dim mensaje2 As Object = "¿Quieres pasar las presencias de este contrato de " & AsignacionVariables.ResTrabajadorVPE & " a presencias sin cubrir?"

                        Dim msgresult2 = MsgBox(mensaje2, MsgBoxStyle.YesNo)
                        If msgresult2 = MsgBoxResult.Yes Then


                            ' The loop bound is taken once from RowCount, and each pass removes
                            ' whatever row is current, emptying the visible grid before the
                            ' database changes.
                            If DataGridView1VPETT.RowCount >= 1 Then
                                For i As Integer = 0 To (DataGridView1VPETT.RowCount - 1) Step 1
                                    DataGridView1VPETT.Rows.Remove(DataGridView1VPETT.CurrentRow)

                                Next
                            End If

                            Dim cm6 As New SqlCommand(" SELECT ISNULL(MAX(IDMODIFICACION), 0) IDMODIFICACION FROM MODIFPETICIONES", ConexionPrivavia)
                            Dim da6 As New SqlDataAdapter(cm6)
                            Dim dt6 As New DataTable
                            da6.Fill(dt6)
                            ' A second log entry records that the contract was cancelled and its
                            ' presences were moved. Its user name is trimmed NOMBREACCESO and has
                            ' no Nothing guard.
                            Dim IDmodi As Integer = Convert.ToString(dt6.Rows(0)("IDMODIFICACION"))
                            IDmodi = IDmodi + 1
                            Dim cm7 As New SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, IDPETICION,USUARIO, FECHAMOD,MODIFICACION) 
                    VALUES('" & IDmodi & "',@idpeticion,@usuario,'" & Now & "',@modificacion)", ConexionPrivavia)
                            cm7.Parameters.AddWithValue("@idpeticion", AsignacionVariables.ResIDVPE)
                            cm7.Parameters.AddWithValue("@usuario", Trim(AsignacionVariables.NOMBREACCESO))
                            cm7.Parameters.AddWithValue("@modificacion", "cancelado contrato de " & Trim(AsignacionVariables.ResTrabajadorVPE) & " y pasadas presencias sin cubrir")
                            Dim da7 As New SqlDataAdapter(cm7)
                            Dim dt7 As New DataTable
                            da7.Fill(dt7)

                            ' With a contract the non-daily nexo rows become 'P'; with an empty
                            ' contrato they become 'C'. Daily rows and uncovered presences are
                            ' left to the next update.
                            If AsignacionVariables.contrato >= "0" Then
                                Dim comando As New SqlCommand("update restauracion set estado = 'P'  where nexo = @nexo and 
                    tipocontrato <> 'DIARIO DE CONTRATO' and tipocontrato <> 'PRESENCIA SIN'", ConexionPrivavia)
                                comando.Parameters.AddWithValue("@nexo", AsignacionVariables.NEXOVPE)
                                Dim adaptador As New SqlDataAdapter(comando)
                                Dim TablaDatos As New DataTable
                                adaptador.Fill(TablaDatos)
                            Else
                                Dim comando22 As New SqlCommand("update restauracion set estado = 'C'  where nexo = @nexo and 
                    tipocontrato <> 'DIARIO DE CONTRATO' and tipocontrato <> 'PRESENCIA SIN'", ConexionPrivavia)
                                comando22.Parameters.AddWithValue("@nexo", AsignacionVariables.NEXOVPE)
                                Dim adaptador22 As New SqlDataAdapter(comando22)
                                Dim TablaDatos22 As New DataTable
                                adaptador22.Fill(TablaDatos22)

                            End If


                            ' Every daily row sharing the nexo loses its worker and estado and
                            ' becomes 'PRESENCIA SIN' with CONTABILIZADA 'N', which is what the
                            ' message reports.
                            Dim comando2 As New SqlCommand("update Restauracion set CONTABILIZADA = 'N', TIPOCONTRATO = 'PRESENCIA SIN', idtrabajador = null, trabajador = null ,estado = null
                FROM Restauracion where nexo = @nexo and 
                tipocontrato = 'DIARIO DE CONTRATO'", ConexionPrivavia)
                            comando2.Parameters.AddWithValue("@nexo", AsignacionVariables.NEXOVPE)
                            Dim adaptador2 As New SqlDataAdapter(comando2)
                            Dim TablaDatos2 As New DataTable
                            adaptador2.Fill(TablaDatos2)
                            MsgBox("Contrato eliminado y presencia enviadas a presencias sin cubrir", MsgBoxStyle.Critical)
                            Me.Cursor = Cursors.Default
                            Exit Sub

                        End If

                    End If
                    ' Plain deletion applies only to non-daily rows with no contract text. Any
                    ' other row reaching this point, such as after answering No at 510, ends the
                    ' handler through the Else.
                    If Trim(AsignacionVariables.ResTipoContratoVPE) <> "DIARIO DE CONTRATO" And (AsignacionVariables.contrato Is Nothing Or AsignacionVariables.contrato = "") Then

                        Dim mensaje As Object = "Estas seguro de eliminar la peticion nº " & AsignacionVariables.ResIDVPE & " ?"

                        Dim msgresult = MsgBox(mensaje, MsgBoxStyle.YesNo)

                        If msgresult = MsgBoxResult.Yes Then
                            ' Same grid-emptying loop as above, run once the user confirms
                            ' deletion and before the log and update queries.
                            If DataGridView1VPETT.RowCount >= 1 Then
                                For i As Integer = 0 To (DataGridView1VPETT.RowCount - 1) Step 1
                                    DataGridView1VPETT.Rows.Remove(DataGridView1VPETT.CurrentRow)

                                Next
                            End If

                            ' METER QUE SE SOLICITE LA ANULACION
                            Dim cm4 As New SqlCommand(" SELECT ISNULL(MAX(IDMODIFICACION), 0) IDMODIFICACION FROM MODIFPETICIONES", ConexionPrivavia)
                            Dim da4 As New SqlDataAdapter(cm4)
                            Dim dt4 As New DataTable
                            da4.Fill(dt4)
                            Dim IDmodi4 As Integer = Convert.ToString(dt4.Rows(0)("IDMODIFICACION"))
                            IDmodi4 = IDmodi4 + 1
                            ' The deletion log uses the fixed text 'SOLICITAR CANCELACION' and,
                            ' unlike the daily-cancel entry, stores no idpadre.
                            Dim cm5 As New SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, IDPETICION,USUARIO, FECHAMOD,MODIFICACION) 
                    VALUES('" & IDmodi4 & "',@idpeticion,@usuario,'" & Now & "','SOLICITAR CANCELACION')", ConexionPrivavia)
                            cm5.Parameters.AddWithValue("@idpeticion", AsignacionVariables.ResIDVPE)
                            cm5.Parameters.AddWithValue("@usuario", Trim(AsignacionVariables.NOMBREACCESO))
                            Dim da5 As New SqlDataAdapter(cm5)
                            Dim dt5 As New DataTable
                            da5.Fill(dt5)
                            ' Every row with this nexo, daily rows included, is set to 'C'. The
                            ' daily rows are then rewritten to uncovered presences if the user
                            ' answers Yes to the next question.
                            Dim comando6 As New SqlCommand("update restauracion set estado = 'C'  where nexo = @nexo", ConexionPrivavia)
                            comando6.Parameters.AddWithValue("@nexo", AsignacionVariables.NEXOVPE)
                            Dim adaptador6 As New SqlDataAdapter(comando6)
                            Dim TablaDatos6 As New DataTable
                            adaptador6.Fill(TablaDatos6)
                            Dim mensaje2 As Object = "¿Quieres pasar las presencias de este contrato de " & AsignacionVariables.ResTrabajadorVPE & " a presencias sin cubrir?"

                            Dim msgresult2 = MsgBox(mensaje2, MsgBoxStyle.YesNo)
                            If msgresult2 = MsgBoxResult.Yes Then
                                Dim comando2 As New SqlCommand("update Restauracion set CONTABILIZADA = 'N', TIPOCONTRATO = 'PRESENCIA SIN', idtrabajador = null, trabajador = null ,estado = null
                        FROM Restauracion where nexo = @nexo and 
                        tipocontrato = 'DIARIO DE CONTRATO'", ConexionPrivavia)
                                comando2.Parameters.AddWithValue("@nexo", AsignacionVariables.NEXOVPE)
                                Dim adaptador2 As New SqlDataAdapter(comando2)
                                Dim TablaDatos2 As New DataTable
                                adaptador2.Fill(TablaDatos2)
                                MsgBox("Contrato eliminado y presencia enviadas a presencias sin cubrir", MsgBoxStyle.Critical)
                                Me.Cursor = Cursors.Default
                            End If


                        End If


                    Else

                        Cursor = Cursors.Default
                        Exit Sub

                    End If

                End If
            End If
        End If

        ' Column 0 changes the worker. Only daily-contract rows are stopped by a closed billing
        ' month here, and any non-empty contrato blocks the change.
        If e.ColumnIndex = 0 Then

            Dim mes As String = Mid(AsignacionVariables.Resfechaini, 4, 2)
            Dim ano As String = Mid(AsignacionVariables.Resfechaini, 7, 4)

            Dim cmvpe As New SqlCommand("SELECT * FROM CLIENTESCERRADOS
         WHERE  ccEMPRESA = @empresa AND ccCENTRO = @centro and 
         CCIDCLIENTE = @cliente AND CCIDSUBCLIENTE = @subcliente and ccmes = @mes AND 
         ccyear = @ano", ConexionPrivavia)
            cmvpe.Parameters.AddWithValue("@empresa", AsignacionVariables.valorEmpresaVPE)
            cmvpe.Parameters.AddWithValue("@centro", AsignacionVariables.valorCentroVPE)
            cmvpe.Parameters.AddWithValue("@cliente", AsignacionVariables.CLIVPE)
            cmvpe.Parameters.AddWithValue("@subcliente", AsignacionVariables.CLI2VPE)
            cmvpe.Parameters.AddWithValue("@mes", mes)
            cmvpe.Parameters.AddWithValue("@ano", ano)

            Dim davpe As New SqlDataAdapter(cmvpe)
            Dim dtvpe As New DataTable
            davpe.Fill(dtvpe)
            Dim facturado As Integer = dtvpe.Rows.Count
            If facturado > 0 And AsignacionVariables.VarAcceso <> "10" And
                AsignacionVariables.ResTipoContratoVPE = "DIARIO DE CONTRATO" Then
                MsgBox("Ya esta facturada, para cualquier cambio habla con Marcos")
                Me.Cursor = Cursors.Default
                Exit Sub

            End If

            ' Either test alone catches a non-empty contrato, since any text above "0" is also not
            ' "". Only rows with an empty contract reach PonTrabajador.
            If AsignacionVariables.contrato <> "" Or AsignacionVariables.contrato > "0" Then
                MsgBox("Ya tiene contrato, no se puede modificar", MsgBoxStyle.OkOnly)
                Cursor = Cursors.Default
                Exit Sub
            Else


                ' When a worker is already set, the user must confirm the replacement. An empty
                ' worker opens PonTrabajador without asking.
                If AsignacionVariables.ResTrabajadorVPE <> "" Then

                    Dim mensaje As String = "VAS A CAMBIAR EL TRABAJADOR A ESTA PETICION"

                    Dim msgresult = MsgBox(mensaje, vbYesNo, "¿ESTA SEGURO?")
                    If msgresult = vbYes Then

                        ' PonTrabajador is shown without a modal wait. It is left to read the
                        ' shared variables loaded at the top of this handler.
                        PonTrabajador.Show()
                        Cursor = Cursors.Default
                    End If
                    Cursor = Cursors.Default
                Else

                    PonTrabajador.Show()


                End If

            End If
        End If


        ' Branches that finish without an early exit end here, which restores the cursor set to
        ' WaitCursor at the start.
        Cursor = Cursors.Default


    End Sub


End Class
