' Handles the NuevaPeticion screen from the choice of company and centre through to saving
' requests in Restauracion. The guard checkbox rebuilds the company list and the centre combo, and
' sets the current company and centre in ValorEmpresaNP and valorCentroNP. Client search, category
' lookup, the inserts and the reload of the grid all read those two values. Many handlers pass
' this form's controls to routines in RecepcionNuevaPeticion. The Enter-key handlers move focus
' from field to field in the order the form expects. The save button checks the fields and writes
' one row per unit. The copy button puts a row from the grid back into the fields.
Imports System.Data.SqlClient

Partial Public Class NuevaPeticion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every change of the guard box, in either direction. Unless it leaves early, it ends
    ''' by reloading the companies and centres for the new state, so checking or unchecking the box
    ''' changes which centres ComboBox2NPIb offers.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxGuardiaNP.CheckedChanged


        Me.Cursor = Cursors.WaitCursor

        If CheckBoxGuardiaNP.Checked = True Then
            ' valor3 keeps the Yes/No answer in AsignacionVariables. Any answer other than Yes
            ' unchecks the box further down.
            AsignacionVariables.valor3 = (MsgBox("ZONA AMPLIADA: SE REGISTRAN TODOS LOS MOVIMIENTOS EN ESTE AREA", MsgBoxStyle.YesNo, "ESTA SEGURO ?"))
            If AsignacionVariables.valor3 = vbYes Then

                Dim infoInput As String
                ' InputBox returns an empty string on Cancel; with no reason the mode is switched
                ' back off, as when the question is declined, and nothing is logged.
                infoInput = InputBox("Escribe el motivo de porque pinchas guardia", "", "")
                If infoInput = "" Then
                    ' Unchecking the box inside its own handler raises CheckedChanged again with
                    ' the box clear. That nested run restores the plain caption and reloads the
                    ' lists before this Exit Sub returns.
                    CheckBoxGuardiaNP.Checked = False
                    Exit Sub
                End If

                CheckBoxGuardiaNP.Text = "Guardia Acceso " & AsignacionVariables.NOMBREACCESO

                CheckBoxGuardiaNP.ForeColor = Color.White
                ' The trace is written only on the confirmed path. It carries the typed reason and
                ' the company and centre chosen before the reload below.
                AsignacionVariables.GuardaTraza("2", "4", infoInput, Date.Now, AsignacionVariables.IDEmpleado, "0", "0", "0", AsignacionVariables.ValorEmpresaNP, AsignacionVariables.valorCentroNP)

                ' Emptying the client name and code makes the save checks refuse until a client is
                ' picked again.
                TextBox8NPI.Text = ""
                TextBox11NPI.Text = ""
            Else
                ' As with an empty reason, this raises the handler again with the box clear. When
                ' that nested run returns, this outer run also goes on to the reload below.
                CheckBoxGuardiaNP.Checked = False

            End If
        Else
            CheckBoxGuardiaNP.Text = "Guardia"
            CheckBoxGuardiaNP.ForeColor = Color.Black

        End If




        ' The connection is disposed at End Using, including on each Exit Sub inside the block. A
        ' failure to open is swallowed here and reported by the state check just after it.
        Using DCConexionPrivavia As New SqlClient.SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        Try
            DCConexionPrivavia.Open()
        Catch ex As Exception
        End Try
        If DCConexionPrivavia.State = ConnectionState.Open Then
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If


        Dim sqlEmpresas = ""
        ' Users marked N see only the companies in their own DETALLEEMPLEADOS rows; anyone else
        ' sees every company. Both queries leave out companies 2, 7, 8 and 0 and list the highest
        ' number first.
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
        SqlCommandEmpresas.Parameters.AddWithValue("@IDEMPLEADO", AsignacionVariables.IDEmpleado)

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


        ' The list is rebuilt from scratch each time, with one listavvr per company that shows the
        ' name and carries the number.
        ListBoxempguvGC.Items.Clear()


        ListBoxempguvGC.ForeColor = Color.White
        Dim j3 As Integer

        For j3 = 0 To DT.Rows.Count - 1
            Dim lv1 As New listavvr
            lv1.CampoVisible = Convert.ToString(DT.Rows(j3)("epnombre"))
            lv1.CampoOculto = Convert.ToString(DT.Rows(j3)("EMPRESA"))
            ListBoxempguvGC.Items.Add(lv1)
            ' Each pass sets ValorEmpresaNP from row 0, so the current company becomes the
            ' highest-numbered one listed and the panel colour follows it. For example, rows 9, 6
            ' and 1 leave company 9 and DarkViolet panels. With no rows the loop does not run, and
            ' the previous company and colours stay.
            AsignacionVariables.ValorEmpresaNP = Convert.ToString(DT.Rows(0)("EMPRESA"))


            Dim vare = AsignacionVariables.ValorEmpresaNP

            ' Companies 1, 3, 4, 5, 6 and 9 each give the three panels their own colour; any other
            ' number gives white.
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
        ' Removing the handler before adding it keeps exactly one handler attached however many
        ' times the box is toggled. RemoveHandler on a handler that is not attached does nothing.
        RemoveHandler ListBoxempguvGC.DrawItem, AddressOf ListBoxempguvGC_DrawItem
        AddHandler ListBoxempguvGC.DrawItem, AddressOf ListBoxempguvGC_DrawItem


        Dim varempresax = AsignacionVariables.ValorEmpresaNP
        Dim SqlDatosCentro As String = ""
        ' There are three centre queries. A user marked N with the guard box checked gets every
        ' centre of their department within the company, skipping people at access level 700 or 7.
        ' A user marked N without the guard box gets only their own centres. Everyone else gets
        ' all centres linked to the company in DETALLECENTROS. The company number is joined into
        ' the query text rather than passed as a parameter.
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
        ' Both parameters are added whichever query text was chosen; the department code is
        ' trimmed first.
        SqlCommandDatos.Parameters.AddWithValue("@DPTO", Trim(AsignacionVariables.VarIDDPTOUsuario))
        SqlCommandDatos.Parameters.AddWithValue("@IDEMPLEADO", AsignacionVariables.IDEmpleado)
        Dim DTDatos As New DataTable
        Dim DADatos As New SqlClient.SqlDataAdapter(SqlCommandDatos)
        Try
            DADatos.Fill(DTDatos)
        Catch ex As Exception
            MsgBox("No se ha podido ver a que centros tienes acceso", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        Dim MatrizDatos(DTDatos.Rows.Count, 10)
        Dim CadenaDatos = ""
        Dim contfilas = 0
        Dim contcolumnas = 0

        If AsignacionVariables.varAutorizado = "N" Then
            ' Rows are stored from index 1, with column 1 holding the company and column 2 the
            ' centre. The first dimension has room for every row.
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
            ' The combo lists centres by name and keeps the centre id as its value. With the
            ' descending name order, the last name alphabetically comes first.
            .DataSource = DTDatos
            .DisplayMember = "ctrcentro"
            .ValueMember = "CENTRO"
            .Select()

        End With

        ComboBox2NPIb.DropDownStyle = ComboBoxStyle.DropDownList

        ' Read here so valorCentroNP matches the centre shown after the binding. With no centres,
        ' SelectedValue is Nothing.
        AsignacionVariables.valorCentroNP = ComboBox2NPIb.SelectedValue

        Me.Cursor = Cursors.Default
        End Using

    End Sub

    ''' <summary>
    ''' Keeps the current centre in step with the combo; the client search, the category lists and
    ''' the insert all read it.
    ''' </summary>
    Private Sub ComboBox2NPIb_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox2NPIb.SelectedIndexChanged
        AsignacionVariables.valorCentroNP = ComboBox2NPIb.SelectedValue
    End Sub
    ''' <summary>
    ''' Item type for ListBoxempguvGC. The list shows ToString, which is the company name, while
    ''' CampoOculto keeps the company number for whoever reads the selected item.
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
        ' The selected listavvr goes to ElegirEmpresa together with the panels, the centre combo
        ' and the client boxes it is given to change.
        RecepcionNuevaPeticion.ElegirEmpresa(Me, ListBoxempguvGC.SelectedItem, ValorEmpresaNP, ComboBox2NPIb,
            Panel2, Panel3, Panel5, TextBox8NPI, TextBox11NPI)
    End Sub

    Private Sub ComboBox3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox3NPI.KeyPress
        SaltarConEnter(e, ComboBox6NPI)
    End Sub

    Private Sub ComboBox6_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox6NPI.KeyPress
        SaltarConEnter(e, TextBox11NPI)
    End Sub

    ''' <summary>
    ''' Runs the client search once the text is three characters or longer. Shorter text leaves
    ''' ListBox3NPI with its previous rows.
    ''' </summary>
    Private Sub TextBox8_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox8NPI.TextChanged
        RecepcionNuevaPeticion.BuscarClientes(Me, ListBox3NPI, TextBox8NPI, ConexionPrivavia,
            ConexionSYDANIA, cadenitaA, ValorEmpresaNP, valorCentroNP)
    End Sub

    ''' <summary>
    ''' The next field depends on whether ComboBox5NPI is shown. When it is hidden, Enter skips to
    ''' TextBox6NPI.
    ''' </summary>
    Private Sub TextBox8_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox8NPI.KeyPress
        SaltarConEnter(e, If(ComboBox5NPI.Visible, CType(ComboBox5NPI, Control), TextBox6NPI))
    End Sub

    Private Sub ComboBox5_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox5NPI.SelectedIndexChanged
        ' Every change of the contract line reloads the categories for the current client, company
        ' and centre.
        RecepcionNuevaPeticion.ListarCategoriasDeLinea(Me, ComboBox5NPI, ListBox5NPI, ConexionSYDANIA, CliNP,
            ValorEmpresaNP, valorCentroNP)
    End Sub

    ''' <summary>
    ''' Fills the name, zone and fax zone of the picked sub-client, then loads job categories into
    ''' ListBox5NPI, through the active contract line for companies other than "1".
    ''' </summary>
    Private Sub ListBox4_Click(sender As Object, e As EventArgs) Handles ListBox4NPI.Click
        RecepcionNuevaPeticion.ElegirSubcliente(Me, ListBox4NPI, TextBox3NPI, TextBox9NPI, ListBox5NPI,
            ComboBox5NPI, ComboBox4NPI, DateTimePicker1NPI, ConexionPrivavia, ConexionSYDANIA, CliNP,
            ValorEmpresaNP, valorCentroNP)
    End Sub

    ''' <summary>
    ''' Picking a category stores its code in CAT and fills in its name. Only a successful lookup
    ''' hides the list and moves on to TextBox6NPI.
    ''' </summary>
    Private Sub ListBox5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox5NPI.Click
        ' SelectedValue is Nothing when no item is selected; If(CAT, "") then sends an empty code,
        ' so the parameter always carries a value.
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
            Exit Sub
        End Try
        ' With no match, the list stays open and focus stays where it is, so another category can
        ' be tried.
        If TablaSYDANIA.Rows.Count = 0 Then
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If
        ' Both CATE and TextBox10NPI get the name; TextBox10NPI is what the save writes as
        ' CATEGORIA, while the code in TextBox15NPI becomes IDCATEGORIA.
        CATE = Convert.ToString(TablaSYDANIA.Rows(0).Item("canombre"))
        TextBox10NPI.Text = Convert.ToString(TablaSYDANIA.Rows(0).Item("canombre"))
        Me.Cursor = System.Windows.Forms.Cursors.Default
        ListBox5NPI.Visible = False

        TextBox6NPI.Select()

    End Sub

    Private Sub ListBox5_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ListBox5NPI.KeyPress
        SaltarConEnter(e, TextBox6NPI)
    End Sub

    ''' <summary>
    ''' Enter moves focus to the next field instead of being typed, as on RecepcionNuevaPeticion; the
    ''' short Enter-key handlers of this screen run it with the field that follows.
    ''' </summary>
    Private Sub SaltarConEnter(e As KeyPressEventArgs, siguiente As Control)
        ' Chr(13) is the carriage return that Enter produces; marking it handled keeps the key out
        ' of the field. Any other key passes through unchanged.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            Me.ActiveControl = siguiente
            siguiente.Select()
        End If
    End Sub

    Private Sub TextBox4_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4NPI.KeyPress
        SaltarConEnter(e, TextBoxproyNPI)
    End Sub

    Private Sub TextBox5_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox5NPI.KeyPress
        SaltarConEnter(e, ComboBox4NPI)
    End Sub

    Private Sub TextBox6_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox6NPI.KeyPress
        SaltarConEnter(e, TextBox1NPI)
    End Sub

    ''' <summary>
    ''' TextBox13NPI is the next stop only while it is visible; otherwise focus jumps to
    ''' TextBox5NPI.
    ''' </summary>
    Private Sub TextBoxproy_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBoxproyNPI.KeyPress
        SaltarConEnter(e, If(TextBox13NPI.Visible, CType(TextBox13NPI, Control), TextBox5NPI))
    End Sub

    Private Sub ComboBox4_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox4NPI.KeyPress
        SaltarConEnter(e, CantidadNPI)
    End Sub

    Private Sub Cantidad_KeyPress(sender As Object, e As KeyPressEventArgs) Handles CantidadNPI.KeyPress
        SaltarConEnter(e, DateTimePicker1NPI)
    End Sub

    Private Sub DateTimePicker1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DateTimePicker1NPI.KeyPress
        SaltarConEnter(e, DateTimePicker2NPI)
    End Sub

    Private Sub DateTimePicker2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DateTimePicker2NPI.KeyPress
        SaltarConEnter(e, MaskedTextBox1NPI)
    End Sub

    ''' <summary>
    ''' Checked means an open-ended request. The end date is hidden, the save skips its date-order
    ''' check and FECHAFIN is stored as null.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox2NPI.CheckedChanged
        If CheckBox2NPI.Checked = True Then
            DateTimePicker2NPI.Visible = False
        Else
            DateTimePicker2NPI.Visible = True

        End If
    End Sub

    Private Sub TextBox16_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox16NPI.KeyPress
        ' Worker search. It is given ResTrabajadorTTINP and ResTrabajadorNP, which the save reads
        ' as the worker id and name.
        RecepcionNuevaPeticion.BuscarTrabajador(Me, e, ListBox1NPI, TextBox16NPI, TextBox7NPI,
            PictureBox2NPI, ValorEmpresaNP, ResTrabajadorTTINP, ResTrabajadorNP)
    End Sub

    Private Sub ListBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ListBox1NPI.KeyPress
        SaltarConEnter(e, PictureBox2NPI)
    End Sub

    Private Sub TextBox17_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox17.KeyPress
        ' Enter handling for TextBox17 is delegated, along with the day's time masks and the four
        ' total boxes TextBox18 to TextBox21.
        RecepcionNuevaPeticion.PartesDeJornada(Me, e, TextBox17, MaskedTextBox1NPI, MaskedTextBox3, MaskedTextBox4, MaskedTextBox5,
            MaskedTextBox6, MaskedTextBox7, MaskedTextBox8, MaskedTextBox9, MaskedTextBox10, TextBox18, TextBox19, TextBox20, TextBox21)
    End Sub

    ''' <summary>
    ''' Handles Enter in a start-time mask. A trimmed text shorter than five characters is refused
    ''' and focus stays on the start mask; otherwise focus moves to its end mask. Other keys are
    ''' left alone.
    ''' </summary>
    Private Sub HoraDeInicio(e As KeyPressEventArgs, inicio As MaskedTextBox, fin As MaskedTextBox)
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            Dim horanormal As String = Trim(inicio.Text)
            Dim long2 As Integer
            long2 = horanormal.Length
            ' The length is compared as a number, so four characters or fewer fail and a
            ' five-character text such as 08:00 passes.
            If long2 < "5" Or long2 = "1" Then
                MsgBox("LA HORA DEBE TENER 4 CIFRAS")
                Me.ActiveControl = inicio
                inicio.Select()
                Exit Sub
            End If
            Me.ActiveControl = fin
            fin.Select()
        End If
    End Sub

    Private Sub MaskedTextBox3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MaskedTextBox3.KeyPress
        HoraDeInicio(e, MaskedTextBox3, MaskedTextBox4)
    End Sub

    Private Sub MaskedTextBox4_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MaskedTextBox4.KeyPress
        ' The end of the first span goes to HorasPrimerTramo instead of the plain start check. It
        ' also receives the next start mask, Label33, TextBox18 and the client.
        RecepcionNuevaPeticion.HorasPrimerTramo(Me, e, MaskedTextBox3, MaskedTextBox4, MaskedTextBox5,
            Label33, TextBox18, TextBox16NPI, CliNP)
    End Sub

    Private Sub MaskedTextBox5_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MaskedTextBox5.KeyPress
        HoraDeInicio(e, MaskedTextBox5, MaskedTextBox6)
    End Sub

    Private Sub MaskedTextBox7_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MaskedTextBox7.KeyPress
        HoraDeInicio(e, MaskedTextBox7, MaskedTextBox8)
    End Sub

    Private Sub MaskedTextBox9_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MaskedTextBox9.KeyPress
        HoraDeInicio(e, MaskedTextBox9, MaskedTextBox10)
    End Sub

    ''' <summary>
    ''' Save button. After the checks it writes one Restauracion row per unit of CantidadNPI, all
    ''' with the same IDPADRE and NEXO, as NuevaPeticionUsuario and RecepcionNuevaPeticion write
    ''' theirs, and reloads the grid of the user's last requests.
    ''' </summary>
    Private Sub PictureBox2NPI_Click(sender As Object, e As EventArgs) Handles PictureBox2NPI.Click
        ' The checks run in this order, and the first failure stops the save with nothing written:
        ' client, subclient and category codes, contract type, both times complete, dates in
        ' order, substitution data for SUSTITUCION, and finally quantity.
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
        ' Val reads the leading number, so empty or non-numeric text gives 0 and is refused, while
        ' "3 uds" gives 3.
        Dim Cantidad As Integer = Val(CantidadNPI.Text)
        If Cantidad < 1 Then
            MsgBox("Falta la cantidad")
            Exit Sub
        End If

        ' The hours are worked out again from the two masks, as the Enter in the exit time may
        ' not have been pressed; an exit before the entry runs past midnight.
        Dim Entrada As Date = Format(MaskedTextBox1NPI.Text, "Short Time")
        Dim Salida As Date = Format(MaskedTextBox2NPI.Text, "Short Time")
        ' For example, 22:00 to 02:00 is -1200 minutes; adding 1440 gives 240 minutes, or 4 hours.
        ' Equal times count as a full 24 hours.
        Dim Minutos As Long = DateDiff(DateInterval.Minute, Entrada, Salida)
        If Minutos <= 0 Then Minutos = Minutos + 1440
        TextBox2NPI.Text = Minutos / 60

        Me.Cursor = Cursors.WaitCursor
        Dim dtDpto As New DataTable
        Dim dtIds As New DataTable
        Try
            ' IDDPTO comes from the category's department link; when the category has none, the
            ' value already held is kept.
            Dim cmdDpto As New SqlCommand("SELECT IDDPTO FROM EnlaceDptoCat WHERE IDCATEGORIA = @cat", ConexionPrivavia)
            cmdDpto.Parameters.AddWithValue("@cat", TextBox15NPI.Text)
            Dim daDpto As New SqlDataAdapter(cmdDpto)
            daDpto.Fill(dtDpto)
            ' IDPADRE and NEXO are read once, as the table maximum plus one (1 on an empty table),
            ' and every row of this save shares them.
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
            ' The row ID is read again before each insert, so three units get three IDs, each one
            ' above the highest ID present at that moment.
            Dim cmdId As New SqlCommand("SELECT ISNULL(MAX(ID),0) + 1 AS ID FROM Restauracion", ConexionPrivavia)
            Dim daId As New SqlDataAdapter(cmdId)
            Dim dtId As New DataTable
            ' RESUELTA, MODIFICADA and CONTABILIZADA start as N. The entry, exit and hours values
            ' are each written twice, into the first-span and second-span columns.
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
            cm.Parameters.AddWithValue("@horas", Minutos / 60)
            cm.Parameters.AddWithValue("@empresa", ValorEmpresaNP)
            cm.Parameters.AddWithValue("@centro", valorCentroNP)
            ' Appending "" turns Nothing into an empty string, so AddWithValue always has a value;
            ' the same pattern is used for IDDPTO, line, contract service and both zones.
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
                ' The ID query and the insert run in the same Try. A failure shows the error and
                ' stops; rows written by earlier passes stay, and the grid is not reloaded.
                daId.Fill(dtId)
                nuevaID = Convert.ToInt32(dtId.Rows(0)("ID"))
                cm.Parameters.AddWithValue("@id", nuevaID)
                ' Fill is what executes the INSERT; dt receives no rows.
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

        ' The worker is cleared after each save, so the next save has no worker until one is
        ' searched for again.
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
        ' The codes go both to the boxes the save checks and to CliNP, CLI2 and CAT, which the
        ' subclient and category routines read.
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
        ' The company and centre switch to those of the copied row, while ListBoxempguvGC and
        ' ComboBox2NPIb keep showing their previous choice.
        ValorEmpresaNP = Trim(Convert.ToString(fila.Cells("EMPRESA").Value))
        valorCentroNP = Trim(Convert.ToString(fila.Cells("CENTRO").Value))
        VarLinea = Trim(Convert.ToString(fila.Cells("linea").Value))
        VarContraServ = Trim(Convert.ToString(fila.Cells("contraserv").Value))
        VarZona = Trim(Convert.ToString(fila.Cells("zona").Value))
        Varzonafax = Trim(Convert.ToString(fila.Cells("zona2").Value))
        ' The start and end dates, quantity and worker are not copied, so focus goes to the start
        ' date, ready for new dates.
        ListBox3NPI.Visible = False
        ListBox4NPI.Visible = False
        ListBox5NPI.Visible = False
        DateTimePicker1NPI.Select()
    End Sub

End Class
