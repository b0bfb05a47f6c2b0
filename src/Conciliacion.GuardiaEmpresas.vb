' Lets the user switch the reconciliation form into guard mode and pick a company, and reloads the
' company list and centre combo to match. The checkbox handler confirms the switch, records a
' trace with the reason given, then fills ListBoxempVCON with companies and ComboBox2 with the
' centres of one company. The click handler takes the company picked in that list and refills
' ComboBox2 with that company's centres. Both handlers open their own connection and pick one of
' three query texts from varAutorizado and the checkbox state. They share valorEmpresaVCOn,
' valorcentrovcon and primercentro, and the click handler expects the listavvr items that the
' checkbox handler adds.
Imports System.Data.SqlClient
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports BelteLio.AsignacionVariables

Partial Public Class Conciliacion
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs on every change of Checked, including the ones this handler makes itself, so setting
    ''' Checked to False inside it starts a nested run of the whole handler.
    ''' </summary>
    Private Sub CheckBoxguardia_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxguardia.CheckedChanged
        Cursor = Cursors.WaitCursor

        ' Turning guard on needs a Yes to the confirmation and a non-empty reason. Turning it off
        ' only resets the caption and colour before the lists reload.
        If CheckBoxguardia.Checked = True Then
            ' Any answer other than Yes unchecks the box.
            valor3 = MsgBox("ZONA AMPLIADA: SE REGISTRAN TODOS LOS MOVIMIENTOS EN ESTE AREA", MsgBoxStyle.YesNo, "ESTA SEGURO ?")
            If valor3 = vbYes Then
                Dim motivo As String
                ' InputBox returns an empty string both on Cancel and on an empty entry, so either
                ' one aborts the switch.
                motivo = InputBox("Escribe el motivo de porque pinchas guardia", "", "")
                If motivo = "" Then
                    ' The nested CheckedChanged run reloads the lists for the unchecked state, and
                    ' Exit Sub then stops this outer run from loading them a second time.
                    CheckBoxguardia.Checked = False
                    Exit Sub
                End If
                CheckBoxguardia.Text = "Guardia Acceso " & NOMBREACCESO
                CheckBoxguardia.ForeColor = Color.White

                ' The trace takes the reason, the current time, the employee and the company and
                ' centre still selected before the reload below.
                GuardaTraza("2", "4", motivo, Date.Now, IDEmpleado, "0", "0", "0", valorEmpresaVCOn, valorcentrovcon)
            Else
                ' No Exit Sub follows here, so once the nested run finishes, this run goes on and
                ' reloads the lists again with Checked now False.
                CheckBoxguardia.Checked = False
            End If

        Else
            CheckBoxguardia.Text = "Guardia"
            CheckBoxguardia.ForeColor = Color.Black
        End If

        Dim conex As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        Dim Sqlempresas As String
        Dim empresas As String
        ' Errors from Open are swallowed; the State test below decides whether to go on.
        Try
            conex.Open()
        Catch ex As Exception
        End Try
        If conex.State = ConnectionState.Open Then
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            Cursor = Cursors.Default
            Return
        End If


        Sqlempresas = ""
        ' With varAutorizado "N", guard on lists the companies of every employee in the user's
        ' department whose NivelAcceso is neither 700 nor 7. Guard off lists only this employee's
        ' companies. Any other varAutorizado lists every company in empres. All three exclude
        ' codes 2, 7, 8 and 0 and sort by company code, highest first.
        If varAutorizado = "N" Then
            If CheckBoxguardia.Checked = True Then

                Sqlempresas = "SELECT DETALLEEMPLEADOS.EMPRESA,epnombre FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join no3001.dbo.empres on DETALLEEMPLEADOS.EMPRESA = epempresa
        inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO
        where DETALLEEMPLEADOS.EMPRESA not in (2,7,8,0) and DPTO = @dpto AND (NivelAcceso <> 700 AND NivelAcceso <> 7)
         group by DETALLEEMPLEADOS.EMPRESA,epnombre order by DETALLEEMPLEADOS.EMPRESA desc"

            Else
                Sqlempresas = "SELECT EMPRESA,epnombre FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join no3001.dbo.empres on EMPRESA = epempresa
        where EMPRESA not in (2,7,8,0) and IDEMPLEADO = @idempleado 
         group by EMPRESA,epnombre order by EMPRESA desc"

            End If
        Else
            Sqlempresas = "SELECT epempresa as EMPRESA,epnombre FROM no3001.dbo.empres 
        where epempresa not in (2,7,8,0) 
        group by epempresa,epnombre order by epempresa desc"


        End If
        empresas = ""
        Dim comando As New SqlCommand(Sqlempresas, conex)
        ' Both parameters are added whichever text was chosen, so one command setup serves all
        ' three queries.
        comando.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))
        comando.Parameters.AddWithValue("@idempleado", IDEmpleado)
        Dim dt As New DataTable
        Dim adaptador As New SqlDataAdapter(comando)
        Try

            adaptador.Fill(dt)
        Catch ex As Exception
            MsgBox("No se ha podido ver a que empresas tienes acceso" & vbLf & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            conex.Close()
            Cursor = Cursors.Default
            Return
        End Try
        Dim puntero2 As Integer
        If varAutorizado = "N" Then
            ' Builds a comma-joined code list only when more than one company comes back. For
            ' example, rows 9, 5, 1 give "9,5,1", and a single row leaves it empty.
            If dt.Rows.Count > 1 Then
                For puntero2 = 0 To dt.Rows.Count - 1
                    If empresas = "" Then
                        empresas = Convert.ToString(dt.Rows(puntero2)("EMPRESA"))
                    Else
                        empresas = empresas & "," & Convert.ToString(dt.Rows(puntero2)("EMPRESA"))
                    End If
                Next
            End If

        End If


        ' Each list item is a listavvr: the company name is shown and the code is kept in
        ' CampoOculto for the click handler.
        Me.ListBoxempVCON.Items.Clear()
        ListBoxempVCON.ForeColor = Color.White
        For F = 0 To dt.Rows.Count - 1
            Dim item0 As New listavvr
            item0.CampoVisible = Convert.ToString(dt.Rows(F)("epnombre"))
            item0.CampoOculto = Convert.ToString(dt.Rows(F)("EMPRESA"))
            Me.ListBoxempVCON.Items.Add(item0)

            ' Always reads row 0, so after the loop valorEmpresaVCOn is the first company in
            ' descending order. Rows 9, 5, 1 give "9" and violet panels. With no rows the loop is
            ' skipped and the old company and colours stay.
            valorEmpresaVCOn = Convert.ToString(dt.Rows(0)("EMPRESA"))

            ' Company codes 1, 3, 4, 5, 6 and 9 each have a panel colour and any other code gives
            ' white. The click handler repeats this table, so a change to one should go into both.
            Select Case valorEmpresaVCOn
                Case 1
                    Panel1.BackColor = Color.DarkGreen
                    Panel3.BackColor = Color.DarkGreen
                    Panel5.BackColor = Color.DarkGreen
                Case 3
                    Panel1.BackColor = Color.DimGray
                    Panel3.BackColor = Color.DimGray
                    Panel5.BackColor = Color.DimGray
                Case 4
                    Panel1.BackColor = Color.SaddleBrown
                    Panel3.BackColor = Color.SaddleBrown
                    Panel5.BackColor = Color.SaddleBrown
                Case 5
                    Panel1.BackColor = Color.DarkBlue
                    Panel3.BackColor = Color.DarkBlue
                    Panel5.BackColor = Color.DarkBlue
                Case 6
                    Panel1.BackColor = Color.Crimson
                    Panel3.BackColor = Color.Crimson
                    Panel5.BackColor = Color.Crimson
                Case 9
                    Panel1.BackColor = Color.DarkViolet
                    Panel3.BackColor = Color.DarkViolet
                    Panel5.BackColor = Color.DarkViolet
                Case Else
                    Panel1.BackColor = Color.White
                    Panel3.BackColor = Color.White
                    Panel5.BackColor = Color.White
            End Select

        Next
        ListBoxempVCON.Select()
        ListBoxempVCON.DrawMode = DrawMode.OwnerDrawFixed
        ' Removing the handler before adding it keeps repeated toggles from attaching
        ' ListBoxempVCO_DrawItem more than once. RemoveHandler does nothing when the handler is
        ' not attached.
        RemoveHandler ListBoxempVCON.DrawItem, AddressOf ListBoxempVCO_DrawItem
        AddHandler ListBoxempVCON.DrawItem, New DrawItemEventHandler(AddressOf ListBoxempVCO_DrawItem)
        '///////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////

        Dim SqlCentrosI As String
        Dim valorEmpresaVCOn1

        ' The centre query for authorised users filters on this copy of the company picked above.
        valorEmpresaVCOn1 = valorEmpresaVCOn

        SqlCentrosI = ""
        If varAutorizado = "N" Then
            If CheckBoxguardia.Checked = True Then

                ' Centres are loaded only for the single company in valorEmpresaVCOn, using the
                ' same three-way choice and the same department and NivelAcceso filters as the
                ' company query.
                SqlCentrosI = "Select DETALLEEMPLEADOS.empresa,DETALLEEMPLEADOS.CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = DETALLEEMPLEADOS.CENTRO
        inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO
        where DETALLEEMPLEADOS.EMPRESA in (" & valorEmpresaVCOn & ") and DPTO = @dpto AND (NivelAcceso <> 700 AND NivelAcceso <> 7)
        group by DETALLEEMPLEADOS.empresa, DETALLEEMPLEADOS.CENTRO, ctrcentro order by ctrcentro desc"

            Else
                SqlCentrosI = "SELECT empresa,CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = CENTRO
        where EMPRESA in (" & valorEmpresaVCOn & ") and IDEMPLEADO = @idempleado 
        group by empresa,CENTRO,ctrcentro order by ctrcentro desc"
            End If
        Else
            SqlCentrosI = "SELECT ctrid as CENTRO,ctrcentro FROM  centro 
        inner join DETALLECENTROS ON DETCCENTRO = ctrid
        where DETCEMPRESA in (" & valorEmpresaVCOn1 & ") 
        group by ctrid,ctrcentro order by ctrcentro desc"
        End If
        Dim comando4 As New SqlCommand(SqlCentrosI, conex)
        comando4.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))
        comando4.Parameters.AddWithValue("@idempleado", IDEmpleado)
        Dim dt4 As New DataTable
        Dim adaptador4 As New SqlDataAdapter(comando4)
        Try
            adaptador4.Fill(dt4)
        Catch ex As Exception
            MsgBox("No se ha podido ver a que centros tienes acceso", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            conex.Close()
            Cursor = Cursors.Default
            Return
        End Try
        ' Rows run from 1 to the row count and columns 1 and 2 hold company and centre; index 0 is
        ' never filled.
        Dim empresascentros(dt4.Rows.Count, 10)
        Dim puntero As Integer
        puntero = 0
        Dim UbicacionCampoEmpresas As String
        UbicacionCampoEmpresas = ""
        Dim yy As Integer
        yy = 0
        If varAutorizado = "N" Then
            ' Here the pairs are copied only when more than one centre row comes back, so with one
            ' row puntero stays 0.
            If dt4.Rows.Count > 1 Then

                For X = 0 To dt4.Rows.Count - 1

                    puntero += 1
                    yy = 1
                    empresascentros(puntero, yy) = Convert.ToString(dt4.Rows(X)("EMPRESA"))
                    empresascentros(puntero, yy + 1) = Convert.ToString(dt4.Rows(X)("CENTRO"))


                Next
            End If

        End If

        ' Joins one clause per company/centre pair with OR. For employee 15 with pairs (9,3) and
        ' (9,4) it gives " (idempleado = '15' and centro = '3' and empresa = '9') or (idempleado =
        ' '15' and centro = '4' and empresa = '9')".
        For y = 1 To puntero

            If empresascentros(y, 1) <> "" Then
                If UbicacionCampoEmpresas = "" Then
                    UbicacionCampoEmpresas = " (idempleado = '" & IDEmpleado & "' and centro = '" & empresascentros(y, 2) & "' and empresa = '" & empresascentros(y, 1) & "')"
                Else
                    UbicacionCampoEmpresas = UbicacionCampoEmpresas & " or (idempleado = '" & IDEmpleado & "' and centro = '" & empresascentros(y, 2) & "' and empresa = '" & empresascentros(y, 1) & "')"
                End If
            End If

        Next
        ' With no pairs this yields " AND ()".
        UbicacionCampoEmpresas = " AND (" & UbicacionCampoEmpresas & ")"

        ' Binding the table selects its first row, so after ValueMember is set, SelectedValue is
        ' the CENTRO of the first centre in descending ctrcentro order. An empty table gives
        ' Nothing.
        ComboBox2.DataSource = dt4
        ComboBox2.DisplayMember = "ctrcentro"
        ComboBox2.ValueMember = "CENTRO"
        ComboBox2.Select()
        ComboBox2.DropDownStyle = ComboBoxStyle.DropDownList

        ' Both handlers set this to 1 after refilling the combo.
        primercentro = 1


        valorcentrovcon = ComboBox2.SelectedValue
        conex.Close()
        Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Reacts to a click on the company list: recolours the panels for the company picked and
    ''' reloads ComboBox2 with only that company's centres.
    ''' </summary>
    Private Sub ListBoxempVCO_Click(sender As Object, e As EventArgs) Handles ListBoxempVCON.Click
        Cursor = Cursors.WaitCursor
        elidVCOn = TryCast(ListBoxempVCON.SelectedItem, listavvr)
        ' A click that leaves no listavvr selected, such as on an empty list, changes nothing.
        If elidVCOn Is Nothing Then
            Cursor = Cursors.Default
            Exit Sub
        End If

        ' Company "1" first shows PasandoTrabajadores modally, then the selected item is read
        ' again once that dialog closes.
        If elidVCOn.CampoOculto = "1" Then
            PasandoTrabajadores.ShowDialog()
            elidVCOn = TryCast(ListBoxempVCON.SelectedItem, listavvr)
        End If

        ' The form-wide company becomes the clicked one. The two locals hold the same code for the
        ' two query shapes below.
        valorEmpresaVCOn = elidVCOn.CampoOculto
        Dim valorEmpresaVCOn1 As String
        valorEmpresaVCOn1 = elidVCOn.CampoOculto

        Dim valorEmpresaVCOn2 As String
        valorEmpresaVCOn2 = elidVCOn.CampoOculto

        ComboBox2.Select()

        Dim SqlCentrosI As String


        Select Case elidVCOn.CampoOculto
            Case 1
                Panel1.BackColor = Color.DarkGreen
                Panel3.BackColor = Color.DarkGreen
                Panel5.BackColor = Color.DarkGreen
            Case 3
                Panel1.BackColor = Color.DimGray
                Panel3.BackColor = Color.DimGray
                Panel5.BackColor = Color.DimGray
            Case 4
                Panel1.BackColor = Color.SaddleBrown
                Panel3.BackColor = Color.SaddleBrown
                Panel5.BackColor = Color.SaddleBrown
            Case 5
                Panel1.BackColor = Color.DarkBlue
                Panel3.BackColor = Color.DarkBlue
                Panel5.BackColor = Color.DarkBlue
            Case 6
                Panel1.BackColor = Color.Crimson
                Panel3.BackColor = Color.Crimson
                Panel5.BackColor = Color.Crimson
            Case 9
                Panel1.BackColor = Color.DarkViolet
                Panel3.BackColor = Color.DarkViolet
                Panel5.BackColor = Color.DarkViolet
            Case Else
                Panel1.BackColor = Color.White
                Panel3.BackColor = Color.White
                Panel5.BackColor = Color.White
        End Select

        SqlCentrosI = ""
        ' Same three query texts as in the checkbox handler, but filtered on the clicked company's
        ' code.
        If varAutorizado = "N" Then
            If CheckBoxguardia.Checked = True Then
                SqlCentrosI = "Select DETALLEEMPLEADOS.empresa,DETALLEEMPLEADOS.CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = DETALLEEMPLEADOS.CENTRO
        inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO
        where DETALLEEMPLEADOS.EMPRESA in (" & valorEmpresaVCOn1 & ") and DPTO = @dpto AND (NivelAcceso <> 700 AND NivelAcceso <> 7)
        group by DETALLEEMPLEADOS.empresa, DETALLEEMPLEADOS.CENTRO, ctrcentro order by ctrcentro desc"
            Else
                SqlCentrosI = "SELECT empresa,CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = CENTRO
        where EMPRESA in (" & valorEmpresaVCOn1 & ") and IDEMPLEADO = @idempleado 
        group by empresa,CENTRO,ctrcentro order by ctrcentro desc"
            End If
        Else
            SqlCentrosI = "SELECT ctrid as CENTRO,ctrcentro FROM  centro 
        inner join DETALLECENTROS ON DETCCENTRO = ctrid
        where DETCEMPRESA in (" & valorEmpresaVCOn2 & ") 
        group by ctrid,ctrcentro order by ctrcentro desc"
        End If


        ' Opened after the query text is built. Open errors are swallowed and the State test
        ' decides, as in the checkbox handler.
        Dim conex As New SqlConnection(CadenaConexionPrivavia)
        Try
            conex.Open()
        Catch ex As Exception
        End Try
        If conex.State = ConnectionState.Open Then
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            Cursor = Cursors.Default
            Return
        End If


        Dim comando As New SqlCommand(SqlCentrosI, conex)
        comando.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))
        comando.Parameters.AddWithValue("@idempleado", IDEmpleado)
        Dim dt1 As New DataTable
        Dim adaptador As New SqlDataAdapter(comando)
        Try
            adaptador.Fill(dt1)
        Catch ex As Exception
            MsgBox("No se ha podido ver a que centros tienes acceso", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            conex.Close()
            Cursor = Cursors.Default
            Return
        End Try
        Dim empresascentros(dt1.Rows.Count, 10)

        Dim puntero As Integer
        puntero = 0

        Dim UbicacionCampoEmpresas As String
        UbicacionCampoEmpresas = ""

        Dim yy As Integer
        yy = 0

        If varAutorizado = "N" Then
            ' This handler copies the company/centre pairs from a single row upward.
            If dt1.Rows.Count > 0 Then
                For X = 0 To dt1.Rows.Count - 1

                    puntero += 1
                    yy = 1
                    empresascentros(puntero, yy) = Convert.ToString(dt1.Rows(X)("EMPRESA"))
                    empresascentros(puntero, yy + 1) = Convert.ToString(dt1.Rows(X)("CENTRO"))

                Next
            End If
        End If


        For y = 1 To puntero

            If empresascentros(y, 1) <> "" Then
                If UbicacionCampoEmpresas = "" Then
                    UbicacionCampoEmpresas = " (idempleado = '" & IDEmpleado & "' and centro = '" & empresascentros(y, 2) & "' and empresa = '" & empresascentros(y, 1) & "')"
                Else
                    UbicacionCampoEmpresas = UbicacionCampoEmpresas & " or (idempleado = '" & IDEmpleado & "' and centro = '" & empresascentros(y, 2) & "' and empresa = '" & empresascentros(y, 1) & "')"
                End If
            End If

        Next
        ' The filter is built just as in the checkbox handler, and with no pairs it gives " AND
        ' ()".
        UbicacionCampoEmpresas = " AND (" & UbicacionCampoEmpresas & ")"

        ' Rebinding resets the selection to the first centre, which valorcentrovcon then takes.
        ComboBox2.DataSource = dt1
        ComboBox2.DisplayMember = "ctrcentro"
        ComboBox2.ValueMember = "CENTRO"
        ComboBox2.Select()
        ComboBox2.DropDownStyle = ComboBoxStyle.DropDownList


        'saber el valor del combo

        valorcentrovcon = ComboBox2.SelectedValue


        primercentro = 1

        ' The two text boxes are cleared after every company change.
        TextBox8con.Text = ""
        TextBox11con.Text = ""
        conex.Close()

        Cursor = Cursors.Default

    End Sub


    ''' <summary>
    ''' List item for the company list: CampoVisible holds the name and CampoOculto the company
    ''' code. ToString returns the name, which the ListBox uses as the item's text.
    ''' </summary>
    Public Class listavvr
        Public Property CampoVisible As String
        Public Property CampoOculto As String
        Public Overrides Function ToString() As String
            Return CampoVisible
        End Function
    End Class


    Partial Public Class CClassPDFPage
        Inherits iTextSharp.text.pdf.PdfPageEventHelper

    End Class
End Class
