Imports System.Data.SqlClient

Partial Public Class NuevaPeticion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This runs on every toggle, on or off, and reloads the company list and the centre dropdown
    ''' each time.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxGuardiaNP.CheckedChanged


        Me.Cursor = Cursors.WaitCursor

        If CheckBoxGuardiaNP.Checked = True Then
            AsignacionVariables.valor3 = (MsgBox("ZONA AMPLIADA: SE REGISTRAN TODOS LOS MOVIMIENTOS EN ESTE AREA", MsgBoxStyle.YesNo, "ESTA SEGURO ?"))
            If AsignacionVariables.valor3 = vbYes Then

                Dim infoInput As String
                ' InputBox returns an empty string on Cancel, and that empty reason is still
                ' logged and the mode still switches on.
                infoInput = InputBox("Escribe el motivo de porque pinchas guardia", "", "")

                CheckBoxGuardiaNP.Text = "Guardia Acceso " & AsignacionVariables.NOMBREACCESO

                CheckBoxGuardiaNP.ForeColor = Color.White
                ' This logs the company and centre held from the previous load, because the reload
                ' below replaces ValorEmpresaNP and valorCentroNP only afterwards.
                AsignacionVariables.GuardaTraza("2", "4", infoInput, Date.Now, AsignacionVariables.IDEmpleado, "0", "0", "0", AsignacionVariables.ValorEmpresaNP, AsignacionVariables.valorCentroNP)

                TextBox8NPI.Text = ""
                TextBox11NPI.Text = ""
            Else
                ' Setting Checked back to False raises CheckedChanged again, so declining runs
                ' this handler once more through the unchecked branch before the outer call
                ' carries on.
                CheckBoxGuardiaNP.Checked = False

            End If
        Else
            CheckBoxGuardiaNP.Text = "Guardia"
            CheckBoxGuardiaNP.ForeColor = Color.Black

        End If




        Dim DCConexionPrivavia As SqlClient.SqlConnection
        DCConexionPrivavia = New SqlClient.SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        DCConexionPrivavia.Open()
        If DCConexionPrivavia.State = ConnectionState.Open Then
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If


        Dim sqlEmpresas = ""
        ' Users marked "N" see only companies linked to them in DETALLEEMPLEADOS, and everyone
        ' else sees every company. Both queries exclude companies 2, 7, 8 and 0 and sort by
        ' descending number.
        If AsignacionVariables.varAutorizado = "N" Then
            sqlEmpresas = "SELECT EMPRESA,epnombre FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join no3001.dbo.empres on EMPRESA = epempresa
        where EMPRESA not in (2,7,8,0) and IDEMPLEADO = @IDEMPLEADO 
         group by EMPRESA,epnombre order by EMPRESA desc"
        Else
            sqlEmpresas = "SELECT epempresa as EMPRESA,epnombre FROM no3001.dbo.empres 
        where epempresa not in (2,7,8,0) 
        group by epempresa,epnombre order by epempresa desc"
        End If


        Dim EmpresasCadena = ""
        Dim SqlCommandEmpresas As New SqlCommand(sqlEmpresas, DCConexionPrivavia)
        ' The parameter is added whichever query was chosen, even though the authorised query does
        ' not use it.
        SqlCommandEmpresas.Parameters.AddWithValue("@IDEMPLEADO", Convert.ToString(AsignacionVariables.IDEmpleado))

        Dim DT As New DataTable
        Dim DA As New SqlClient.SqlDataAdapter(SqlCommandEmpresas)

        Try
            DA.Fill(DT)

        Catch ex As Exception
            MsgBox("No se ha podido ver a que empresas tienes acceso" & ControlChars.Lf & ex.Message, MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub

        End Try
        If AsignacionVariables.varAutorizado = "N" Then
            If DT.Rows.Count > 1 Then
                For j As Integer = 0 To DT.Rows.Count - 1
                    If EmpresasCadena = "" Then
                        EmpresasCadena = Convert.ToString(DT.Rows(j)("EMPRESA"))
                    Else
                        EmpresasCadena = EmpresasCadena & "," & Convert.ToString(DT.Rows(j)("EMPRESA"))
                    End If
                Next
            End If

        End If


        ' The list is cleared first because each toggle refills it.
        ListBoxempguvGC.Items.Clear()


        ListBoxempguvGC.ForeColor = Color.White
        Dim j3 As Integer

        For j3 = 0 To DT.Rows.Count - 1
            Dim lv1 As New listavvr
            lv1.CampoVisible = Convert.ToString(DT.Rows(j3)("epnombre"))
            lv1.CampoOculto = Convert.ToString(DT.Rows(j3)("EMPRESA"))
            ListBoxempguvGC.Items.Add(lv1)
            ' This always takes row 0, the highest company number given the descending order, so
            ' the panel colour and the centre query depend only on that first company.
            AsignacionVariables.ValorEmpresaNP = Convert.ToString(DT.Rows(0)("EMPRESA"))


            Dim vare = AsignacionVariables.ValorEmpresaNP

            ' Company numbers other than 1, 3, 4, 5, 6 and 9 leave the panels white.
            If vare = 1 Then
                Panel2.BackColor = Color.DarkGreen
                Panel3.BackColor = Color.DarkGreen
                Panel5.BackColor = Color.DarkGreen

            ElseIf vare = 3 Then
                Panel2.BackColor = Color.DimGray
                Panel3.BackColor = Color.DimGray
                Panel5.BackColor = Color.DimGray
            ElseIf vare = 4 Then
                Panel2.BackColor = Color.SaddleBrown
                Panel3.BackColor = Color.SaddleBrown
                Panel5.BackColor = Color.SaddleBrown
            ElseIf vare = 5 Then
                Panel2.BackColor = Color.DarkBlue
                Panel3.BackColor = Color.DarkBlue
                Panel5.BackColor = Color.DarkBlue
            ElseIf vare = 6 Then
                Panel2.BackColor = Color.Crimson
                Panel3.BackColor = Color.Crimson
                Panel5.BackColor = Color.Crimson
            ElseIf vare = 9 Then
                Panel2.BackColor = Color.DarkViolet
                Panel3.BackColor = Color.DarkViolet
                Panel5.BackColor = Color.DarkViolet
            Else
                Panel2.BackColor = Color.White
                Panel3.BackColor = Color.White
                Panel5.BackColor = Color.White
            End If
        Next
        ListBoxempguvGC.Select()
        'agregamos un controlador al evento DrawItem
        '--- DrawMode --- solamente soporte variables cuando el
        'ListBox is OWNERDRAW
        ListBoxempguvGC.DrawMode = DrawMode.OwnerDrawFixed
        AddHandler ListBoxempguvGC.DrawItem, AddressOf ListBoxempguvGC_DrawItem


        Dim varempresax = AsignacionVariables.ValorEmpresaNP
        Dim SqlDatosCentro As String = ""
        ' In on-duty mode, the query lists centres of anyone in the user's department in that
        ' company, skipping access levels 700 and 7. Otherwise it lists only the user's own
        ' centres. Authorised users get every centre registered for the company in DETALLECENTROS.
        If AsignacionVariables.varAutorizado = "N" Then
            If CheckBoxGuardiaNP.Checked Then
                SqlDatosCentro = "Select DETALLEEMPLEADOS.empresa,DETALLEEMPLEADOS.CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = DETALLEEMPLEADOS.CENTRO
        inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO
        where DETALLEEMPLEADOS.EMPRESA in (" & AsignacionVariables.ValorEmpresaNP & ") and DPTO = @DPTO AND (NivelAcceso <> 700 AND NivelAcceso <> 7)
        group by DETALLEEMPLEADOS.empresa, DETALLEEMPLEADOS.CENTRO, ctrcentro order by ctrcentro desc"
            Else
                SqlDatosCentro = "SELECT empresa,CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = CENTRO
        where EMPRESA in (" & AsignacionVariables.ValorEmpresaNP & ") and IDEMPLEADO = @IDEMPLEADO 
        group by empresa,CENTRO,ctrcentro order by ctrcentro desc"
            End If
        Else
            SqlDatosCentro = "SELECT ctrid as CENTRO,ctrcentro FROM  centro 
        inner join DETALLECENTROS ON DETCCENTRO = ctrid
        where DETCEMPRESA in (" & varempresax & ") 
        group by ctrid,ctrcentro order by ctrcentro desc"
        End If


        Dim SqlCommandDatos = New SqlCommand(SqlDatosCentro, DCConexionPrivavia)
        ' Both parameters are added to every variant. The on-duty query uses @DPTO, the own-centre
        ' query uses @IDEMPLEADO, and the authorised query uses neither.
        SqlCommandDatos.Parameters.AddWithValue("@DPTO", Trim(AsignacionVariables.VarIDDPTOUsuario))
        SqlCommandDatos.Parameters.AddWithValue("@IDEMPLEADO", Convert.ToString(AsignacionVariables.IDEmpleado))
        Dim DTDatos As New DataTable
        Dim DADatosDias As New SqlClient.SqlDataAdapter(SqlCommandDatos)
        Try
            DADatosDias.Fill(DTDatos)
        Catch ex As Exception
            MsgBox("No se ha podido ver a que centros tienes acceso", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        Dim MatrizDatos(10, 10)
        Dim CadenaDatos = ""
        Dim contfilas = 0
        Dim contcolumnas = 0

        If AsignacionVariables.varAutorizado = "N" Then
            ' Rows are stored from index 1, with column 1 holding the company and column 2 the
            ' centre. Only indices 0 to 10 exist in each dimension.
            If DTDatos.Rows.Count > 1 Then
                For j2 As Integer = 0 To DTDatos.Rows.Count - 1
                    contfilas = contfilas + 1
                    contcolumnas = 1

                    MatrizDatos(contfilas, contcolumnas) = Convert.ToString(DTDatos.Rows(j2)("EMPRESA"))
                    MatrizDatos(contfilas, contcolumnas + 1) = Convert.ToString(DTDatos.Rows(j2)("CENTRO"))



                Next
            End If


        End If

        For id1 = 1 To contfilas

            If MatrizDatos(id1, 1) <> "" Then
                If CadenaDatos = "" Then
                    CadenaDatos = " (idempleado = '" & AsignacionVariables.IDEmpleado & "' and centro = '" & MatrizDatos(id1, 2) & "' and empresa = '" & MatrizDatos(id1, 1) & "')"
                Else
                    CadenaDatos = CadenaDatos & " or (idempleado = '" & AsignacionVariables.IDEmpleado & "' and centro = '" & MatrizDatos(id1, 2) & "' and empresa = '" & MatrizDatos(id1, 1) & "')"
                End If
            End If
        Next
        CadenaDatos = " AND (" & CadenaDatos & ")"

        With Me.ComboBox2NPIb
            .DataSource = DTDatos
            .DisplayMember = "ctrcentro"
            .ValueMember = "CENTRO"
            .Select()

        End With

        ' DropDownList restricts the choice to the bound centres, so no free text can be typed.
        ComboBox2NPIb.DropDownStyle = ComboBoxStyle.DropDownList

        ' The value is taken from the CENTRO column, and it is Nothing when no centre row came
        ' back.
        AsignacionVariables.valorCentroNP = ComboBox2NPIb.SelectedValue

        Me.Cursor = Cursors.Default


    End Sub

    ''' <summary>
    ''' This keeps the shared centre value in step with the user's pick.
    ''' </summary>
    Private Sub ComboBox2NPIb_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox2NPIb.SelectedIndexChanged
        AsignacionVariables.valorCentroNP = ComboBox2NPIb.SelectedValue
    End Sub
    ''' <summary>
    ''' This is a list item pairing a company name, which is shown, with its company number, which
    ''' is kept hidden.
    ''' </summary>
    Class listavvr
        Public Property CampoVisible As String
        Public Property CampoOculto As String
        'SOBRECARGA DEL METODO TOSTRING, NECESARIO PARA PODER SELECCIONAR 
        'EL DATA MEMBER EN NUESTRO OBJETO
        Public Overrides Function toString() As String
            Return CampoVisible
        End Function
    End Class
    Private Sub ListBoxempguvGC_Click(sender As Object, e As EventArgs) Handles ListBoxempguvGC.Click
        Cursor = Cursors.WaitCursor
        ' Company "1" opens PasandoTrabajadores modally. The rest of this handler runs only after
        ' that dialog closes.
        If elidNP.CampoOculto = "1" Then
            PasandoTrabajadores.ShowDialog()
        End If
        ' Kept at form level so the guard trace can record the chosen company.
        ValorEmpresaNP = elidNP.CampoOculto
        Dim listaempresas As String = elidNP.CampoOculto
        Dim listaempresasmast As String = elidNP.CampoOculto
        ComboBox2NPIb.Select()
        Select Case elidNP.CampoOculto
            Case 1
                Panel2.BackColor = Color.DarkGreen
                Panel3.BackColor = Color.DarkGreen
                Panel5.BackColor = Color.DarkGreen
            Case 3
                Panel2.BackColor = Color.DimGray
                Panel3.BackColor = Color.DimGray
                Panel5.BackColor = Color.DimGray
            Case 4
                Panel2.BackColor = Color.SaddleBrown
                Panel3.BackColor = Color.SaddleBrown
                Panel5.BackColor = Color.SaddleBrown
            Case 5
                Panel2.BackColor = Color.DarkBlue
                Panel3.BackColor = Color.DarkBlue
                Panel5.BackColor = Color.DarkBlue
            Case 6
                Panel2.BackColor = Color.Crimson
                Panel3.BackColor = Color.Crimson
                Panel5.BackColor = Color.Crimson
            Case 9
                Panel2.BackColor = Color.DarkViolet
                Panel3.BackColor = Color.DarkViolet
                Panel5.BackColor = Color.DarkViolet
            Case Else
                Panel2.BackColor = Color.White
                Panel3.BackColor = Color.White
                Panel5.BackColor = Color.White
        End Select
        Dim consultaempresas As String = ""
        ' The hidden field may hold a comma-separated list of companies, and each one gets its own
        ' parameter. For example, "1, 3" becomes @empresa0,@empresa1 with the values "1" and "3",
        ' trimmed at binding.
        Dim valoresEmpresas() As String = If(listaempresas, "").Split(","c)
        Dim parametrosEmpresas(valoresEmpresas.Length - 1) As String
        For p As Integer = 0 To valoresEmpresas.Length - 1
            parametrosEmpresas(p) = "@empresa" & p
        Next
        Dim listaParametrosEmpresas As String = String.Join(",", parametrosEmpresas)
        ' Users who are not authorised see only centres from their own employee rows, filtered by
        ' @idempleado. Any other user sees every centre linked to the chosen companies.
        If varAutorizado = "N" Then
            consultaempresas = "SELECT empresa,CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = CENTRO
        where EMPRESA in (" & listaParametrosEmpresas & ") and IDEMPLEADO = @idempleado 
        group by empresa,CENTRO,ctrcentro order by ctrcentro desc"
        Else
            consultaempresas = "SELECT ctrid as CENTRO,ctrcentro FROM  centro 
        inner join DETALLECENTROS ON DETCCENTRO = ctrid
        where DETCEMPRESA in (" & listaParametrosEmpresas & ") 
        group by ctrid,ctrcentro order by ctrcentro desc"
        End If
        Dim cn1 As New SqlConnection(CadenaConexionPrivavia)
        cn1.Open()
        If cn1.State = ConnectionState.Open Then
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Dim command2 As SqlCommand
        Dim consultalistacentros As String = consultaempresas
        command2 = New SqlCommand(consultalistacentros, cn1)
        command2.Parameters.AddWithValue("@idempleado", Convert.ToString(IDEmpleado))
        For p As Integer = 0 To valoresEmpresas.Length - 1
            command2.Parameters.AddWithValue(parametrosEmpresas(p), valoresEmpresas(p).Trim())
        Next
        Dim result2 As DataTable
        Dim adapter2 As SqlDataAdapter
        result2 = New DataTable()
        adapter2 = New SqlDataAdapter(command2)
        Try
            adapter2.Fill(result2)
        Catch ex As Exception
            MsgBox("No se ha podido ver a que centros tienes acceso", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try
        Dim consultatrazazona(10, 10)
        Dim listazona As String = ""
        Dim contfilazona As Integer = 0
        Dim contcolumnazona As Integer = 0
        If varAutorizado = "N" Then
            If result2.Rows.Count > 0 Then
                For i As Integer = 0 To result2.Rows.Count - 1
                    contfilazona = contfilazona + 1
                    contcolumnazona = 1
                    consultatrazazona(contfilazona, contcolumnazona) = Convert.ToString(result2.Rows(i).Item("EMPRESA"))
                    consultatrazazona(contfilazona, contcolumnazona + 1) = Convert.ToString(result2.Rows(i).Item("CENTRO"))
                Next
            End If
        End If

        For ii As Integer = 1 To contfilazona
            If consultatrazazona(ii, 1) <> "" Then
                If listazona = "" Then
                    listazona = " (idempleado = '" & IDEmpleado & "' and centro = '" & consultatrazazona(ii, 2) & "' and empresa = '" & consultatrazazona(ii, 1) & "')"
                Else
                    listazona = listazona & " or (idempleado = '" & IDEmpleado & "' and centro = '" & consultatrazazona(ii, 2) & "' and empresa = '" & consultatrazazona(ii, 1) & "')"
                End If
            End If
        Next
        listazona = " AND (" & listazona & ")"

        With ComboBox2NPIb
            .DataSource = result2
            .DisplayMember = "ctrcentro"
            ' Both queries expose a CENTRO column (the second one aliases ctrid), so one
            ' ValueMember serves either branch.
            .ValueMember = "CENTRO"
            .Select()
        End With
        ' DropDownList limits the choice to centres returned by the query.
        ComboBox2NPIb.DropDownStyle = ComboBoxStyle.DropDownList

        ' This takes the centre selected right after binding, before the user has picked one.
        valorCentroNP = ComboBox2NPIb.SelectedValue
        TextBox8NPI.Text = ""
        TextBox11NPI.Text = ""
        cn1.Close()
        Cursor = Cursors.Default
    End Sub

    Private Sub ComboBox3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox3NPI.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then

            e.Handled = True
            Me.ActiveControl = ComboBox6NPI
            ComboBox6NPI.Select()

        End If
    End Sub

    Private Sub ComboBox6_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox6NPI.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then

            e.Handled = True
            Me.ActiveControl = TextBox11NPI
            TextBox11NPI.Select()
        End If
    End Sub

    ''' <summary>
    ''' Runs the client search once the text is three characters or longer. Shorter text leaves
    ''' ListBox3NPI with its previous rows.
    ''' </summary>
    Private Sub TextBox8_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox8NPI.TextChanged
        If Len(TextBox8NPI.Text) > 2 Then
            Me.Cursor = Cursors.Default
            ListBox3NPI.Visible = True


            Me.TopMost = True
            Dim moe As Integer
            moe = 0
            cadenitaA = ""
            ' Users with varAutorizado "S" see every unblocked client of the company and centre.
            ' Everyone else sees only the clients tied to their IDEmpleado.
            If varAutorizado = "S" Then
                moe = 1
                ' The typed text sits inside LIKE, so it matches anywhere in the name. Any % or _
                ' the user types still acts as a wildcard.
                Dim conse As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' ORDER BY CLNOMBRE", ConexionSYDANIA)
                conse.Parameters.AddWithValue("@empresa", Convert.ToString(ValorEmpresaNP))
                conse.Parameters.AddWithValue("@centro", Convert.ToString(valorCentroNP))
                conse.Parameters.AddWithValue("@nombre", TextBox8NPI.Text)
                Dim dt4 As New DataTable
                Dim da4 As New SqlDataAdapter(conse)
                Try
                    ' Fill opens a closed connection itself and closes it again afterwards.
                    da4.Fill(dt4)
                Catch ex As Exception
                    MsgBox("Error al buscar el cliente", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try

                With Me.ListBox3NPI
                    .DataSource = dt4
                    .DisplayMember = "CLNOMBRE"
                    .ValueMember = "CLCODIGO"
                    .Select()
                End With
                If dt4.Rows.Count > 0 Then
                    If cadenitaA <> "" Then
                        cadenitaA = " AND (" & cadenitaA & ")"
                    End If
                End If
            Else


                ' Only the row count of this lookup is used. With no DETALLEEMPLEADOS rows for
                ' this employee, the name search never runs.
                Dim conse As New SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro from DETALLEEMPLEADOS inner join no3001.dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3001.dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where IDEMPLEADO = @idempleado ", ConexionPrivavia)
                conse.Parameters.AddWithValue("@idempleado", CStr(IDEmpleado))
                Dim da As New SqlDataAdapter(conse)
                Dim dt As New DataTable
                Try
                    da.Fill(dt)
                Catch ex As Exception
                    MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default

                    Exit Sub
                End Try

                If dt.Rows.Count = 0 Then
                    MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                Else

                    ' DISTINCT is needed because the join with DETALLEEMPLEADOS repeats a client
                    ' once per matching employee row, for example once per subclient.
                    Dim conse2 As New SqlCommand("SELECT distinct CLCODIGO, CLNOMBRE, empresa, centro from no3001.dbo.clientes inner join DETALLEEMPLEADOS On EMPRESA = clempresa And IDCLIENTE = clcodigo
                WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' and IDEMPLEADO = @idempleado ORDER BY CLNOMBRE", ConexionPrivavia)
                    conse2.Parameters.AddWithValue("@empresa", Convert.ToString(ValorEmpresaNP))
                    conse2.Parameters.AddWithValue("@centro", Convert.ToString(valorCentroNP))
                    conse2.Parameters.AddWithValue("@nombre", TextBox8NPI.Text)
                    conse2.Parameters.AddWithValue("@idempleado", CStr(IDEmpleado))
                    Dim dt2 As New DataTable
                    Dim da2 As New SqlDataAdapter(conse2)
                    Try
                        da2.Fill(dt2)
                    Catch ex As Exception
                        MsgBox("No tienes autorizacion para gestionar a este cliente", MsgBoxStyle.Critical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try

                    With Me.ListBox3NPI
                        .DataSource = dt2
                        .DisplayMember = "CLNOMBRE"
                        .ValueMember = "CLCODIGO"
                        .Select()
                    End With
                    If dt2.Rows.Count > 0 Then
                        If cadenitaA <> "" Then
                            cadenitaA = " AND (" & cadenitaA & ")"
                        End If
                    End If

                End If


            End If

            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' The next field depends on whether ComboBox5NPI is shown. When it is hidden, Enter skips to
    ''' TextBox6NPI.
    ''' </summary>
    Private Sub TextBox8_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox8NPI.KeyPress
        If ComboBox5NPI.Visible = True Then
            If e.KeyChar = ChrW(Keys.Enter) Then

                e.Handled = True
                Me.ActiveControl = ComboBox5NPI
                ComboBox5NPI.Select()
            End If
        Else
            If e.KeyChar = ChrW(Keys.Enter) Then

                e.Handled = True
                Me.ActiveControl = TextBox6NPI
                TextBox6NPI.Select()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Lists the job categories priced for the selected service line of the current client and
    ''' subclient.
    ''' </summary>
    Private Sub ComboBox5_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox5NPI.SelectedIndexChanged
        ' SelectedIndexChanged also fires while DataSource is being bound, before ValueMember is
        ' set. At that point SelectedValue holds the row itself, not a line code.
        If ComboBox5NPI.ValueMember <> "" Then
            VarLinea = ComboBox5NPI.SelectedValue

            ' A category appears only if it has a billing price on the line and a matching ucentr
            ' row for the client and subclient, and code '0' is always left out. DISTINCT
            ' collapses several prices for the same category into one entry.
            Dim Cmd = New SqlCommand("SELECT   distinct  catego.cacodigo, catego.canombre, [slicencli],[slicliente]
            From [servlineas] INNER Join [dbo].[servpreciosfac] on [spfempresa] = [sliempresa] and [spfcentro] = [slicentro]
            inner join catego on [spfcatepuesto] = cacodigo 
            inner join ucentr on [utconcfact] = [spfconcfact] and utempresa = [spfempresa] and [utcentro] = [spfcentro] and [utcliente] = [slicliente]
            and [utcencli] = [slicencli] and spflinea = slilinea
            Where [slicliente] = @cliente and [sliempresa] = @empresa and [slicentro] = @centro and [slicencli] = @subcliente 
            and cacodigo <> '0' and [slilinea] = @linea
            order by canombre", ConexionSYDANIA)
            ' Nothing becomes an empty string here and through Convert.ToString. A parameter added
            ' with Nothing is sent as unsupplied, and the command fails.
            Cmd.Parameters.AddWithValue("@cliente", If(CliNP, ""))
            Cmd.Parameters.AddWithValue("@empresa", Convert.ToString(ValorEmpresaNP))
            Cmd.Parameters.AddWithValue("@centro", Convert.ToString(valorCentroNP))
            Cmd.Parameters.AddWithValue("@subcliente", Convert.ToString(CLI2))
            Cmd.Parameters.AddWithValue("@linea", Convert.ToString(VarLinea))
            Dim da1 As New SqlDataAdapter(Cmd)
            Dim dt1 As New DataTable
            Try
                da1.Fill(dt1)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            ListBox5NPI.Visible = True
            With Me.ListBox5NPI
                .DataSource = dt1
                .DisplayMember = "canombre"
                .ValueMember = "cacodigo"
            End With
        End If

    End Sub

    ''' <summary>
    ''' Fills the name, zone and fax zone of the picked sub-client, then loads job categories into
    ''' ListBox5NPI, through the active contract line for companies other than "1".
    ''' </summary>
    Private Sub ListBox4_Click(sender As Object, e As EventArgs) Handles ListBox4NPI.Click
        ' Read first: the TextChanged re-query triggered further down replaces ListBox4NPI's
        ' DataSource, which can change SelectedValue.
        CLI2 = ListBox4NPI.SelectedValue
        TextBox3NPI.Text = ListBox4NPI.SelectedValue
        Dim sqlcDatosF As SqlClient.SqlCommand
        Dim dadDatosF As SqlClient.SqlDataAdapter
        Dim dtDatosF As DataTable
        ' Aquí obtenemos los valores únicos para predecir 
        sqlcDatosF = New SqlClient.SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE, cencli.cclzona,cencli.cclfax FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @cli) AND (CLEMPRESA = @empresa AND CLCENTRO = @centro) AND
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.' AND  cencli.cclCENTROCLIENTE  = @cli2", ConexionSYDANIA)
        sqlcDatosF.Parameters.AddWithValue("@cli", If(CliNP, ""))
        sqlcDatosF.Parameters.AddWithValue("@empresa", If(ValorEmpresaNP, ""))
        sqlcDatosF.Parameters.AddWithValue("@centro", If(valorCentroNP, ""))
        sqlcDatosF.Parameters.AddWithValue("@cli2", If(CLI2, ""))
        dadDatosF = New SqlClient.SqlDataAdapter(sqlcDatosF)
        dtDatosF = New DataTable
        Try
            dadDatosF.Fill(dtDatosF)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try
        '****************************************   Rellenamos Zona Y Zona Fax Automaticamente  *******************************************************
        Try
            ' Setting this text raises TextBox9_TextChanged at once, which for names over two
            ' characters re-queries, rebinds ListBox4NPI and makes it visible; the list is hidden
            ' only afterwards, at the step below.
            TextBox9NPI.Text = Convert.ToString(dtDatosF.Rows(0).Item("cCLNOMBRE"))
            VarZona = Convert.ToString(dtDatosF.Rows(0).Item("cclzona"))
            Varzonafax = Convert.ToString(dtDatosF.Rows(0).Item("cclfax"))
        Catch ex As Exception
            Cursor = Cursors.Default
            Exit Sub
        End Try
        ListBox4NPI.Visible = False
        '********************************************************  RECEPCION PETICION  *****************************************************************************************************************************************************************************************************
        If ValorEmpresaNP = "1" Then
            Dim sqlcDatoscP As SqlClient.SqlCommand
            Dim dadDatoscP As SqlClient.SqlDataAdapter
            Dim dtDatoscP As DataTable
            sqlcDatoscP = New SqlClient.SqlCommand("SELECT   distinct  catego.cacodigo, catego.canombre, fcentr.ftcencli, fcentr.ftcliente
                                    From catego INNER Join fcentr On catego.cacodigo = fcentr.ftcategoria
                                    Where (fcentr.ftcencli = @cli2) AND (fcentr.ftcliente = @cli) AND 
                                    (fcentr.ftempresa = @empresa) AND 
                                    (fcentr.ftcentro = @centro)", ConexionSYDANIA)
            sqlcDatoscP.Parameters.AddWithValue("@cli2", If(CLI2, ""))
            sqlcDatoscP.Parameters.AddWithValue("@cli", If(CliNP, ""))
            sqlcDatoscP.Parameters.AddWithValue("@empresa", If(ValorEmpresaNP, ""))
            sqlcDatoscP.Parameters.AddWithValue("@centro", If(valorCentroNP, ""))
            dadDatoscP = New SqlClient.SqlDataAdapter(sqlcDatoscP)
            dtDatoscP = New DataTable
            Try
                dadDatoscP.Fill(dtDatoscP)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End Try
            ListBox5NPI.Visible = True
            With ListBox5NPI
                .DataSource = dtDatoscP
                .DisplayMember = "canombre"
                .ValueMember = "cacodigo"
            End With
        Else
            ' ********************   Aqui Queremos ver las lineas de contrato activas *****************************************
            Dim sqlcLinCo As SqlClient.SqlCommand
            Dim dtLinCo As DataTable
            ' Busca elos servicios exisntes para ese cliente 
            Try
                ' Contract lines are looked up only when CLI2 compares greater than "0"; when
                ' skipped, the category query below uses the VarLinea already set.
                If CLI2 > "0" Then
                    sqlcLinCo = New SqlClient.SqlCommand("SELECT [sliempresa]
      ,[slicentro]
      ,[sliservcontra]
      ,[slilinea]
      ,[slicliente]
      ,[slicencli]
      ,[sliobservaciones]
        FROM [no3001].[dbo].[servlineas]
        where sliempresa = @empresa AND slicentro = @centro AND slicliente = @cli AND slicencli = @cli2 
        and  ((slifechaini <= @fecha and slifechafinprev is null) or 
        (slifechaini <= @fecha and [slifechafinprev] >= @fecha))
        order by sliempresa, slicliente", ConexionPrivavia)
                    sqlcLinCo.Parameters.AddWithValue("@empresa", If(ValorEmpresaNP, ""))
                    sqlcLinCo.Parameters.AddWithValue("@centro", If(valorCentroNP, ""))
                    sqlcLinCo.Parameters.AddWithValue("@cli", If(CliNP, ""))
                    sqlcLinCo.Parameters.AddWithValue("@cli2", If(CLI2, ""))
                    ' A line is active on this date when it has started and either has no planned
                    ' end or ends on or after it. For a line starting on day 1 and ending on day
                    ' 90, day 10 shows it and day 91 does not.
                    sqlcLinCo.Parameters.AddWithValue("@fecha", DateTimePicker1NPI.Value)
                    dtLinCo = New DataTable
                    Dim adapDatos As New SqlClient.SqlDataAdapter(sqlcLinCo)
                    adapDatos.Fill(dtLinCo)
                    With ComboBox5NPI
                        .DataSource = dtLinCo
                        .DisplayMember = "sliobservaciones"
                        .ValueMember = "slilinea"
                    End With
                    ' An empty result makes Rows(0) throw; the Catch below then shows the
                    ' contract-line error and exits, leaving ListBox5NPI as it was. Otherwise the
                    ' first returned line becomes VarLinea and VarContraServ and drives the
                    ' category query.
                    VarLinea = Convert.ToString(dtLinCo.Rows(0).Item("slilinea"))
                    VarContraServ = Convert.ToString(dtLinCo.Rows(0).Item("sliservcontra"))
                End If
            Catch ex As Exception
                MsgBox("Error al buscar lineas de contratación activas", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End Try

            Dim sqlcDatoscP As SqlClient.SqlCommand
            Dim dadDatoscP As SqlClient.SqlDataAdapter
            Dim dtDatoscP As DataTable
            ' Categories come from the price concepts of line VarLinea, joined through ucentr to
            ' this client and sub-client; code '0' is left out.
            sqlcDatoscP = New SqlClient.SqlCommand("SELECT   distinct  catego.cacodigo, catego.canombre, [slicencli],[slicliente]
            From [servlineas] INNER Join [dbo].[servpreciosfac] on [spfempresa] = [sliempresa] and [spfcentro] = [slicentro]
            inner join catego on [spfcatepuesto] = cacodigo 
            inner join ucentr on [utconcfact] = [spfconcfact] and utempresa = [spfempresa] and [utcentro] = [spfcentro] and [utcliente] = [slicliente]
            and [utcencli] = [slicencli]
            Where [slicliente] = @cli and [sliempresa] = @empresa and [slicentro] = @centro and [slicencli] = @cli2 
            and cacodigo <> '0' and [slilinea] = @linea
            order by canombre", ConexionSYDANIA)
            sqlcDatoscP.Parameters.AddWithValue("@cli", If(CliNP, ""))
            sqlcDatoscP.Parameters.AddWithValue("@empresa", If(ValorEmpresaNP, ""))
            sqlcDatoscP.Parameters.AddWithValue("@centro", If(valorCentroNP, ""))
            sqlcDatoscP.Parameters.AddWithValue("@cli2", If(CLI2, ""))
            sqlcDatoscP.Parameters.AddWithValue("@linea", If(VarLinea, ""))
            dadDatoscP = New SqlClient.SqlDataAdapter(sqlcDatoscP)
            dtDatoscP = New DataTable

            Try
                dadDatoscP.Fill(dtDatoscP)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End Try
            With ListBox5NPI
                .DataSource = dtDatoscP
                .DisplayMember = "canombre"
                .ValueMember = "cacodigo"
            End With
        End If
        Cursor = Cursors.Default
        ' Focus passes to the next input once the lists are filled.
        Me.ComboBox4NPI.Select()
    End Sub

    ''' <summary>
    ''' Picking a category stores its code in CAT and fills in its name. Only a successful lookup
    ''' hides the list and moves on to TextBox6NPI.
    ''' </summary>
    Private Sub ListBox5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox5NPI.Click
        CAT = ListBox5NPI.SelectedValue
        TextBox15NPI.Text = ListBox5NPI.SelectedValue
        Dim comandotti As New SqlClient.SqlCommand("SELECT canombre FROM CATEGO WHERE (cacodigo = @cacodigo)", ConexionSYDANIA)
        comandotti.Parameters.AddWithValue("@cacodigo", If(CAT, ""))
        Dim adaptadortti As New SqlClient.SqlDataAdapter(comandotti)
        Dim TablaSYDANIA As New DataTable
        Try
            adaptadortti.Fill(TablaSYDANIA)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = System.Windows.Forms.Cursors.Default
            ' The list stays open so the category can be picked again.
            Exit Sub
        End Try
        CATE = Convert.ToString(TablaSYDANIA.Rows(0).Item("canombre"))
        TextBox10NPI.Text = Convert.ToString(TablaSYDANIA.Rows(0).Item("canombre"))
        Me.Cursor = System.Windows.Forms.Cursors.Default
        ListBox5NPI.Visible = False

        TextBox6NPI.Select()

    End Sub

    Private Sub ListBox5_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ListBox5NPI.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then

            e.Handled = True
            Me.ActiveControl = TextBox6NPI
            TextBox6NPI.Select()

        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus to the next field instead of being typed; the handlers below follow the
    ''' same pattern.
    ''' </summary>
    Private Sub TextBox4_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4NPI.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            Me.ActiveControl = TextBoxproyNPI
            TextBoxproyNPI.Select()

        End If
    End Sub

    Private Sub TextBox5_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox5NPI.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            Me.ActiveControl = ComboBox4NPI
            ComboBox4NPI.Select()

        End If
    End Sub

    Private Sub TextBox6_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox6NPI.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            Me.ActiveControl = TextBox1NPI
            TextBox1NPI.Select()
        End If
    End Sub

    ''' <summary>
    ''' TextBox13NPI is the next stop only while it is visible; otherwise focus jumps to
    ''' TextBox5NPI.
    ''' </summary>
    Private Sub TextBoxproy_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBoxproyNPI.KeyPress
        If TextBox13NPI.Visible = True Then
            If e.KeyChar = ChrW(Keys.Enter) Then

                e.Handled = True
                Me.ActiveControl = TextBox13NPI
                TextBox13NPI.Select()
            End If
        Else
            If e.KeyChar = ChrW(Keys.Enter) Then

                e.Handled = True
                Me.ActiveControl = TextBox5NPI
                TextBox5NPI.Select()
            End If
        End If
    End Sub

    Private Sub ComboBox4_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox4NPI.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then

            e.Handled = True
            Me.ActiveControl = CantidadNPI
            CantidadNPI.Select()
        End If
    End Sub

    Private Sub Cantidad_KeyPress(sender As Object, e As KeyPressEventArgs) Handles CantidadNPI.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then

            e.Handled = True
            Me.ActiveControl = DateTimePicker1NPI
            DateTimePicker1NPI.Select()
        End If
    End Sub

    Private Sub DateTimePicker1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DateTimePicker1NPI.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then

            e.Handled = True
            Me.ActiveControl = DateTimePicker2NPI
            DateTimePicker2NPI.Select()
        End If
    End Sub

    Private Sub DateTimePicker2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DateTimePicker2NPI.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then

            e.Handled = True
            Me.ActiveControl = MaskedTextBox1NPI
            MaskedTextBox1NPI.Select()

        End If
    End Sub

    Private Sub CheckBox2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox2NPI.CheckedChanged
        ' Hiding the end-date picker leaves its Value unchanged.
        If CheckBox2NPI.Checked = True Then
            DateTimePicker2NPI.Visible = False
        Else
            DateTimePicker2NPI.Visible = True

        End If
    End Sub

    Private Sub TextBox16_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox16NPI.KeyPress
        ' Chr(13) is Enter, so the worker lookup runs only then and not on every keystroke.
        If e.KeyChar = Chr(13) Then

            ListBox1NPI.Visible = False
            ' This local connection hides the form-level ConexionSYDANIA inside this handler.
            Dim ConexionSYDANIA As New SqlConnection(CadenaConexionSYDANIA)
            ConexionSYDANIA.Open()

            If ConexionSYDANIA.State = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            End If
            ' NULL is listed explicitly because trestructura <> 'S' alone is unknown for NULL and
            ' would drop those workers.
            Dim conse5 As New SqlCommand("SELECT TRNOMBRECOMPLETO, TRcodigo,trtrabajador,trnumss FROM TRABAJADOR WHERE  (trestructura <> 'S' or trestructura is null) AND 
                                      (trabajador.TRtrabajador = @trabajador) and trempresa = @empresa", ConexionSYDANIA)
            conse5.Parameters.AddWithValue("@trabajador", TextBox16NPI.Text)
            conse5.Parameters.AddWithValue("@empresa", Convert.ToString(ValorEmpresaNP))
            Dim tabl5 As New DataTable
            Dim adap5 As New SqlDataAdapter(conse5)
            adap5.Fill(tabl5)
            ' If the number matches more than one worker, only the first row is used.
            Dim nResultados5 As Integer = tabl5.Rows.Count
            If nResultados5 = 0 Then
                'No se encontraron resultados
                MsgBox("No hay un trabajador con ese número")
                Me.Cursor = Cursors.Default
                Exit Sub
            Else
                'Se encontraron resultados
                TextBox7NPI.Text = Convert.ToString(tabl5.Rows(0)("TRNOMBRECOMPLETO"))
                NumSS = Convert.ToString(tabl5.Rows(0)("TRNUMSS"))
                ResTrabajadorTTINP = Convert.ToString(tabl5.Rows(0)("trtrabajador"))
                ResTrabajadorNP = Convert.ToString(tabl5.Rows(0)("TRNOMBRECOMPLETO"))
            End If
            ConexionSYDANIA.Close()
            Me.Cursor = Cursors.Default
            ' Marking the key handled stops the Enter from reaching the TextBox, which would
            ' otherwise beep.
            e.Handled = True

            Me.ActiveControl = PictureBox2NPI
            PictureBox2NPI.Select()


        End If
    End Sub

    Private Sub ListBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ListBox1NPI.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            Me.ActiveControl = PictureBox2NPI
            PictureBox2NPI.Select()

        End If
    End Sub

    ''' <summary>
    ''' TextBox17 holds the number of parts in a split shift.
    ''' </summary>
    Private Sub TextBox17_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox17.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then

            e.Handled = True

            ' An empty entry skips the check and leaves the slot fields as they were. The
            ' comparison is between strings, not numbers.
            If TextBox17.Text <> "" Then
                If TextBox17.Text < "2" Or TextBox17.Text > "5" Then
                    MsgBox("Las jornadas partidas solo pueden ser de 2 a 5", vbCritical)
                    Cursor = Cursors.Default
                    Exit Sub
                End If
            End If
            ' A count of N shows N-1 start/end/hours groups: MaskedTextBox3 and 4 with TextBox18,
            ' 5 and 6 with 19, 7 and 8 with 20, 9 and 10 with 21. Any text not matched here leaves
            ' visibility unchanged.
            Select Case TextBox17.Text
                Case "2"
                    MaskedTextBox3.Visible = True
                    MaskedTextBox4.Visible = True
                    TextBox18.Visible = True
                    MaskedTextBox5.Visible = False
                    MaskedTextBox6.Visible = False
                    TextBox19.Visible = False
                    MaskedTextBox7.Visible = False
                    MaskedTextBox8.Visible = False
                    TextBox20.Visible = False
                    MaskedTextBox9.Visible = False
                    MaskedTextBox10.Visible = False
                    TextBox21.Visible = False
                Case "3"
                    MaskedTextBox3.Visible = True
                    MaskedTextBox4.Visible = True
                    TextBox18.Visible = True
                    MaskedTextBox5.Visible = True
                    MaskedTextBox6.Visible = True
                    TextBox19.Visible = True
                    MaskedTextBox7.Visible = False
                    MaskedTextBox8.Visible = False
                    TextBox20.Visible = False
                    MaskedTextBox9.Visible = False
                    MaskedTextBox10.Visible = False
                    TextBox21.Visible = False
                Case "4"
                    MaskedTextBox3.Visible = True
                    MaskedTextBox4.Visible = True
                    TextBox18.Visible = True
                    MaskedTextBox5.Visible = True
                    MaskedTextBox6.Visible = True
                    TextBox19.Visible = True
                    MaskedTextBox7.Visible = True
                    MaskedTextBox8.Visible = True
                    TextBox20.Visible = True
                    MaskedTextBox9.Visible = False
                    MaskedTextBox10.Visible = False
                    TextBox21.Visible = False
                Case "5"
                    MaskedTextBox3.Visible = True
                    MaskedTextBox4.Visible = True
                    TextBox18.Visible = True
                    MaskedTextBox5.Visible = True
                    MaskedTextBox6.Visible = True
                    TextBox19.Visible = True
                    MaskedTextBox7.Visible = True
                    MaskedTextBox8.Visible = True
                    TextBox20.Visible = True
                    MaskedTextBox9.Visible = True
                    MaskedTextBox10.Visible = True
                    TextBox21.Visible = True
            End Select
            ' Focus returns to MaskedTextBox1NPI after any entry, whatever the count.
            Me.ActiveControl = MaskedTextBox1NPI
            MaskedTextBox1NPI.Select()

        End If
    End Sub

    ''' <summary>
    ''' Start fields only check length and move to the matching end field. Hours are worked out when
    ''' Enter is pressed in the end field, so editing a start time alone does not refresh the hours.
    ''' </summary>
    Private Sub MaskedTextBox3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MaskedTextBox3.KeyPress

        If e.KeyChar = ChrW(Keys.Enter) Then

            e.Handled = True
            Dim horanormal As String = Trim(MaskedTextBox3.Text)
            Dim long2 As Integer
            long2 = horanormal.Length
            ' long2 is compared as a number here. The trimmed text must be at least five
            ' characters, as in "08:30". The message speaks of four digits because the separator
            ' also counts as a character.
            If long2 < "5" Or long2 = "1" Then
                MsgBox("LA HORA DEBE TENER 4 CIFRAS")
                Me.ActiveControl = MaskedTextBox3
                MaskedTextBox3.Select()

                Exit Sub
            End If
            Me.ActiveControl = MaskedTextBox4
            MaskedTextBox4.Select()
        End If
    End Sub

    ''' <summary>
    ''' Computes the hours of the first slot, from MaskedTextBox3 to MaskedTextBox4, and adds them
    ''' to the running total in Label33.
    ''' </summary>
    Private Sub MaskedTextBox4_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MaskedTextBox4.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then

            e.Handled = True

            Dim horanormal As String = Trim(MaskedTextBox4.Text)
            Dim long2 As Integer
            long2 = horanormal.Length
            If long2 < "5" Or long2 = "1" Then
                MsgBox("LA HORA DEBE TENER 4 CIFRAS")
                Me.ActiveControl = MaskedTextBox4
                MaskedTextBox4.Select()


                Exit Sub
            End If
            Dim trabajadas As Integer
            Dim Result As Integer
            ' If either mask is not full, no hours are computed and Result stays 0, so this slot
            ' counts as 0 in the total.
            If MaskedTextBox4.MaskFull = True And MaskedTextBox3.MaskFull = True Then
                Dim ho As Integer
                Dim mi As Integer
                Dim ho2 As Integer
                Dim mi2 As Integer


                ' The text is read as "HH:mm", with characters 1 and 2 as the hour and 4 and 5 as
                ' the minutes.
                Dim xsegundo As String = Mid(MaskedTextBox3.Text, 1, 2)
                Dim xsegundo1 As String = Mid(MaskedTextBox4.Text, 1, 2)
                Dim xsegundo2 As String = Mid(MaskedTextBox3.Text, 4, 2)
                Dim Inicio As Date = Format(MaskedTextBox3.Text, "Short Time")
                Dim Final As Date = Format(MaskedTextBox4.Text, "Short Time")
                If Final > Inicio Then


                    ' Example: 08:00 to 12:30 is 270 minutes, so 4.5 is shown. Result is an
                    ' Integer, so 4.5 is stored as 4 (round half to even), and the eight-hour
                    ' check and the total use that whole number.
                    TextBox18.Text = DateDiff(DateInterval.Minute, Inicio, Final) / 60
                    Result = DateDiff(DateInterval.Minute, Inicio, Final) / 60
                Else

                    ' An end that is not after the start, with a start hour above 12, is taken as
                    ' crossing midnight. Comparing the hours as text works because both have two
                    ' digits.
                    If xsegundo > "12" Then

                        ' This adds the whole hours left until midnight, then moves Inicio to
                        ' 00:mm so the rest is counted from midnight. Example: 22:30 to 06:00
                        ' gives 24 - 22 = 2, plus 00:30 to 06:00 = 5.5, for 7.5 in all. Minutes
                        ' other than 00, 15, 30 or 45 leave Inicio at the original start.
                        Dim resultj As Double = 24 - Mid(MaskedTextBox3.Text, 1, 2)
                        Select Case xsegundo2
                            Case "00"
                                Inicio = "00:00"

                            Case "15"
                                Inicio = "00:15"

                            Case "30"
                                Inicio = "00:30"

                            Case "45"
                                Inicio = "00:45"
                        End Select


                        TextBox18.Text = DateDiff(DateInterval.Minute, Inicio, Final) / 60 + resultj
                        Result = DateDiff(DateInterval.Minute, Inicio, Final) / 60 + resultj
                    Else


                        ' Here the start hour is 12 or less and the end is not after it. The field
                        ' shows start minus end, so 10:00 to 08:00 shows 2, but Result is not set
                        ' and stays 0.
                        TextBox18.Text = DateDiff(DateInterval.Minute, Final, Inicio) / 60
                    End If

                End If
            End If

            ' On failure the hours field is marked and focus goes back to the slot's start, while
            ' CONTAA2 and Label33 keep their previous values. No limit applies when CliNP is "531".
            If Result > 8 And CliNP <> "531" Then
                TextBox18.BackColor = Color.Coral
                MsgBox("NO SE PUEDEN PONER MAS DE 8 HORAS")
                MaskedTextBox3.Select()
                Cursor = Cursors.Default
                Exit Sub
            End If
            ' Each slot keeps its hours in its own variable, so pressing Enter again replaces this
            ' slot's share of the total instead of adding it twice.
            CONTAA2 = Result
            Label33.Visible = True
            Label33.Text = CONTAA2 + CONTAA

            ' Go on to the next slot if it is shown, otherwise leave the slot area for
            ' TextBox16NPI.
            If MaskedTextBox5.Visible = True Then
                Me.ActiveControl = MaskedTextBox5
                MaskedTextBox5.Select()
            Else
                Me.ActiveControl = TextBox16NPI
                TextBox16NPI.Select()
            End If
        End If
    End Sub

    Private Sub MaskedTextBox5_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MaskedTextBox5.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then

            e.Handled = True
            Dim horanormal As String = Trim(MaskedTextBox5.Text)
            Dim long2 As Integer
            long2 = horanormal.Length
            If long2 < "5" Or long2 = "1" Then
                MsgBox("LA HORA DEBE TENER 4 CIFRAS")
                Me.ActiveControl = MaskedTextBox5
                MaskedTextBox5.Select()


                Exit Sub
            End If

            Me.ActiveControl = MaskedTextBox6
            MaskedTextBox6.Select()

        End If
    End Sub

    Private Sub MaskedTextBox7_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MaskedTextBox7.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            Dim horanormal As String = Trim(MaskedTextBox7.Text)
            Dim long2 As Integer
            long2 = horanormal.Length
            If long2 < "5" Or long2 = "1" Then
                MsgBox("LA HORA DEBE TENER 4 CIFRAS")
                Me.ActiveControl = MaskedTextBox7
                MaskedTextBox7.Select()


                Exit Sub
            End If
            Me.ActiveControl = MaskedTextBox8
            MaskedTextBox8.Select()


        End If
    End Sub

    Private Sub MaskedTextBox9_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MaskedTextBox9.KeyPress


        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            Dim horanormal As String = Trim(MaskedTextBox9.Text)
            Dim long2 As Integer
            long2 = horanormal.Length
            If long2 < "5" Or long2 = "1" Then
                MsgBox("LA HORA DEBE TENER 4 CIFRAS")
                Me.ActiveControl = MaskedTextBox9
                MaskedTextBox9.Select()


                Exit Sub
            End If
            Me.ActiveControl = MaskedTextBox10
            MaskedTextBox10.Select()


        End If
    End Sub

    ''' <summary>
    ''' Save button. After the checks it writes one Restauracion row per unit of CantidadNPI, all
    ''' with the same IDPADRE and NEXO, as NuevaPeticionUsuario and RecepcionNuevaPeticion write
    ''' theirs, and reloads the grid of the user's last requests.
    ''' </summary>
    Private Sub PictureBox2NPI_Click(sender As Object, e As EventArgs) Handles PictureBox2NPI.Click
        If TextBox11NPI.Text = "" Or TextBox3NPI.Text = "" Or TextBox15NPI.Text = "" Then
            MsgBox("Falta el cliente, el subcliente o la categoria", MsgBoxStyle.Critical)
            Exit Sub
        End If
        If ComboBox4NPI.Text = "" Then
            MsgBox("Te falta poner el tipo de contrato")
            Exit Sub
        End If
        If MaskedTextBox1NPI.MaskFull = False Or MaskedTextBox2NPI.MaskFull = False Then
            MsgBox("LA HORA DEBE TENER 4 CIFRAS")
            Me.ActiveControl = MaskedTextBox1NPI
            Exit Sub
        End If
        If CheckBox2NPI.Checked = False And DateTimePicker2NPI.Value.Date < DateTimePicker1NPI.Value.Date Then
            MsgBox("NO PUEDE SER LA FECHA FINAL MENOR QUE LA INICIAL")
            Exit Sub
        End If
        If ComboBox4NPI.Text = "SUSTITUCION" And (TextBox1sus.Text = "" Or TextBox2sus.Text = "" Or TextBox4sus.Text = "") Then
            MsgBox("Hay que poner el DNI/NIE, el nombre y el motivo de la persona a sustituir")
            Exit Sub
        End If
        Dim Cantidad As Integer = Val(CantidadNPI.Text)
        If Cantidad < 1 Then
            MsgBox("Falta la cantidad")
            Exit Sub
        End If

        ' The hours are worked out again from the two masks, as the Enter in the exit time may
        ' not have been pressed; an exit before the entry runs past midnight.
        Dim Entrada As Date = Format(MaskedTextBox1NPI.Text, "Short Time")
        Dim Salida As Date = Format(MaskedTextBox2NPI.Text, "Short Time")
        Dim Minutos As Long = DateDiff(DateInterval.Minute, Entrada, Salida)
        If Minutos <= 0 Then Minutos = Minutos + 1440
        TextBox2NPI.Text = Minutos / 60

        Me.Cursor = Cursors.WaitCursor
        Dim dtDpto As New DataTable
        Dim dtIds As New DataTable
        Try
            Dim cmdDpto As New SqlCommand("SELECT IDDPTO FROM EnlaceDptoCat WHERE IDCATEGORIA = @cat", ConexionPrivavia)
            cmdDpto.Parameters.AddWithValue("@cat", TextBox15NPI.Text)
            Dim daDpto As New SqlDataAdapter(cmdDpto)
            daDpto.Fill(dtDpto)
            Dim cmdIds As New SqlCommand("SELECT ISNULL(MAX(IDPADRE),0) + 1 AS IDPADRE, ISNULL(MAX(NEXO),0) + 1 AS NEXO FROM Restauracion", ConexionPrivavia)
            Dim daIds As New SqlDataAdapter(cmdIds)
            daIds.Fill(dtIds)
        Catch ex As Exception
            MsgBox("Error al buscar y crear nuevas ID" & vbLf & ex.Message, MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        If dtDpto.Rows.Count > 0 Then
            IDDPTO = Convert.ToString(dtDpto.Rows(0)("IDDPTO"))
        End If
        nuevaIDP = Convert.ToInt32(dtIds.Rows(0)("IDPADRE"))
        nuevaIDX = Convert.ToInt32(dtIds.Rows(0)("NEXO"))

        ' A worker is only taken for a single-unit request; CONFIRMADO is S when there is one.
        Dim ConTrabajador As Boolean = Cantidad = 1 And Trim(ResTrabajadorTTINP & "") <> ""

        For i As Integer = 1 To Cantidad
            Dim cmdId As New SqlCommand("SELECT ISNULL(MAX(ID),0) + 1 AS ID FROM Restauracion", ConexionPrivavia)
            Dim daId As New SqlDataAdapter(cmdId)
            Dim dtId As New DataTable
            Dim cm As New SqlCommand("INSERT INTO Restauracion (ID, FECHAINICIO, FECHAFIN, FECHARECEPCION, HORAENTRADA, HORASALIDA, RECIBIDOPOR,
                    IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, CLIENTE, SUBCLIENTE, CATEGORIA, SALON, GRUPO, pedidopor, observaciones, CONFIRMADO, RESUELTA,
                    MODIFICADA, CONTABILIZADA, IDPADRE, NEXO, TIPOCONTRATO, horas, EMPRESA, CENTRO, DEPARTAMENTO, IDTRABAJADOR, TRABAJADOR, GUARDIA,
                    HORAENTRADA2, HORASALIDA2, HORAS2, FORMAPEDIDO, IDDPTO, PROYECTO, linea, contraserv, zona, zona2,
                    SUSNOMBRE, SUSDNI, SUSSS, SUSMOTIVO, IMPREVISTO, MOTIVOIMPREVISTO)
                    VALUES (@id, @fechainicio, @fechafin, @fecharecepcion, @horaentrada, @horasalida, @recibidopor,
                    @idcliente, @idsubcliente, @idcategoria, @cliente, @subcliente, @categoria, @salon, @grupo, @pedidopor, @observaciones, @confirmado, 'N',
                    'N', 'N', @idpadre, @nexo, @tipocontrato, @horas, @empresa, @centro, @departamento, @idtrabajador, @trabajador, @guardia,
                    @horaentrada, @horasalida, @horas, @formapedido, @iddpto, @proyecto, @linea, @contraserv, @zona, @zona2,
                    @susnombre, @susdni, @susss, @susmotivo, @imprevisto, @motivoimprevisto)", ConexionPrivavia)
            cm.Parameters.AddWithValue("@fechainicio", DateTimePicker1NPI.Value.Date)
            cm.Parameters.AddWithValue("@fechafin", If(CheckBox2NPI.Checked, CObj(DBNull.Value), DateTimePicker2NPI.Value.Date))
            cm.Parameters.AddWithValue("@fecharecepcion", Date.Now)
            cm.Parameters.AddWithValue("@horaentrada", MaskedTextBox1NPI.Text)
            cm.Parameters.AddWithValue("@horasalida", MaskedTextBox2NPI.Text)
            cm.Parameters.AddWithValue("@recibidopor", Trim(NOMBREACCESO))
            cm.Parameters.AddWithValue("@idcliente", TextBox11NPI.Text)
            cm.Parameters.AddWithValue("@idsubcliente", TextBox3NPI.Text)
            cm.Parameters.AddWithValue("@idcategoria", TextBox15NPI.Text)
            cm.Parameters.AddWithValue("@cliente", Trim(TextBox8NPI.Text))
            cm.Parameters.AddWithValue("@subcliente", Trim(TextBox9NPI.Text))
            cm.Parameters.AddWithValue("@categoria", Trim(TextBox10NPI.Text))
            cm.Parameters.AddWithValue("@salon", TextBox1NPI.Text)
            cm.Parameters.AddWithValue("@grupo", TextBox4NPI.Text)
            cm.Parameters.AddWithValue("@pedidopor", TextBox5NPI.Text)
            cm.Parameters.AddWithValue("@observaciones", TextBox6NPI.Text)
            cm.Parameters.AddWithValue("@confirmado", If(ConTrabajador, "S", "N"))
            cm.Parameters.AddWithValue("@idpadre", nuevaIDP)
            cm.Parameters.AddWithValue("@nexo", nuevaIDX)
            cm.Parameters.AddWithValue("@tipocontrato", ComboBox4NPI.Text)
            cm.Parameters.AddWithValue("@horas", TextBox2NPI.Text)
            cm.Parameters.AddWithValue("@empresa", Convert.ToString(ValorEmpresaNP))
            cm.Parameters.AddWithValue("@centro", Convert.ToString(valorCentroNP))
            cm.Parameters.AddWithValue("@departamento", Trim(VarIDDPTOUsuario & ""))
            cm.Parameters.AddWithValue("@idtrabajador", If(ConTrabajador, CObj(ResTrabajadorTTINP), DBNull.Value))
            cm.Parameters.AddWithValue("@trabajador", If(ConTrabajador, CObj(ResTrabajadorNP & ""), DBNull.Value))
            cm.Parameters.AddWithValue("@guardia", Guardia)
            cm.Parameters.AddWithValue("@formapedido", ComboBox3NPI.Text)
            cm.Parameters.AddWithValue("@iddpto", IDDPTO & "")
            cm.Parameters.AddWithValue("@proyecto", TextBoxproyNPI.Text)
            cm.Parameters.AddWithValue("@linea", VarLinea & "")
            cm.Parameters.AddWithValue("@contraserv", VarContraServ & "")
            cm.Parameters.AddWithValue("@zona", VarZona & "")
            cm.Parameters.AddWithValue("@zona2", Varzonafax & "")
            cm.Parameters.AddWithValue("@susnombre", TextBox2sus.Text)
            cm.Parameters.AddWithValue("@susdni", TextBox1sus.Text)
            cm.Parameters.AddWithValue("@susss", TextBox3sus.Text)
            cm.Parameters.AddWithValue("@susmotivo", TextBox4sus.Text)
            cm.Parameters.AddWithValue("@imprevisto", If(CheckBoximpre.Checked, "S", "N"))
            cm.Parameters.AddWithValue("@motivoimprevisto", TextBoximpre.Text)
            Dim da As New SqlDataAdapter(cm)
            Dim dt As New DataTable
            Try
                daId.Fill(dtId)
                nuevaID = Convert.ToInt32(dtId.Rows(0)("ID"))
                cm.Parameters.AddWithValue("@id", nuevaID)
                da.Fill(dt)
            Catch ex As Exception
                MsgBox("No se ha podido crear la peticion" & vbLf & ex.Message, MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
        Next

        MsgBox("Registro Añadido Correctamente")

        ' The grid keeps the Load query: the user's last 200 requests.
        dt4R.Rows.Clear()
        Dim cmd4R As New SqlCommand("SELECT top 200  ID, CLIENTE, SUBCLIENTE, CATEGORIA, FECHAINICIO, FECHAFIN,  HORAENTRADA, HORASALIDA, horas, SALON, 
                                    GRUPO, observaciones, pedidopor,TIPOCONTRATO, horascontrato,IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, EMPRESA,CENTRO,GUARDIA,departamento,proyecto,linea,contraserv,zona,zona2
                                    FROM Restauracion where RECIBIDOPOR = @recibidopor  ORDER BY FECHARECEPCION desc,  CLIENTE, SUBCLIENTE, HORAENTRADA", ConexionPrivavia)
        cmd4R.Parameters.AddWithValue("@recibidopor", Trim(NOMBREACCESO))
        Dim da4R As New SqlDataAdapter(cmd4R)
        Try
            da4R.Fill(dt4R)
        Catch ex As Exception
            MsgBox("No se ha podido mostrar los ultimos pedidos", MsgBoxStyle.Critical)
        End Try
        DataGridView1NPI.ClearSelection()

        ResTrabajadorNP = ""
        ResTrabajadorTTINP = ""
        TextBox7NPI.Text = ""
        TextBox16NPI.Text = ""
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Copy button. Puts the request selected in DataGridView1NPI back into the form, as
    ''' PictureBox4 does in RecepcionNuevaPeticion with a client's request, so it can be saved again
    ''' with other dates.
    ''' </summary>
    Private Sub PictureBox1NPI_Click(sender As Object, e As EventArgs) Handles PictureBox1NPI.Click
        If DataGridView1NPI.CurrentRow Is Nothing Then
            MsgBox("Ninguna petición seleccionada", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Dim fila As DataGridViewRow = DataGridView1NPI.CurrentRow
        ' Setting TextBox8NPI raises its client search, as it does in RecepcionNuevaPeticion.
        TextBox8NPI.Text = Trim(Convert.ToString(fila.Cells("CLIENTE").Value))
        TextBox9NPI.Text = Trim(Convert.ToString(fila.Cells("SUBCLIENTE").Value))
        TextBox10NPI.Text = Trim(Convert.ToString(fila.Cells("CATEGORIA").Value))
        CliNP = Trim(Convert.ToString(fila.Cells("IDCLIENTE").Value))
        TextBox11NPI.Text = CliNP
        CLI2 = Trim(Convert.ToString(fila.Cells("IDSUBCLIENTE").Value))
        TextBox3NPI.Text = CLI2
        CAT = Trim(Convert.ToString(fila.Cells("IDCATEGORIA").Value))
        TextBox15NPI.Text = CAT
        MaskedTextBox1NPI.Text = Trim(Convert.ToString(fila.Cells("HORAENTRADA").Value))
        MaskedTextBox2NPI.Text = Trim(Convert.ToString(fila.Cells("HORASALIDA").Value))
        TextBox2NPI.Text = Trim(Convert.ToString(fila.Cells("horas").Value))
        TextBox1NPI.Text = Trim(Convert.ToString(fila.Cells("SALON").Value))
        TextBox4NPI.Text = Trim(Convert.ToString(fila.Cells("GRUPO").Value))
        TextBox5NPI.Text = Trim(Convert.ToString(fila.Cells("pedidopor").Value))
        TextBox6NPI.Text = Trim(Convert.ToString(fila.Cells("observaciones").Value))
        TextBoxproyNPI.Text = Trim(Convert.ToString(fila.Cells("proyecto").Value))
        ComboBox4NPI.Text = Trim(Convert.ToString(fila.Cells("TIPOCONTRATO").Value))
        ValorEmpresaNP = Trim(Convert.ToString(fila.Cells("EMPRESA").Value))
        valorCentroNP = Trim(Convert.ToString(fila.Cells("CENTRO").Value))
        VarLinea = Trim(Convert.ToString(fila.Cells("linea").Value))
        VarContraServ = Trim(Convert.ToString(fila.Cells("contraserv").Value))
        VarZona = Trim(Convert.ToString(fila.Cells("zona").Value))
        Varzonafax = Trim(Convert.ToString(fila.Cells("zona2").Value))
        ListBox3NPI.Visible = False
        ListBox4NPI.Visible = False
        ListBox5NPI.Visible = False
        DateTimePicker1NPI.Select()
    End Sub

End Class
