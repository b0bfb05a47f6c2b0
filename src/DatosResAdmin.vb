' Lets a user review and edit one request row in the RESTAURACION table, whose values arrive in
' shared variables such as ResID and NEXO. On load, those values are copied into the controls, and
' the grid shows the open daily parts that share the request's NEXO. The save button recalculates
' contract hours when the date range changes. It checks the worker, contract and CPD against the
' no3 database chosen by ModoSG, but only when both dates are unchanged. It then logs an entry in
' MODIFPETICIONES and updates the request row and every row with the same NEXO. The four check
' boxes each make one confirmed state change with its own log entry, and most of them close the
' form afterwards.
Imports System.Data.SqlClient
Imports BelteLio.AsignacionVariables

Public Class DatosResAdmin
    ''' <summary>
    ''' Copy of NEXO taken when the form loads.
    ''' </summary>
    Dim Nexo1 As String = ""
    ''' <summary>
    ''' Match flag shared by the CPD and CSE checks in Button3_Click. It is set to 1 on a matching
    ''' row and put back to 0 after each passing check, because as a field it would otherwise carry
    ''' a match into the next click.
    ''' </summary>
    Dim Positivo As Integer = 0
    ''' <summary>
    ''' Holds the request's start date from load. Button3_Click compares the new end date text with
    ''' it to decide whether contract hours are recalculated.
    ''' </summary>
    Dim Diafinal
    Dim HorasActuales
    Dim HorasDiaCalculo
    ''' <summary>
    ''' Contract type (cxtipoxcontra) of the first contract row found for the worker. A value of
    ''' "CPD" or "CSE" selects which of the two follow-up checks runs.
    ''' </summary>
    Dim HayCPD
    ''' <summary>
    ''' The grid setup at the end of this method relies on the column order of its SELECT.
    ''' </summary>
    Private Sub DatosResAdmin_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TextBox1.Text = ResID
        TextBox10.Text = Rescliente
        TextBox12.Text = Rescategoria
        TextBox8.Text = residcategoria
        DateTimePicker1.Value = Resfechaini
        DateTimePicker2.Value = Resfechafin
        MaskedTextBox1.Text = Reshoraini
        MaskedTextBox2.Text = Reshorafin
        TextBox6.Text = ResTrabajadorSYDANIA
        TextBox4.Text = ResTrabajador

        TextBox11.Text = ResSalon
        TextBox13.Text = Ressubcliente
        TextBox2.Text = Trim(cpd)
        TextBox3.Text = Trim(contrato)
        TextBox17.Text = ResGrupo

        TextBox5.Text = HorasDia
        TextBox7.Text = HorasContrato
        Diafinal = Resfechaini
        HorasActuales = HorasDia
        TextBox16.Text = Resobservaciones
        Nexo1 = NEXO
        TextBoxproy.Text = VarProyecto
        TextBox9.Text = VarLinea
        ' Builds a summary from salon, group and remarks, skipping blank ones and joining the rest
        ' with " - ". For example, salon "A", an empty group and remarks "B" give "A - B".
        Dim strTextboxs As String = ""
        If Trim(TextBox11.Text) <> "" Then
            strTextboxs = Trim(TextBox11.Text)
        End If
        If Trim(TextBox17.Text) <> "" Then
            If strTextboxs = "" Then
                strTextboxs = Trim(TextBox17.Text)
            Else
                strTextboxs = strTextboxs & " - " & Trim(TextBox17.Text)
            End If
        End If
        If Trim(TextBox16.Text) <> "" Then
            If strTextboxs = "" Then
                strTextboxs = Trim(TextBox16.Text)
            Else
                strTextboxs = strTextboxs & " - " & Trim(TextBox16.Text)
            End If

        End If
        TextBox18.Text = strTextboxs

        'Prepara cuando cargue la pantalla datagridview1, para las nuevas peticiones

        Dim cnnr As New SqlConnection(CadenaConexionPrivavia)
        cnnr.Open()

        ' Lists the daily parts tied to this request through NEXO whose ESTADO is neither 'F' nor
        ' 'C'. A null ESTADO also counts as open.
        Dim comr As New SqlCommand("Select FECHAINICIO, HORAENTRADA, HORASALIDA, horas, salon, grupo,id, nexo,proyecto
                                    FROM RESTAURACION WHERE NEXO = @nexo and TIPOCONTRATO = 'DIARIO DE CONTRATO' 
                                    AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
                                    order by FECHAINICIO", cnnr)
        comr.Parameters.AddWithValue("@nexo", Trim(NEXO))

        Dim dar As New SqlDataAdapter(comr)

        Dim dtr As New DataTable
        dar.Fill(dtr)
        DataGridView1.DataSource = dtr

        ' Column indexes follow the SELECT order: 0 FECHAINICIO through 5 grupo, 6 id and 7 nexo
        ' (both hidden), 8 proyecto. Changing the query's column list means changing these
        ' indexes.
        DataGridView1.Columns(0).HeaderText = "Fecha"
        DataGridView1.Columns(0).Width = 80

        DataGridView1.Columns(1).HeaderText = "Entrada"
        DataGridView1.Columns(1).Width = 60
        DataGridView1.Columns(2).HeaderText = "Salida"
        DataGridView1.Columns(2).Width = 60
        DataGridView1.Columns(3).HeaderText = "Horas"
        DataGridView1.Columns(3).Width = 50

        DataGridView1.Columns(4).HeaderText = "Salon"
        DataGridView1.Columns(4).Width = 150
        DataGridView1.Columns(5).HeaderText = "Grupo"
        DataGridView1.Columns(5).Width = 150
        DataGridView1.Columns(6).Visible = False
        DataGridView1.Columns(7).Visible = False
        DataGridView1.Columns(8).HeaderText = "Proyecto"
        DataGridView1.Columns(8).Width = 80

        cnnr.Close()

    End Sub

    ''' <summary>
    ''' Validates the form, recalculates hours, checks ownership, then saves. Every early Exit Sub
    ''' happens before the first write, so a failed check leaves the data and the open form as they
    ''' were.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        ' Each blank required field stops the save with its own message before any database work.
        If Trim(TextBox4.Text) = "" Then
            MsgBox("Falta trabajador")
            Exit Sub
        End If

        If Trim(TextBox2.Text) = "" Then
            MsgBox("Falta CPD")
            Exit Sub
        End If
        If Trim(TextBox3.Text) = "" Then
            MsgBox("Falta Contrato")
            Exit Sub
        End If

        If Trim(TextBox8.Text) = "" Then
            MsgBox("Falta Nº Categoria")
            Exit Sub
        End If

        If Trim(TextBox12.Text) = "" Then
            MsgBox("Falta nombre categoria")
            Exit Sub
        End If
        If Trim(TextBox9.Text) = "" Then
            MsgBox("Falta linea de contratación")
            Exit Sub
        End If
        Dim cnn As SqlConnection

        ' Mid on a Date converts it with the current culture's string format, so these cuts assume
        ' a dd/MM/yyyy prefix. USUARIOTXT ends up as that ten-character text, which is later
        ' compared with Resfechaini and joined into SQL.
        Dim dia As String = Mid(DateTimePicker1.Value, 1, 2)
        Dim mes As String = Mid(DateTimePicker1.Value, 4, 2)
        Dim ano As String = Mid(DateTimePicker1.Value, 7, 4)
        USUARIOTXT = ""
        USUARIOTXT = dia & "/" & mes & "/" & ano

        Dim dia2 As String = Mid(DateTimePicker2.Value, 1, 2)
        Dim mes2 As String = Mid(DateTimePicker2.Value, 4, 2)
        Dim ano2 As String = Mid(DateTimePicker2.Value, 7, 4)
        USUARIOTXT2 = ""
        USUARIOTXT2 = dia2 & "/" & mes2 & "/" & ano2

        ' Hours are recalculated only when the end date differs from the loaded start date.
        If USUARIOTXT2 <> Diafinal Then
            ' Inclusive day count: the same start and end give 1, and an end six days after the
            ' start gives 7.
            DiasSemanal = DateDiff("d", USUARIOTXT, USUARIOTXT2, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1

            ' For spans over seven days, the weekly hours start at daily hours times 5 and rise by
            ' one day's hours until they reach the prorated total. With 4 hours a day over 14
            ' days, the start is 20 and the target is 20*14/7 = 40. The steps are 24, 28, 32, 36
            ' and 40, so COntratoReal is 40.
            If DiasSemanal > "7" Then
                ' This HorasDia is declared inside the block, so it is local and leaves the shared
                ' HorasDia read in Load unchanged.
                Dim HorasDia As Double = TextBox5.Text * "5"
                Dim semanal As Double = HorasDia * DiasSemanal / 7
                HorasDiaCalculo = "5"
                Do Until semanal <= HorasDia
                    HorasDia = HorasDia + TextBox5.Text
                Loop
                COntratoReal = HorasDia
                ' HorasContrato receives the new total and is later written to HORASCONTRATO2.
                If HorasContrato <> COntratoReal Then
                    HorasContrato = COntratoReal
                End If

            Else
                ' Spans of seven days or fewer keep the contract hours typed in TextBox7.
                COntratoReal = TextBox7.Text
            End If
        End If

        cnn = New SqlConnection(CadenaConexionPrivavia)
        cnn.Open()
        ' The Finally at the end closes cnn on every exit, including the early Exit Sub calls and
        ' exceptions from CDec or the queries. An exception still propagates, so Me.Close is not
        ' reached.
        Try

        ' When either date was changed, the ownership checks are skipped and the flow goes
        ' straight to the save steps at modcontpd.
        If USUARIOTXT <> Mid(Resfechaini, 1, 10) Or USUARIOTXT2 <> Mid(Resfechafin, 1, 10) Then
            GoTo modcontpd
        End If

        'comprobación de si el contrato pertenece a esa persona y empresa
        If TextBox3.Text > "0" Then
            ' The enclosing test compares strings, so "0" and "" skip this check, while "05" or
            ' "123" run it.
            Dim HayError3 As Integer = 0

            ' Lists the worker's contracts for this company that end on or after the start date or
            ' have no real end date. The worker is identified by the SYDANIA code in TextBox6.
            Dim setr As String = "SELECT cxcontrato AS contrato,cxtipoxcontra FROM no3" & ModoSG & ".dbo.contraxref
            WHERE  (cxfechafinreal >= '" & USUARIOTXT & "' or cxfechafinreal is null) and cxtrabajador = @trabajador and 
            cxempresa = @empresa"


            Dim cmr As New SqlCommand(setr, cnn)
            cmr.Parameters.AddWithValue("@trabajador", Me.TextBox6.Text)
            cmr.Parameters.AddWithValue("@empresa", "" & valorEmpresa)
            Dim dar3 As New SqlDataAdapter(cmr)
            Dim dtr3 As New DataTable
            Me.Cursor = Cursors.WaitCursor
            HayCPD = ""
            Try
                dar3.Fill(dtr3)
                ' Only the first row's contract type is read. An empty result throws here and the
                ' catch swallows it. HayCPD is cleared beforehand, so it then stays empty and
                ' neither of the CPD/CSE checks below runs.
                HayCPD = Convert.ToString(dtr3.Rows(0)("cxtipoxcontra"))
            Catch ex As Exception

            End Try
            Me.Cursor = Cursors.Default

            Dim IDContratodos As Integer
            Dim FindeBD3 As Integer
            FindeBD3 = dtr3.Rows.Count
            If FindeBD3 > 0 Then
                TextoNO = "CONTRATO"
                For FilaDatable3 As Integer = 0 To dtr3.Rows.Count - 1
                    ' Each contract value passes through a string into an Integer, and the
                    ' comparison with TextBox3 is numeric, so "0123" in the text box matches
                    ' contract 123.
                    IDContratodos = Convert.ToString(dtr3.Rows(FilaDatable3)("contrato"))
                    If IDContratodos = TextBox3.Text Then
                        HayError3 = 1 'El contrato si que pertenece a ese trabajador
                    End If
                Next
            End If

            ' A VarAcceso of "10" lets a mismatched contract through. Otherwise TextoNO is set to
            ' the failed check's name, NONONONO is shown and the save stops.
            If HayError3 = 0 And VarAcceso <> "10" Then 'Si el contrato no coincide con el trabajador

                TextoNO = "CONTRATO"
                NONONONO.Show() 'abro pantalla de error
                ' The Finally closes cnn again, and a second Close on a SqlConnection has no
                ' effect.
                cnn.Close()
                Exit Sub

            End If
        End If
        'comprobación de si el CPD pertenece a esa persona y empresa
        If TextBox2.Text > "0" And HayCPD = "CPD" Then
            ' Finds CPD codes for the worker whose CPD start date equals the request's start date,
            ' joining cpd to contra on code, company and centre.
            Dim comcpd = New SqlCommand("SELECT cpd.cpdcodigo FROM no3" & ModoSG & ".dbo.cpd INNER JOIN
                                        no3" & ModoSG & ".dbo.contra ON cpd.cpdcodigo = no3" & ModoSG & ".dbo.contra.ctcpd AND no3" & ModoSG & ".dbo.cpd.cpdempresa = no3" & ModoSG & ".dbo.contra.ctempresa AND 
                                        no3" & ModoSG & ".dbo.cpd.cpdcentro = no3" & ModoSG & ".dbo.contra.ctcentro
		                                WHERE no3" & ModoSG & ".dbo.cpd.cpdfechaini = '" & USUARIOTXT & "' and no3" & ModoSG & ".dbo.contra.cttrabajador = @trabajador", cnn)
            comcpd.Parameters.AddWithValue("@trabajador", TextBox6.Text)
            Dim dacpd As New SqlDataAdapter(comcpd)
            Dim dtcpd As New DataTable
            Me.Cursor = Cursors.WaitCursor
            dacpd.Fill(dtcpd)
            Me.Cursor = Cursors.Default
            Dim IDCPD As Integer
            Dim FindeBDcpd As Integer
            Dim HayError2 As Integer = 0

            FindeBDcpd = dtcpd.Rows.Count

            If FindeBDcpd > 0 Then
                TextoNO = "CPD"
                For FilaDatable As Integer = 0 To dtcpd.Rows.Count - 1
                    ' Same numeric comparison as the contract loop, here against TextBox2.
                    IDCPD = Convert.ToString(dtcpd.Rows(FilaDatable)("cpdcodigo"))
                    If IDCPD = TextBox2.Text Then
                        Positivo = 1 'El CPD si que coincide con el trabajador
                    End If
                Next
            End If

            ' As with the contract check, a VarAcceso of "10" lets a mismatch through.
            If Positivo = 0 And VarAcceso <> "10" Then 'Si el CPD no coincide con el trabajador
                TextoNO = "CPD"
                NONONONO.Show()
                cnn.Close()
                Exit Sub

            End If
            Positivo = 0
        End If


        'comprobación de si el CONTRATO es de tipo CSE y pertenece a esa persona y empresa
        If TextBox2.Text > "0" And HayCPD = "CSE" Then

            ' Looks for this worker's CSE contracts with this company that start on the request's
            ' start date or have no real end date.
            Dim comcpd = New SqlCommand("select cxcontrato FROM no3" & ModoSG & ".dbo.contraxref 
            WHERE (cxfechaini = '" & USUARIOTXT & "' or [cxfechafinreal] is null) and cxtrabajador = @trabajador
            and cxtipoxcontra = 'CSE' and cxempresa = @empresa", cnn)
            comcpd.Parameters.AddWithValue("@trabajador", TextBox6.Text)
            comcpd.Parameters.AddWithValue("@empresa", "" & valorEmpresa)
            Dim dacpd As New SqlDataAdapter(comcpd)
            Dim dtcpd As New DataTable
            Me.Cursor = Cursors.WaitCursor
            dacpd.Fill(dtcpd)
            Me.Cursor = Cursors.Default
            Dim IDCPD As Integer
            Dim FindeBDcpd As Integer
            Dim HayError2 As Integer = 0

            FindeBDcpd = dtcpd.Rows.Count

            If FindeBDcpd > 0 Then
                TextoNO = "CSE"
                For FilaDatable As Integer = 0 To dtcpd.Rows.Count - 1
                    IDCPD = Convert.ToString(dtcpd.Rows(FilaDatable)("cxcontrato"))
                    ' The branch is entered on TextBox2, but the match is made against the
                    ' contract number in TextBox3.
                    If IDCPD = TextBox3.Text Then
                        Positivo = 1 'El contrato si que coincide con el trabajador
                    End If
                Next
            End If

            ' No VarAcceso exception applies here, so a mismatch always stops the save.
            If Positivo = 0 Then 'Si el contrato no coincide con el trabajador
                TextoNO = "CSE"
                NONONONO.Show()
                cnn.Close()
                Exit Sub

            End If
            Positivo = 0
        End If

' Both the checked path and the path with changed dates continue here.
modcontpd:

        'Cancela partes con fecha posterior a la nueva fecha de fin
        If DateTimePicker2.Value < Resfechafin Then
            ' When the end date moves earlier, daily parts of this NEXO that end after the new
            ' date are set to 'C'. Fill only executes the statement, so the table stays empty.
            Dim coma = New SqlCommand("update restauracion set estado = 'C' 
                                    where fechafin > '" & DateTimePicker2.Value & "' and NEXO = @nexo AND TIPOCONTRATO = 'DIARIO DE CONTRATO'", cnn)
            coma.Parameters.AddWithValue("@nexo", Trim(NEXO))
            Dim da2 = New SqlDataAdapter(coma)
            Dim dta = New DataTable
            da2.Fill(dta)
        End If
        Dim cpd1 As Decimal
        Dim contra As Decimal
        Dim horascontra As Decimal
        ' CDec throws on text that is not a decimal number. That aborts the save after any
        ' cancellation above but before the log entry and the request update.
        cpd1 = CDec(TextBox5.Text)
        contra = CDec(TextBox7.Text)
        ' HorasContrato may have been replaced by the recalculated total above.
        horascontra = HorasContrato


        'Inserta la Accion A4


        Dim comm2 = New SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, IDPETICION,USUARIO, FECHAMOD,MODIFICACION) 
            SELECT ISNULL(MAX(IDMODIFICACION), 0) + 1,@idpeticion,@usuario,'" & Date.Now & "','CPD Y CONTRATO PETICION' FROM MODIFPETICIONES WITH (UPDLOCK, HOLDLOCK)", cnn)
        ' The INSERT above takes the next IDMODIFICACION as MAX+1 within the same statement, and
        ' UPDLOCK with HOLDLOCK keep the read range locked until the insert ends. An empty table
        ' yields id 1. ResID and NOMBREACCESO fall back to an empty string when Nothing.
        comm2.Parameters.AddWithValue("@idpeticion", If(ResID, ""))
        comm2.Parameters.AddWithValue("@usuario", If(NOMBREACCESO, ""))
        Dim dar2 = New SqlDataAdapter(comm2)
        Dim dt2 = New DataTable
        dar2.Fill(dt2)

        ' Rewrites the edited request row: horas and horas2 both take TextBox5, HORASCONTRATO
        ' takes TextBox7, HORASCONTRATO2 takes HorasContrato, and modi becomes an empty string.
        ' The end date and timestamp are joined in as culture-formatted text.
        Dim com = New SqlCommand("update Restauracion
                                    set CPD = @cpd, CONTRATO = @contrato, fechafin = '" & DateTimePicker2.Value & "', 
                                    HORAENTRADA = @horaentrada,HORASALIDA = @horasalida, IDCATEGORIA = @idcategoria,CATEGORIA = @categoria,
                                    CONTABILIZADOPOR = @usuario, modi = '',
                                    FECHACONTA = '" & Date.Now & "', horas2 = @param2 , HORASCONTRATO = @param3, horas = @param2, HORASCONTRATO2 = @param4, PROYECTO = @proyecto,
                                    grupo = @grupo, salon = @salon , LINEA = @linea
                                    from Restauracion
                                    where id = @id", cnn)
        com.Parameters.AddWithValue("@cpd", TextBox2.Text)
        com.Parameters.AddWithValue("@contrato", TextBox3.Text)
        com.Parameters.AddWithValue("@horaentrada", MaskedTextBox1.Text)
        com.Parameters.AddWithValue("@horasalida", MaskedTextBox2.Text)
        com.Parameters.AddWithValue("@idcategoria", TextBox8.Text)
        com.Parameters.AddWithValue("@categoria", TextBox12.Text)
        com.Parameters.AddWithValue("@usuario", If(NOMBREACCESO, ""))
        com.Parameters.AddWithValue("@proyecto", TextBoxproy.Text)
        com.Parameters.AddWithValue("@grupo", Trim(TextBox17.Text))
        com.Parameters.AddWithValue("@salon", Trim(TextBox11.Text))
        com.Parameters.AddWithValue("@linea", Trim(TextBox9.Text))
        com.Parameters.AddWithValue("@id", If(ResID, ""))
        Dim dar4 = New SqlDataAdapter(com)
        Dim dt4 = New DataTable
        ' Parameters added after the adapter is built still apply, because the adapter runs this
        ' same command object when Fill is called.
        com.Parameters.AddWithValue("@param2", cpd1)
        com.Parameters.AddWithValue("@param3", contra)
        com.Parameters.AddWithValue("@param4", horascontra)

        dar4.Fill(dt4)


        ' Copies the new CPD and contract to every row sharing this NEXO and sets modi to null. If
        ' the edited row has this NEXO too, its modi ends as null because this update runs last.
        Dim com5 = New SqlCommand("update Restauracion
                                    set CPD = @cpd, CONTRATO = @contrato,
                                    CONTABILIZADOPOR = @usuario, modi = null,
                                    FECHACONTA = '" & Date.Now & "'
                                    from Restauracion
                                    where nexo = @nexo", cnn)
        com5.Parameters.AddWithValue("@cpd", TextBox2.Text)
        com5.Parameters.AddWithValue("@contrato", TextBox3.Text)
        com5.Parameters.AddWithValue("@usuario", If(NOMBREACCESO, ""))
        com5.Parameters.AddWithValue("@nexo", Trim(NEXO))

        Dim dar6 = New SqlDataAdapter(com5)
        Dim dt6 = New DataTable
        dar6.Fill(dt6)

        Finally
            cnn.Close()
        End Try

        ' Reached only when nothing threw.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without saving anything.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Cancels the request and its daily parts after confirmation, then offers to delete the linked
    ''' request in the no3 database. Only checking the box triggers this; unchecking does nothing.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1cp.CheckedChanged
        If CheckBox1cp.Checked = True Then
            Dim msg22 As Object = "¿Estas seguro de cancelar el contrato de " & ResTrabajador & " y todos sus partes anidados?"
            Dim respuesta9 As MsgBoxResult = MsgBox(msg22, MsgBoxStyle.YesNo)
            Dim ID As Integer
            Dim empresa As Integer
            Dim centro As Integer
            If respuesta9 = MsgBoxResult.Yes Then
                'inserta la Accion A2 
                Dim cnni2 As New SqlConnection(CadenaConexionPrivavia)
                cnni2.Open()

                'Inserta la Accion A2
                Dim comi2 = New SqlCommand(" SELECT ISNULL(MAX(IDMODIFICACION), 0) IDMODIFICACION FROM MODIFPETICIONES", cnni2)
                Dim dari2 = New SqlDataAdapter(comi2)
                Dim dti2 = New DataTable
                dari2.Fill(dti2)
                ' ISNULL returns 0 on an empty table, so Rows(0) always exists and the first id is
                ' 1. Here the new id is read first and sent in a separate INSERT, unlike
                ' Button3_Click, which computes it inside the INSERT.
                Dim maxid2 As Integer = Convert.ToString(dti2.Rows(0)("IDMODIFICACION"))
                maxid2 = maxid2 + 1


                Dim comm4 = New SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, IDPETICION,USUARIO, FECHAMOD,MODIFICACION) 
            VALUES('" & maxid2 & "',@idpeticion,@usuario,'" & Date.Now & "','CANCELAR PETICION')", cnni2)
                comm4.Parameters.AddWithValue("@idpeticion", If(ResID, ""))
                comm4.Parameters.AddWithValue("@usuario", If(NOMBREACCESO, ""))
                Dim dar4 = New SqlDataAdapter(comm4)
                Dim dt4 = New DataTable
                dar4.Fill(dt4)

                ' Sets CONTABILIZADA to 'S' and ESTADO to 'C' on the request row and records the
                ' user.
                Dim comi3 = New SqlCommand("update Restauracion set CONTABILIZADA ='S', estado ='C',CONTABILIZADOPOR = @usuario  from Restauracion
                                            where id = @id", cnni2)
                comi3.Parameters.AddWithValue("@usuario", If(NOMBREACCESO, ""))
                comi3.Parameters.AddWithValue("@id", If(ResID, ""))
                Dim dari3 = New SqlDataAdapter(comi3)
                Dim dti3 = New DataTable
                dari3.Fill(dti3)

                ' Sets every daily part with this NEXO to 'C', whatever its current ESTADO.
                Dim comi4 = New SqlCommand("update restauracion set estado = 'C'  where NEXO = @nexo and tipocontrato = 'DIARIO DE CONTRATO' ", cnni2)
                comi4.Parameters.AddWithValue("@nexo", Trim(NEXO))
                Dim dari4 = New SqlDataAdapter(comi4)
                Dim dti4 = New DataTable
                dari4.Fill(dti4)

                cnni2.Close()

            End If

            ' This lookup runs whether or not the cancellation was confirmed, so the deletion
            ' question is asked even after answering No.
            Dim cnnb As New SqlConnection(CadenaConexionPrivavia)
            cnnb.Open()

            Dim comb As New SqlCommand(" SELECT IDPETICIONN4,empresa,centro  FROM restauracion where id = @id", cnnb)
            comb.Parameters.AddWithValue("@id", If(ResID, ""))
            Dim darb As New SqlDataAdapter(comb)
            Dim dtb As New DataTable
            darb.Fill(dtb)
            cnnb.Close()
            If dtb.Rows.Count > 0 Then
                ' Each of the three columns must hold a numeric value, since each is converted
                ' through a string into an Integer.
                ID = Convert.ToString(dtb.Rows(0)("IDPETICIONN4"))
                empresa = Convert.ToString(dtb.Rows(0)("empresa"))
                centro = Convert.ToString(dtb.Rows(0)("centro"))
                cnnb.Close()
                Dim msg4 As Object = "¿Quieres eliminar tambien la petición en Net4 nº " & ID & "?"
                Dim respuesta2 As MsgBoxResult = MsgBox(msg4, MsgBoxStyle.YesNo)
                If respuesta2 = MsgBoxResult.Yes Then
                    Dim cec As New SqlConnection(CadenaConexionPrivavia)
                    cec.Open()

                    ' A linked request that already has a cpd row is left untouched. Only a
                    ' request without one is deleted, with its asignaciones rows removed before
                    ' the peticion row.
                    Dim comcn4 As New SqlCommand("select * FROM [no3" & ModoSG & "].[dbo].[cpd]
                    where cpdpeticion = '" & ID & "' and cpdempresa = '" & empresa & "'  and cpdcentro = '" & centro & "'   ", cec)
                    Dim darcn4 As New SqlDataAdapter(comcn4)
                    Dim dtcn4 As New DataTable
                    darcn4.Fill(dtcn4)

                    If dtcn4.Rows.Count = 0 Then
                        Dim comcn4b As New SqlCommand("delete FROM [no3" & ModoSG & "].[dbo].[asignaciones]
                    where asgpeticion = '" & ID & "' and asgempresa = '" & empresa & "'  and asgcentro = '" & centro & "'   ", cec)
                        Dim darcn4b As New SqlDataAdapter(comcn4b)
                        Dim dtcn4b As New DataTable
                        darcn4b.Fill(dtcn4b)

                        Dim comcn4c As New SqlCommand("delete FROM [no3" & ModoSG & "].[dbo].peticion
                    where ptccodigo = '" & ID & "' and ptcempresa = '" & empresa & "'  and ptccentro = '" & centro & "'   ", cec)
                        Dim darcn4c As New SqlDataAdapter(comcn4c)
                        Dim dtcn4c As New DataTable
                        darcn4c.Fill(dtcn4c)

                    Else
                        MsgBox("No se puede eliminar de Net4, ya tiene CPD asociado")

                    End If


                    ' The form closes only on this path, when the deletion was offered and
                    ' answered Yes.
                    cec.Close()
                    Me.Close()

                End If
            Else
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reactivates only the request row by clearing ESTADO. Its daily parts keep their 'C' state,
    ''' as the confirmation message warns.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked = True Then
            Dim msg22 As Object = "Estas seguro de reactivar el contrato de " & ResTrabajador & "?, esto no activa los partes diarios anidados. Se tienen que volver a crear"
            Dim respuesta9 As MsgBoxResult = MsgBox(msg22, MsgBoxStyle.YesNo)
            If respuesta9 = MsgBoxResult.Yes Then
                'inserta la Accion A2 
                Dim cnni2 As New SqlConnection(CadenaConexionPrivavia)
                cnni2.Open()

                'Inserta la Accion A2
                Dim comi2 = New SqlCommand(" SELECT ISNULL(MAX(IDMODIFICACION), 0) IDMODIFICACION FROM MODIFPETICIONES", cnni2)
                Dim dari2 = New SqlDataAdapter(comi2)
                Dim dti2 = New DataTable
                dari2.Fill(dti2)
                ' Same read-then-insert id scheme as the cancel handler, logged as 'REACTIVAR
                ' PETICION'.
                Dim maxid2 As Integer = Convert.ToString(dti2.Rows(0)("IDMODIFICACION"))
                maxid2 = maxid2 + 1


                Dim comm4 = New SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, IDPETICION,USUARIO, FECHAMOD,MODIFICACION) 
            VALUES('" & maxid2 & "',@idpeticion,@usuario,'" & Date.Now & "','REACTIVAR PETICION')", cnni2)
                comm4.Parameters.AddWithValue("@idpeticion", If(ResID, ""))
                comm4.Parameters.AddWithValue("@usuario", If(NOMBREACCESO, ""))
                Dim dar4 = New SqlDataAdapter(comm4)
                Dim dt4 = New DataTable
                dar4.Fill(dt4)

                Dim comi3 = New SqlCommand("update Restauracion set estado ='' from Restauracion
                                            where id = @id", cnni2)
                comi3.Parameters.AddWithValue("@id", If(ResID, ""))
                Dim dari3 = New SqlDataAdapter(comi3)
                Dim dti3 = New DataTable
                dari3.Fill(dti3)

                cnni2.Close()
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' After logging 'REPARADO ERROR', sets CONTABILIZADA and OKTRABAJADOR to 'S' and stamps
    ''' FECHAOKTRABAJADOR with the current time as culture-formatted text.
    ''' </summary>
    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.CheckedChanged
        If CheckBox3.Checked = True Then
            Dim msg As Object = "¿Estas seguro de dar por reparado el error del trabajador " & ResTrabajador & "?"
            Dim respuesta9 As MsgBoxResult = MsgBox(msg, MsgBoxStyle.YesNo)
            If respuesta9 = MsgBoxResult.Yes Then
                'inserta la Accion A2 
                Dim cnni2 As New SqlConnection(CadenaConexionPrivavia)
                cnni2.Open()

                'Inserta la Accion A2
                Dim comi2 = New SqlCommand(" SELECT ISNULL(MAX(IDMODIFICACION), 0) IDMODIFICACION FROM MODIFPETICIONES", cnni2)
                Dim dari2 = New SqlDataAdapter(comi2)
                Dim dti2 = New DataTable
                dari2.Fill(dti2)
                Dim maxid2 As Integer = Convert.ToString(dti2.Rows(0)("IDMODIFICACION"))
                maxid2 = maxid2 + 1


                Dim comm4 = New SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, IDPETICION,USUARIO, FECHAMOD,MODIFICACION) 
                VALUES('" & maxid2 & "',@idpeticion,@usuario,'" & Date.Now & "','REPARADO ERROR')", cnni2)
                comm4.Parameters.AddWithValue("@idpeticion", If(ResID, ""))
                comm4.Parameters.AddWithValue("@usuario", If(NOMBREACCESO, ""))
                Dim dar4 = New SqlDataAdapter(comm4)
                Dim dt4 = New DataTable
                dar4.Fill(dt4)
                Dim comi3 = New SqlCommand("update Restauracion set CONTABILIZADA ='S', CONTABILIZADOPOR = @usuario, OKTRABAJADOR = 'S',FECHAOKTRABAJADOR = '" & Date.Now & "' from Restauracion
                                            where id = @id", cnni2)
                comi3.Parameters.AddWithValue("@usuario", If(NOMBREACCESO, ""))
                comi3.Parameters.AddWithValue("@id", If(ResID, ""))
                Dim dari3 = New SqlDataAdapter(comi3)
                Dim dti3 = New DataTable
                dari3.Fill(dti3)

                cnni2.Close()
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' After logging 'Modificado contrato', sets modpend to 0 on the request row only and closes
    ''' the form.
    ''' </summary>
    Private Sub CheckBox4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox4.CheckedChanged
        If CheckBox4.Checked = True Then
            Dim msg As Object = "¿Estas seguro de dar por modificado el contrato del trabajador " & ResTrabajador & "?"
            Dim respuesta9 As MsgBoxResult = MsgBox(msg, MsgBoxStyle.YesNo)
            If respuesta9 = MsgBoxResult.Yes Then
                'inserta la Accion A2 
                Dim cnni2 As New SqlConnection(CadenaConexionPrivavia)
                cnni2.Open()

                'Inserta la Accion A2
                Dim comi2 = New SqlCommand(" SELECT ISNULL(MAX(IDMODIFICACION), 0) IDMODIFICACION FROM MODIFPETICIONES", cnni2)
                Dim dari2 = New SqlDataAdapter(comi2)
                Dim dti2 = New DataTable
                dari2.Fill(dti2)
                Dim maxid2 As Integer = Convert.ToString(dti2.Rows(0)("IDMODIFICACION"))
                maxid2 = maxid2 + 1


                Dim comm4 = New SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, IDPETICION,USUARIO, FECHAMOD,MODIFICACION) 
                VALUES('" & maxid2 & "',@idpeticion,@usuario,'" & Date.Now & "','Modificado contrato')", cnni2)
                comm4.Parameters.AddWithValue("@idpeticion", If(ResID, ""))
                comm4.Parameters.AddWithValue("@usuario", If(NOMBREACCESO, ""))
                Dim dar4 = New SqlDataAdapter(comm4)
                Dim dt4 = New DataTable
                dar4.Fill(dt4)
                Dim comi3 = New SqlCommand("update Restauracion set modpend = 0 from Restauracion where id = @id", cnni2)
                comi3.Parameters.AddWithValue("@id", If(ResID, ""))
                Dim dari3 = New SqlDataAdapter(comi3)
                Dim dti3 = New DataTable
                dari3.Fill(dti3)

                cnni2.Close()

                Me.Close()
            End If
        End If
    End Sub

End Class
