Imports System.Data.SqlClient

Partial Public Class DatosContrato
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every refusal inside the loop ends the whole handler with Exit Sub, so rows handled in
    ''' earlier iterations keep their database changes while later rows are left untouched, and the
    ''' reload at the end is skipped.
    ''' </summary>
    Private Sub PictureBox2_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox2DC.Click

        Dim xida As Integer = 0

        Dim itemsneeliminas As Integer = 0
        Dim filasSeleccionadas As Integer = 0

        ' Counts the selected rows; this count is used in the confirmation text and in the
        ' whole-contract test, where it must equal the number of open daily rows of the parent.
        For Each Row2 As DataGridViewRow In DataGridView1DC.SelectedRows
            filasSeleccionadas += 1
        Next

        Dim avisar As Integer = 0
        Dim horaseliminadas As Double = 0

        If filasSeleccionadas = 0 Then
            MsgBox("No hay peticiones seleccionadas para eliminar", vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' Counts every row in the grid, so a grid holding a single presence is refused even when
        ' that row is selected.
        For Each Row As DataGridViewRow In DataGridView1DC.Rows
            itemsneeliminas += 1

        Next

        If itemsneeliminas = 1 Then
            MsgBox("Solo hay una presencia, quitala cancelado el contrato desde ver peticiones", vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        Dim msgRes As MsgBoxResult


        ' Any answer other than Yes skips all deletion but still falls through to the reload, with
        ' horaseliminadas still 0, so the hours total is unchanged.
        msgRes = MsgBox("Se va eliminar " & filasSeleccionadas & " Peticiones", MsgBoxStyle.YesNo, "ESTA SEGURO ?")

        If msgRes = vbYes Then

            For Each Row2 As DataGridViewRow In DataGridView1DC.SelectedRows

                ' The cell names id, idpadre, fechainicio, contrato and horas are the column names
                ' returned by the reload query below, which is what binds these lookups to the
                ' grid.
                Dim LID As String = Trim(Row2.Cells("id").Value)
                ' dt5 is a form-level table, and Fill appends to it. Clearing it for each row
                ' makes sure Rows(0) and the assignment cleanup further down only ever see data
                ' for the current row.
                dt5.Clear()
                ' lApETICION is a form-level field holding the parent id of the current row; each
                ' later query filters on it by idpadre.
                lApETICION = Trim(Row2.Cells("idpadre").Value)
                Dim fechatexto As String = Trim(Row2.Cells("fechainicio").Value)
                Dim contraserv As Integer = 0

                ' A blank or missing contrato cell leaves contraserv at 0 instead of converting an
                ' empty text.
                If Trim(Convert.ToString(Row2.Cells("contrato").Value)) = "" Then
                Else
                    contraserv = Trim(Row2.Cells("contrato").Value)
                End If


                ' Loads the parent's open daily rows, meaning rows whose ESTADO is null or
                ' anything other than 'F' or 'C'. These rows are the set that SeleccionEsContrato
                ' compares the selection against.
                Dim CmdBuscaPeticionPadre As New SqlCommand("SELECT id,contrato,empresa,centro FROM RESTAURACION where idpadre = @idpadre and (TIPOCONTRATO = 'DIARIO DE CONTRATO' )
                AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)", ConexionPrivavia)
                CmdBuscaPeticionPadre.Parameters.AddWithValue("@idpadre", Convert.ToString(lApETICION))
                Dim dt As New DataTable
                Dim da As New SqlDataAdapter(CmdBuscaPeticionPadre)
                da.Fill(dt)
                ' When the selected rows are exactly the open daily rows of this parent, the
                ' selection is treated as the whole contract. This
                ' branch runs on the first selected row, before the verification, reconciliation
                ' and invoicing checks below, so none of them apply to a whole-contract cancel.
                If dt.Rows.Count = filasSeleccionadas AndAlso SeleccionEsContrato(dt) Then
                    ' todo ok esta seleccionado ya puedo borrar. este case es que se van a borra todas las que hay
                    Dim ycontrato As String = Convert.ToString(dt.Rows(0).Item("contrato"))
                    ' These values, like ycontrato, come from the first open daily row, and they
                    ' only feed the text of the agenda task.
                    Dim ycliente As String = Convert.ToString(dt.Rows(0).Item("empresa"))
                    Dim ysubcliente As String = Convert.ToString(dt.Rows(0).Item("centro"))


                    Dim pdm As String = ""
                    pdm = "SOLICITUD DE CANCELACIÓN/ANULACION DE CONTRATO" & vbLf & "El contrato: " & ycontrato & " de la empresa " & ycliente & " y el centro " & ysubcliente & ", hay que cancelarlo/anularlo"

                    ' Fill on this adapter runs the INSERT and returns no rows. The recipient,
                    ' company, type, reception and origin columns are fixed literals.
                    Dim CmdAgendaPadre As New SqlCommand("INSERT INTO AGENDA2 (AG2IDEMPLEADO,AG2IDPARAQUIEN,AG2EMPRESA,AG2IDTIPO ,AG2IDRECEPCION,AG2OBSERVACION,AG2IDORIGEN,AG2FECHA) 
                                       VALUES (@idempleado,1,1,9,7, @observacion ,1,@fecha)", ConexionPrivavia)
                    CmdAgendaPadre.Parameters.AddWithValue("@idempleado", IDEmpleado)
                    CmdAgendaPadre.Parameters.AddWithValue("@observacion", pdm)
                    ' The date is sent as text produced by CStr, so its format follows the current
                    ' culture.
                    CmdAgendaPadre.Parameters.AddWithValue("@fecha", CStr(Date.Now))
                    Dim adapIdCliente As New SqlDataAdapter(CmdAgendaPadre)
                    Dim XDocI As New DataTable

                    Try
                        adapIdCliente.Fill(XDocI)
                    Catch ex As Exception
                        MsgBox("ERROR AL AÑADIR LA TAREA" & vbLf & ex.Message, vbCritical)
                        Me.Cursor = Cursors.Default
                        ' When the task insert fails, the handler closes ConexionPrivavia before
                        ' leaving, and nothing is cancelled.
                        ConexionPrivavia.Close()
                        Exit Sub
                    End Try

                    ' Cancels every row sharing this idpadre that is not finished, whatever its type,
                    ' not only the daily presences.
                    Dim cmd22 As New SqlCommand("update restauracion set estado = 'C'  where idpadre = @idpadre and (estado <> 'F' or estado is null)", ConexionPrivavia)
                    cmd22.Parameters.AddWithValue("@idpadre", Convert.ToString(lApETICION))
                    Dim adap22 As New SqlDataAdapter(cmd22)
                    Dim dt22 As New DataTable
                    adap22.Fill(dt22)
                    MsgBox("Contrato eliminado con exito", vbCritical)
                    Me.Cursor = Cursors.Default


                    Exit Sub
                End If


                ' Users whose VarAcceso is "10" or "5", and the employee with IDEmpleado "23",
                ' skip this check. For them dt5 stays empty, which also skips the contraxref
                ' cleanup at the end of the loop.
                If VarAcceso <> "10" And VarAcceso <> "5" And IDEmpleado <> "23" Then
                    ' When valorEmpresaDC is "1", the row's CONTROLPARTE marks it as verified; any
                    ' other company is checked through the conciliado flag of the joined pisos row
                    ' instead.
                    If valorEmpresaDC = "1" Then
                        Dim cmd11 As New SqlCommand("SELECT RESTAURACION.CONTRASERV, RESTAURACION.IDCLIENTE, RESTAURACION.IDSUBCLIENTE, RESTAURACION.FECHAINICIO, RESTAURACION.IDTRABAJADOR, RESTAURACION.EMPRESA, RESTAURACION.CENTRO,
                CONTROLPARTE FROM RESTAURACION where id = @id", ConexionPrivavia)
                        cmd11.Parameters.AddWithValue("@id", LID)
                        Dim da11 As New SqlDataAdapter(cmd11)
                        Try
                            ' If no row matches the id, Rows(0) throws and the Catch below reports
                            ' that the request was not found.
                            da11.Fill(dt5)
                            Dim validado As String = Convert.ToString(dt5.Rows(0).Item("CONTROLPARTE"))
                            Dim fpetic As String = Convert.ToString(dt5.Rows(0).Item("FECHAINICIO"))
                            ' This is a text comparison, not a numeric one: "2" and "10" both sort
                            ' above "1", while "", "0" and "1" do not, so only the latter allow
                            ' the deletion.
                            If validado > "1" Then
                                MsgBox("la pertición del día " & fpetic & " no se puede eliminar porque esta verificada", vbCritical)
                                Me.Cursor = Cursors.Default
                                Exit Sub
                            End If
                        Catch ex As Exception
                            MsgBox("No se ha encontrado la peticion para eliminar", vbCritical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try
                    Else
                        Dim cmd11 As New SqlCommand("SELECT RESTAURACION.CONTRASERV, RESTAURACION.IDCLIENTE, RESTAURACION.IDSUBCLIENTE, RESTAURACION.FECHAINICIO, RESTAURACION.IDTRABAJADOR, RESTAURACION.EMPRESA, RESTAURACION.CENTRO,
                pisos.conciliado FROM RESTAURACION inner join pisos on id= idpeticion where id = @id", ConexionPrivavia)
                        cmd11.Parameters.AddWithValue("@id", LID)
                        Dim da11 As New SqlDataAdapter(cmd11)
                        Try
                            ' Because this query uses an inner join, a presence without a pisos
                            ' row returns nothing. Rows(0) then throws inside the inner Try, whose
                            ' empty Catch lets the deletion go on unchecked.
                            da11.Fill(dt5)
                            Try
                                Dim validado As String = Convert.ToString(dt5.Rows(0).Item("conciliado"))
                                Dim fpetic As String = Convert.ToString(dt5.Rows(0).Item("FECHAINICIO"))
                                ' Only the exact text "S" blocks the deletion.
                                If validado = "S" Then
                                    MsgBox("la pertición del día " & fpetic & " no se puede eliminar porque esta conciliada", vbCritical)
                                    Me.Cursor = Cursors.Default
                                    Exit Sub
                                End If
                            Catch ex As Exception

                            End Try

                        Catch ex As Exception
                            MsgBox("No se ha encontrado la peticion para eliminar", vbCritical)
                            Me.Cursor = Cursors.Default

                            Exit Sub
                        End Try
                    End If

                End If


                ' Only VarAcceso "10" skips the invoicing check, so users with access "5" and
                ' employee "23" are still checked here.
                If VarAcceso <> "10" Then

                    ' Month and Year convert the fechainicio cell text into a date; the resulting
                    ' numbers are sent as text parameters.
                    Dim mfac As Integer = Month(fechatexto)
                    Dim afac As Integer = Year(fechatexto)

                    ' A row in CLIENTESCERRADOS for the same company, centre, client and
                    ' subclient, with the month and year of the presence, marks that period as
                    ' closed. The company, centre and client values come from the form fields, not
                    ' from the row.
                    Dim cmdVerificaFacturados2 As New SqlCommand("SELECT DISTINCT  ccIDCLIENTE
                        FROM [RESTAURACION] inner join CLIENTESCERRADOS on empresa = CCEMPRESA and CENTRO = CCCENTRO and IDCLIENTE = CCIDCLIENTE
                        and IDSUBCLIENTE = CCIDSUBCLIENTE
                        where  ID = @id AND ccmes = @mes AND ccyear = @year and
                        ccEMPRESA = @empresa AND ccCENTRO = @centro and 
                        CCIDCLIENTE = @cliente AND CCIDSUBCLIENTE = @subcliente", ConexionPrivavia)
                    cmdVerificaFacturados2.Parameters.AddWithValue("@id", LID)
                    cmdVerificaFacturados2.Parameters.AddWithValue("@mes", CStr(mfac))
                    cmdVerificaFacturados2.Parameters.AddWithValue("@year", CStr(afac))
                    cmdVerificaFacturados2.Parameters.AddWithValue("@empresa", valorEmpresaDC)
                    cmdVerificaFacturados2.Parameters.AddWithValue("@centro", valorCentroDC)
                    cmdVerificaFacturados2.Parameters.AddWithValue("@cliente", CliDC)
                    cmdVerificaFacturados2.Parameters.AddWithValue("@subcliente", Cli2DC)
                    Dim dtVerificaFacturados2 As New DataTable
                    Dim daVerificaFacturados2 As New SqlDataAdapter(cmdVerificaFacturados2)
                    Try
                        daVerificaFacturados2.Fill(dtVerificaFacturados2)
                        ' A single matching row is enough to refuse. A failed query also refuses,
                        ' so a deletion never goes ahead without a completed invoicing check.
                        If dtVerificaFacturados2.Rows.Count > 0 Then
                            MsgBox("Ya esta facturada, no se puede tocar", vbCritical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                    Catch ex As Exception
                        MsgBox("No se ha podido verificar si esta facturada", vbCritical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try
                End If


                '------------------------------------PRESENCIA SIN CUBRIR----------------------
                Dim idPadre As String = ""

                ' This looks for the open parent row, which is neither a daily presence nor a
                ' 'PRESENCIA SIN' row. Rows(0) throws when there is none, so such a row must exist
                ' before the presence can be touched.
                Dim apadre As New SqlCommand("SELECT id FROM RESTAURACION where idpadre = @idpadre and (TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN')
                AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)", ConexionPrivavia)
                apadre.Parameters.AddWithValue("@idpadre", Convert.ToString(lApETICION))
                Dim dtpadre As New DataTable
                Dim dapadre As New SqlDataAdapter(apadre)
                Try
                    dapadre.Fill(dtpadre)

                    idPadre = Trim(Convert.ToString(dtpadre.Rows(0).Item("ID")))

                Catch ex As Exception
                    MsgBox("No se ha encontrado la peticion PADRE para mandar telegram", vbCritical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try

                ' With the checkbox ticked, the presence is cancelled, but only if it is still a
                ' daily contract row. Without it, the row is kept and turned into an uncovered
                ' presence.
                If CheckBoxSinPSC.Checked = True Then
                    ' Fill runs the UPDATE and returns no rows; a row whose tipocontrato has
                    ' already changed is simply left as it is.
                    Dim cmd2 As New SqlCommand("update restauracion set estado = 'C'  where id = @id and tipocontrato = 'DIARIO DE CONTRATO'", ConexionPrivavia)
                    cmd2.Parameters.AddWithValue("@id", LID)
                    Dim da2 As New SqlDataAdapter(cmd2)
                    Dim dt2 As New DataTable
                    Try
                        da2.Fill(dt2)


                        If (valorEmpresaDC) = "1" And avisar = 1 Then

                        End If

                        avisar = 0

                    Catch ex As Exception
                        MsgBox("No se ha podido eliminar la presencia", vbCritical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try
                Else


                    ' Clearing the worker, contract, cpd and estado and setting TIPOCONTRATO to
                    ' 'PRESENCIA SIN' takes the row out of both the daily filter and the parent
                    ' query used above. It also makes the row open again for covering.
                    Dim cmdpadre As New SqlCommand("update Restauracion
                                    set  CONTABILIZADA = 'N', TIPOCONTRATO = 'PRESENCIA SIN', idtrabajador = null, 
                                    trabajador = null ,bbdd = '1', contrato = null, cpd = null,estado = null
                                    from Restauracion
                                    where id = @id", ConexionPrivavia)
                    cmdpadre.Parameters.AddWithValue("@id", LID)
                    Dim adapidpadre As New SqlDataAdapter(cmdpadre)
                    Dim dtidpadre As New DataTable
                    adapidpadre.Fill(dtidpadre)
                    MsgBox("Presencia enviada a presencias sin cubrir", vbInformation)

                End If


                ' A null horas cell adds nothing. For example, two removed rows of 4 and 3.5 hours
                ' leave horaseliminadas at 7.5.
                If Not IsDBNull(Row2.Cells("horas").Value) Then horaseliminadas += CDbl(Row2.Cells("horas").Value)

                ' dt5 only has a row when the verification branch above ran and found the
                ' presence, so the assignment cleanup depends on that earlier query.
                If dt5.Rows.Count > 0 Then

                    Dim elditrabajador As String = Convert.ToString(dt5.Rows(0).Item("CONTRASERV"))
                    Dim eldicliente As String = Convert.ToString(dt5.Rows(0).Item("IDCLIENTE"))
                    Dim eldisubcliente As String = Convert.ToString(dt5.Rows(0).Item("IDSUBCLIENTE"))
                    Dim eldifechainicio As String = Convert.ToString(dt5.Rows(0).Item("FECHAINICIO"))
                    Dim eldiidtrabajador As String = Convert.ToString(dt5.Rows(0).Item("IDTRABAJADOR"))


                    Dim eldiempresa As String = Convert.ToString(dt5.Rows(0).Item("EMPRESA"))
                    Dim eldicentro As String = Convert.ToString(dt5.Rows(0).Item("CENTRO"))

                    ' This counts the rows still live ('L') as daily contract rows for the same
                    ' CONTRASERV, client, subclient, start date, worker, company and centre, so
                    ' other presences sharing that assignment protect it from deletion.
                    Dim cmd20 As New SqlCommand("SELECT count(*) as cuantos
                    FROM RESTAURACION where CONTRASERV = @contraserv and IDCLIENTE = @idcliente and IDSUBCLIENTE = @idsubcliente and FECHAINICIO = @fechainicio and IDTRABAJADOR = @idtrabajador and EMPRESA = @empresa and CENTRO = @centro
                    and estado = 'L' and tipocontrato = 'DIARIO DE CONTRATO'", ConexionPrivavia)
                    cmd20.Parameters.AddWithValue("@contraserv", elditrabajador)
                    cmd20.Parameters.AddWithValue("@idcliente", eldicliente)
                    cmd20.Parameters.AddWithValue("@idsubcliente", eldisubcliente)
                    cmd20.Parameters.AddWithValue("@fechainicio", eldifechainicio)
                    cmd20.Parameters.AddWithValue("@idtrabajador", eldiidtrabajador)
                    cmd20.Parameters.AddWithValue("@empresa", eldiempresa)
                    cmd20.Parameters.AddWithValue("@centro", eldicentro)
                    Dim da20 As New SqlDataAdapter(cmd20)
                    Dim dt20 As New DataTable
                    Try
                        da20.Fill(dt20)
                    Catch ex As Exception
                        MsgBox("No se ha encontrado la peticion para comparar", vbCritical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try
                    ' cuantos is read as text and converted back to a number for the comparison,
                    ' so for example "0" deletes the assignment while "1" keeps it.
                    Dim cuantos As String = Convert.ToString(dt20.Rows(0).Item("cuantos"))

                    ' The assignment is only removed when no live daily row is left for it.
                    If cuantos = 0 Then
                        ' Goes through ConexionSYDANIA, a separate connection, so this delete and the
                        ' updates above do not commit or fail together.
                        Dim CMDELIMINAASIGNACION As New SqlCommand("delete from contraxref where [cxcodigoxcontra] = @codigo and cxtrabajador = @trabajador and cxcencli = @cencli and cxcliente = @cliente and cxcentrocontrato = @centrocontrato and 
                        cxempresa = @empresa and cxfechaini = @fechaini and cxcausabaja = '1'", ConexionSYDANIA)
                        CMDELIMINAASIGNACION.Parameters.AddWithValue("@codigo", elditrabajador)
                        CMDELIMINAASIGNACION.Parameters.AddWithValue("@trabajador", eldiidtrabajador)
                        CMDELIMINAASIGNACION.Parameters.AddWithValue("@cencli", eldisubcliente)
                        CMDELIMINAASIGNACION.Parameters.AddWithValue("@cliente", eldicliente)
                        CMDELIMINAASIGNACION.Parameters.AddWithValue("@centrocontrato", eldicentro)
                        CMDELIMINAASIGNACION.Parameters.AddWithValue("@empresa", eldiempresa)
                        ' Only the first ten characters of the FECHAINICIO text are compared with
                        ' cxfechaini; a shorter text is passed whole.
                        CMDELIMINAASIGNACION.Parameters.AddWithValue("@fechaini", Mid(eldifechainicio, 1, 10))
                        Dim adapCMDELIMINAASIGNACION As New SqlDataAdapter(CMDELIMINAASIGNACION)
                        Dim dtCMDELIMINAASIGNACION As New DataTable
                        Try
                            adapCMDELIMINAASIGNACION.Fill(dtCMDELIMINAASIGNACION)
                        Catch ex As Exception
                            MsgBox("No se ha podido eliminar la asignacion", vbCritical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try
                    End If
                End If

            Next
        End If
        ' Any exception in this block is reported by the Catch at its end. Cadena1 is
        ' emptied first, so the year filter always starts it.
        Try
            Cadena1 = ""
            ' ANNO and MES are form-level fields left set to the chosen year and month. If the
            ' month combo matches none of the cases, no month filter is added and MES keeps its
            ' previous value.
            ANNO = ComboBox5DC.SelectedItem
            If Cadena1 = "" Then
                ' The year filter is built by joining the combo's selected item into the SQL text,
                ' not passed as a parameter.
                Cadena1 = " AND YEAR(fechainicio)='" & ComboBox5DC.SelectedItem & "' "
            Else
                Cadena1 = Cadena1 & " AND YEAR(fechainicio)='" & ComboBox5DC.SelectedItem & "'"
            End If
            ' Each month name adds its number as a MONTH filter. For example, "MARZO" appends "
            ' AND MONTH(fechainicio)='3'" and sets MES to "3".
            Select Case ComboBox7DC.SelectedItem
                Case "ENERO"
                    If Cadena1 = "" Then
                        Cadena1 = " AND MONTH(fechainicio)='1'"
                        MES = "1"
                    Else
                        Cadena1 = Cadena1 & " AND MONTH(fechainicio)='1'"
                        MES = "1"
                    End If
                Case "FEBRERO"
                    If Cadena1 = "" Then
                        Cadena1 = " AND MONTH(fechainicio)='2'"
                        MES = "2"
                    Else
                        Cadena1 = Cadena1 & " AND MONTH(fechainicio)='2'"
                        MES = "2"
                    End If
                Case "MARZO"
                    MES = "3"
                    If Cadena1 = "" Then
                        Cadena1 = " AND MONTH(fechainicio)='3'"
                    Else
                        Cadena1 = Cadena1 & " AND MONTH(fechainicio)='3'"
                    End If
                Case "ABRIL"
                    MES = "4"
                    If Cadena1 = "" Then
                        Cadena1 = " AND MONTH(fechainicio)='4'"
                    Else
                        Cadena1 = Cadena1 & " AND MONTH(fechainicio)='4'"
                    End If
                Case "MAYO"
                    MES = "5"
                    If Cadena1 = "" Then
                        Cadena1 = " AND MONTH(fechainicio)='5'"
                    Else
                        Cadena1 = Cadena1 & " AND MONTH(fechainicio)='5'"
                    End If
                Case "JUNIO"
                    MES = "6"
                    If Cadena1 = "" Then
                        Cadena1 = " AND MONTH(fechainicio)='6'"
                    Else
                        Cadena1 = Cadena1 & " AND MONTH(fechainicio)='6'"
                    End If
                Case "JULIO"
                    MES = "7"
                    If Cadena1 = "" Then
                        Cadena1 = " AND MONTH(fechainicio)='7'"
                    Else
                        Cadena1 = Cadena1 & " AND MONTH(fechainicio)='7'"
                    End If
                Case "AGOSTO"
                    MES = "8"
                    If Cadena1 = "" Then
                        Cadena1 = " AND MONTH(fechainicio)='8'"
                    Else
                        Cadena1 = Cadena1 & " AND MONTH(fechainicio)='8'"
                    End If
                Case "SEPTIEMBRE"
                    MES = "9"
                    If Cadena1 = "" Then
                        Cadena1 = " AND MONTH(fechainicio)='9'"
                    Else
                        Cadena1 = Cadena1 & " AND MONTH(fechainicio)='9'"
                    End If
                Case "OCTUBRE"
                    MES = "10"
                    If Cadena1 = "" Then
                        Cadena1 = " AND MONTH(fechainicio)='10'"
                    Else
                        Cadena1 = Cadena1 & " AND MONTH(fechainicio)='10'"
                    End If
                Case "NOVIEMBRE"
                    MES = "11"
                    If Cadena1 = "" Then
                        Cadena1 = " AND MONTH(fechainicio)='11'"
                    Else
                        Cadena1 = Cadena1 & " AND MONTH(fechainicio)='11'"
                    End If
                Case "DICIEMBRE"
                    MES = "12"
                    If Cadena1 = "" Then
                        Cadena1 = " AND MONTH(fechainicio)='12'"
                    Else
                        Cadena1 = Cadena1 & " AND MONTH(fechainicio)='12'"
                    End If
            End Select


            ' This shows the same open daily rows that the handler works on, filtered by NEXODC
            ' and the year and month in Cadena1 and sorted by date. Rows changed above drop out
            ' because their ESTADO or TIPOCONTRATO no longer matches.
            Dim CmdBuscaPeticiones As New SqlCommand("Select cliente, subcliente,FECHAINICIO, HORAENTRADA, HORASALIDA, horas, salon, grupo,proyecto,id, nexo,NOVOFACTURAR,NOVOFUNCIONES,
                                    NOVOSERVICIO,NOVODIMENSION,NOVOSALON,NOVOEVENTO, idpadre, contrato,observaciones
                                    FROM RESTAURACION WHERE NEXO = @nexo and (TIPOCONTRATO = 'DIARIO DE CONTRATO') 
                                    AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)" & Cadena1 & " 
                                    order by FECHAINICIO", ConexionPrivavia)
            CmdBuscaPeticiones.Parameters.AddWithValue("@nexo", Trim(NEXODC))
            Dim da3 As New SqlDataAdapter(CmdBuscaPeticiones)
            Dim dt3 As New DataTable
            Try
                da3.Fill(dt3)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", vbCritical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            ' Binding dt3 replaces the grid's rows and selection, so the handler must not read
            ' SelectedRows again after this point.
            DataGridView1DC.DataSource = dt3
            DataGridView1DC.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            ' The column indexes follow the SELECT order: 0 to 8 are shown with Spanish headers, 9
            ' to 18 (id to contrato) stay hidden but are still used by the cell lookups above, and
            ' 19 is observaciones.
            DataGridView1DC.Columns(0).HeaderText = "Cliente"
            DataGridView1DC.Columns(0).Width = 260
            DataGridView1DC.Columns(1).HeaderText = "Subcliente"
            DataGridView1DC.Columns(1).Width = 210
            DataGridView1DC.Columns(2).HeaderText = "Fecha"
            DataGridView1DC.Columns(2).Width = 75
            DataGridView1DC.Columns(3).HeaderText = "Entrada"
            DataGridView1DC.Columns(3).Width = 55
            DataGridView1DC.Columns(4).HeaderText = "Salida"
            DataGridView1DC.Columns(4).Width = 55
            DataGridView1DC.Columns(5).HeaderText = "Horas"
            DataGridView1DC.Columns(5).Width = 50
            DataGridView1DC.Columns(6).HeaderText = "Ubicación"
            DataGridView1DC.Columns(6).Width = 150
            DataGridView1DC.Columns(7).HeaderText = "Grupo"
            DataGridView1DC.Columns(7).Width = 150
            DataGridView1DC.Columns(8).HeaderText = "Proyecto"
            DataGridView1DC.Columns(8).Width = 100
            DataGridView1DC.Columns(9).Visible = False
            DataGridView1DC.Columns(10).Visible = False
            DataGridView1DC.Columns(11).Visible = False
            DataGridView1DC.Columns(12).Visible = False
            DataGridView1DC.Columns(13).Visible = False
            DataGridView1DC.Columns(14).Visible = False
            DataGridView1DC.Columns(15).Visible = False
            DataGridView1DC.Columns(16).Visible = False
            DataGridView1DC.Columns(17).Visible = False
            DataGridView1DC.Columns(18).Visible = False
            DataGridView1DC.Columns(19).HeaderText = "Observación interna"
            DataGridView1DC.Columns(19).Width = 150

            ' Only the ten visible columns get an orange header.
            DataGridView1DC.Columns(19).HeaderCell.Style.BackColor = Color.Orange
            DataGridView1DC.Columns(0).HeaderCell.Style.BackColor = Color.Orange
            DataGridView1DC.Columns(1).HeaderCell.Style.BackColor = Color.Orange
            DataGridView1DC.Columns(2).HeaderCell.Style.BackColor = Color.Orange
            DataGridView1DC.Columns(3).HeaderCell.Style.BackColor = Color.Orange
            DataGridView1DC.Columns(4).HeaderCell.Style.BackColor = Color.Orange
            DataGridView1DC.Columns(5).HeaderCell.Style.BackColor = Color.Orange
            DataGridView1DC.Columns(6).HeaderCell.Style.BackColor = Color.Orange
            DataGridView1DC.Columns(7).HeaderCell.Style.BackColor = Color.Orange
            DataGridView1DC.Columns(8).HeaderCell.Style.BackColor = Color.Orange


            ' The hours of the removed presences are subtracted.
            todoaslashoras = todoaslashoras - horaseliminadas

            ' For example, a total of 40 with 7.5 hours removed shows 32.5. The label is only
            ' updated when the reload succeeds, because a failure jumps to the Catch.
            Label6.Text = todoaslashoras

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            MsgBox("No se han podido recargar las presencias" & vbLf & ex.Message, vbCritical)
            Me.Cursor = Cursors.Default
        End Try

        ' Focus returns to the date picker after a successful reload and also after a failure
        ' caught below. It does not return when the Exit Sub after a failed fill runs.
        DateTimePicker1DC.Select()

    End Sub

    ''' <summary>
    ''' Returns True only when every selected grid row's trimmed id appears among the trimmed ids of
    ''' dt. Together with the caller's count check, this means the selection is exactly the parent's
    ''' open daily rows. For example, with ids {5, 6, 7}, selecting 5, 6 and 8 returns False at 8.
    ''' An empty selection would return True, which is why the caller rejects a count of zero first.
    ''' </summary>
    Private Function SeleccionEsContrato(dt As DataTable) As Boolean
        Dim ids As New HashSet(Of String)
        For Each fila As DataRow In dt.Rows
            ids.Add(Trim(Convert.ToString(fila.Item("id"))))
        Next
        For Each sel As DataGridViewRow In DataGridView1DC.SelectedRows
            If Not ids.Contains(Trim(Convert.ToString(sel.Cells("id").Value))) Then Return False
        Next
        Return True
    End Function

End Class
