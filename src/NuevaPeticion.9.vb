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
End Class
