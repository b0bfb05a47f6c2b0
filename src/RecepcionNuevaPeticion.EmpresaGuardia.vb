' Handles the choice of company and the guard option on the new-request reception form. A click on
' the company list passes the selected listavvr item and this form's controls to the shared
' ElegirEmpresa. That method stores the item's hidden value as the company, colours three panels
' by it and loads the centres the user may pick into a combo box. It then stores the first centre
' shown in valorCentroNP. The guard check box asks for confirmation and a reason before it
' relabels itself and, in some cases, records a trace with the current company and centre.
Imports System.Data.SqlClient

Partial Public Class RecepcionNuevaPeticion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Item type for list controls: ToString returns CampoVisible, so a ListBox shows that text,
    ''' while CampoOculto carries the company code that is read when the item is picked.
    ''' </summary>
    Public Class listavvr
        Property CampoVisible As String
        Property CampoOculto As String
        Public Overrides Function ToString() As String
            Return CampoVisible
        End Function
    End Class

    ''' <summary>
    ''' Passes this form's own controls, so ElegirEmpresa writes the company back into
    ''' valorEmpresacpcl by reference.
    ''' </summary>
    Private Sub ListBoxempguvGC_Click(sender As Object, e As EventArgs) Handles ListBoxempguvGC.Click
        ElegirEmpresa(Me, ListBoxempguvGC.SelectedItem, valorEmpresacpcl, ComboBox2RNPEx, Panel2, Panel3,
            Panel5, TextBox8RNPE, TextBox11RNPE)
    End Sub

    ''' <summary>
    ''' The company picked in ListBoxempguvGC, here and in NuevaPeticion (each screen hands over its
    ''' selected list item, company value and controls): colours the panels and lists the centres of
    ''' the company that the user may see. TEmpresa is the type of the screen's company value, written in place.
    ''' </summary>
    Friend Shared Sub ElegirEmpresa(Of TEmpresa)(pantalla As Form, elidNPC As Object,
            ByRef valorEmpresacpcl As TEmpresa, ComboBox2RNPEx As ComboBox, Panel2 As Panel, Panel3 As Panel,
            Panel5 As Panel, TextBox8RNPE As TextBox, TextBox11RNPE As TextBox)
        ' A click on empty list space leaves SelectedItem as Nothing, and returning here keeps the
        ' previous company and centre.
        If elidNPC Is Nothing Then Exit Sub
        pantalla.Cursor = Cursors.WaitCursor
        ' elidNPC is typed Object, so CampoOculto is resolved at run time and the item must expose
        ' that property. For company "1" the PasandoTrabajadores dialog is shown modally, and the
        ' rest runs only after it closes.
        If elidNPC.CampoOculto = "1" Then
            PasandoTrabajadores.ShowDialog()
        End If
        valorEmpresacpcl = elidNPC.CampoOculto
        Dim listaempresas As String = elidNPC.CampoOculto
        Dim listaempresasmast As String = elidNPC.CampoOculto
        ComboBox2RNPEx.Select()
        ' The hidden value is compared with numbers, so "3" matches Case 3 and gives dim grey
        ' panels, while a code with no case, such as "2", gives white.
        Select Case elidNPC.CampoOculto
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
        Dim consultalistacentros As String = ""
        ' Each comma-separated code gets its own parameter name, so the codes go into the query as
        ' parameters rather than as SQL text; for "3" the values are {"3"} and the IN list is
        ' "@empresa0".
        Dim valoresEmpresas() As String = If(listaempresas, "").Split(","c)
        Dim parametrosEmpresas(valoresEmpresas.Length - 1) As String
        For p As Integer = 0 To valoresEmpresas.Length - 1
            parametrosEmpresas(p) = "@empresa" & p
        Next
        Dim listaParametrosEmpresas As String = String.Join(",", parametrosEmpresas)
        ' With varAutorizado "N", only centres where this employee has a detail row for the
        ' company are listed; otherwise every centre linked to the company in DETALLECENTROS is
        ' listed. Both queries return CENTRO and ctrcentro, which the combo box binds to, sorted
        ' by centre name descending.
        If varAutorizado = "N" Then
            consultalistacentros = "SELECT empresa,CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = CENTRO
        where EMPRESA in (" & listaParametrosEmpresas & ") and IDEMPLEADO = @idempleado 
        group by empresa,CENTRO,ctrcentro order by ctrcentro desc"
        Else
            consultalistacentros = "SELECT ctrid as CENTRO,ctrcentro FROM  centro 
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
        command2 = New SqlCommand(consultalistacentros, cn1)
        ' @idempleado is added for both queries, although only the first one refers to it.
        command2.Parameters.AddWithValue("@idempleado", IDEmpleado)
        For p As Integer = 0 To valoresEmpresas.Length - 1
            command2.Parameters.AddWithValue(parametrosEmpresas(p), valoresEmpresas(p).Trim())
        Next
        Dim result2 As DataTable
        Dim adapter2 As SqlDataAdapter
        result2 = New DataTable()
        adapter2 = New SqlDataAdapter(command2)
        ' If the query fails, the cursor is restored and the combo box keeps its previous list.
        Try
            adapter2.Fill(result2)
        Catch ex As Exception
            MsgBox("No se ha podido ver a que centros tienes acceso", MsgBoxStyle.Critical)
            pantalla.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' Rows are filled from index 1, with column 1 holding the company and column 2 the centre.
        ' With two result rows, cells (1,1), (1,2), (2,1) and (2,2) are set and contfilazona ends
        ' at 2; the rows stay empty unless varAutorizado is "N".
        Dim consultatrazazona(result2.Rows.Count, 10)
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

        ' Builds one quoted idempleado/centro/empresa condition per filled row, joins them with
        ' "or", and then wraps the whole in " AND ( )".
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

        ' Binding the table selects its first row, so the value read below is the first centre in
        ' descending name order.
        With ComboBox2RNPEx
            .DataSource = result2
            .DisplayMember = "ctrcentro"
            .ValueMember = "CENTRO"
            .Select()
        End With
        ' DropDownList stops free typing, so the centre can only be one of the bound rows.
        ComboBox2RNPEx.DropDownStyle = ComboBoxStyle.DropDownList

        valorCentroNP = ComboBox2RNPEx.SelectedValue
        TextBox8RNPE.Text = ""
        TextBox11RNPE.Text = ""
        cn1.Close()
        pantalla.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Guard mode starts only after a Yes and a non-empty reason. Setting Checked to False inside
    ''' this handler raises CheckedChanged again, and that second call takes the Else branch, which
    ''' restores the "Guardia" label, black text and the default cursor.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxGuardiaNPC.CheckedChanged
        Cursor = Cursors.WaitCursor
        If CheckBoxGuardiaNPC.Checked = True Then
            valor3 = MsgBox("ZONA AMPLIADA: SE REGISTRAN TODOS LOS MOVIMIENTOS EN ESTE AREA", MsgBoxStyle.YesNo, "ESTA SEGURO ?")
            If valor3 = vbYes Then
                ' InputBox returns "" on Cancel; with no reason the box is unchecked again, as
                ' when the question is declined, and nothing is logged.
                Dim valor = InputBox("Escribe el motivo de porque pinchas guardia", "", "")
                If valor = "" Then
                    CheckBoxGuardiaNPC.Checked = False
                    Exit Sub
                End If
                CheckBoxGuardiaNPC.Text = "Guardia Acceso " & NOMBREACCESO
                CheckBoxGuardiaNPC.ForeColor = Color.White
                ' The trace is written only when varAutorizado is "N" and VarAcceso is not "7". It
                ' carries the typed reason and this form's current company and centre.
                If varAutorizado = "N" And VarAcceso <> "7" Then
                    GuardaTraza("2", "4", valor, Date.Now, IDEmpleado, "0", "0", "0", valorEmpresacpcl, valorCentroCPcl)
                End If
            Else
                CheckBoxGuardiaNPC.Checked = False
            End If
        Else
            ' Unchecking needs no confirmation and logs nothing.
            CheckBoxGuardiaNPC.Text = "Guardia"
            CheckBoxGuardiaNPC.ForeColor = Color.Black
        End If
        Cursor = Cursors.Default
    End Sub

End Class
