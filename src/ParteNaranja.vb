' Lists the hour and room quantities recorded in PISOS against daily-contract RESTAURACION rows
' for a chosen company, branch and date range. DataGridView1 shows them line by line, and
' ResumenParteNaranja shows them summed per worker and labor. Load fills the colour-coded company
' list and the branch combo for the first company, and a click on a company reloads the branches.
' The worker, client and subclient pickers keep their codes in shared variables (TTIALD, Cli,
' CLI2) and in text boxes, which Button1 and Button2 turn into extra WHERE conditions, so Load
' must have run before either search and its scope depends on varAutorizado, VarAcceso, IDEmpleado
' and the Guardia checkbox.
Imports System.Data.SqlClient
Imports System.Globalization.CultureInfo
Imports System.Globalization.DateTimeFormatInfo
Imports System.Deployment.Application
Public Class ParteNaranja
    Dim dt4 As New DataTable
    Dim dt As New DataTable
    Dim dt8 As New DataTable
    Dim dt8p As New DataTable
    Dim dtLimpia As New DataTable
    Dim dtLimpia2 As New DataTable
    Dim dtLimpia3 As New DataTable
    Dim dt8X As New DataTable
    Dim dt8X2 As New DataTable
    Dim cadenita = ""
    Dim cadenita3 = ""
    Dim cadenita2 = ""
    Dim contaCOM3 As Integer = 0
    Dim BotConfirma As New DataGridViewImageColumn
    Dim BotASIGNAR As New DataGridViewImageColumn
    Dim BotMODIFICAR As New DataGridViewImageColumn
    Dim BotELIMINAR As New DataGridViewImageColumn
    Dim BotDIARIO As New DataGridViewImageColumn
    Dim SePuedeMod As String
    Dim VERD
    Dim SUMA As Integer
    Dim SUMA2 As Integer
    Dim VERD2
    Dim contaCOM2 As Integer = 0
    Dim contaCOM2B As Integer = 0
    Dim contaCOM2C As Integer = 0
    Dim cell As DataGridViewCheckBoxCell
    Dim FECHAPETI As String
    Dim FechaSalida2 As String
    Dim TotalHoras As New DataGridViewTextBoxColumn
    Dim totalMarca As Double = 0
    Dim totalConf As Double = 0
    Dim totalMarca2 As Double = 0
    Dim totalConf2 As Double = 0
    Dim totalSin As Double = 0
    Dim totalLpz As Double = 0
    Dim CODI = ""
    ''' <summary>
    ''' Both connections live as long as the form and are shared by most handlers. They are only
    ''' handed to SqlDataAdapter.Fill, which opens a closed connection for the call and closes it
    ''' again, so no handler here opens them explicitly.
    ''' </summary>
    Dim ConexionSYDANIA As New SqlConnection(CadenaConexionSYDANIA)
    Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
    ''' <summary>
    ''' Item type for ListBoxempguvGC. ToString returns CampoVisible, so the list shows the company
    ''' name, while CampoOculto keeps the company code as a string for queries and for the colour
    ''' choice.
    ''' </summary>
    Public Class listavvr
        Public Property CampoVisible As String
        Public Property CampoOculto As String
        Public Overrides Function ToString() As String
            Return CampoVisible
        End Function
    End Class
    Dim elidNP As listavvr
    Dim valorCentropNA
    Dim ValorEmpresaPNA
    ''' <summary>
    ''' Paints each company entry in its own colour. elidNP is a form field, so after each paint it
    ''' holds the item drawn most recently here. ListBoxempguvGC_Click sets it from SelectedItem
    ''' before reading it.
    ''' </summary>
    Private Sub ListBoxempguvGC_DrawItem(sender As Object, e As DrawItemEventArgs) Handles ListBoxempguvGC.DrawItem
        ' The list raises DrawItem with Index -1 when it has no items, so out-of-range indexes are
        ' ignored instead of indexing Items.
        If e.Index < 0 OrElse e.Index >= ListBoxempguvGC.Items.Count Then
            Exit Sub
        Else
            ' The item keeps its company name; only the colours below depend on the company.
            Dim t As String = ListBoxempguvGC.Items.Item(e.Index).ToString
            elidNP = TryCast(ListBoxempguvGC.Items.Item(e.Index), listavvr)
            Dim c As Color
            Dim cTexto As Color = Color.White
            ' CampoOculto is a string compared with integer cases, so it is converted to a number
            ' first: "5" takes Case 5, and a code such as "10" falls to Case Else and is painted
            ' white with black text. The same code-to-colour table is repeated in
            ' ListBoxempguvGC_Click and ParteNaranja_Load.
            Select Case elidNP.CampoOculto
                Case 1
                    c = Color.DarkGreen
                Case 3
                    c = Color.DimGray
                Case 4
                    c = Color.SaddleBrown
                Case 5
                    c = Color.DarkBlue
                Case 6
                    c = Color.Crimson
                Case 9
                    c = Color.DarkViolet
                Case Else
                    c = Color.White
            End Select
            ' DrawBackground paints the default, selection-aware background, but the FillRectangle
            ' below covers it with the company colour. A selected item is therefore marked only by
            ' the focus rectangle drawn last.
            e.DrawBackground()
            Using backBrush As New SolidBrush(c)
                e.Graphics.FillRectangle(backBrush, e.Bounds)
            End Using
            ' Black text is used only on the white fallback background; on every company colour
            ' the text is white.
            e.Graphics.DrawString(t, ListBoxempguvGC.Font, If(c = Color.White, Brushes.Black, Brushes.White), e.Bounds)
            If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
                e.DrawFocusRectangle()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switches the form to the clicked company: it recolours the panels, reloads ComboBox2 with
    ''' the branches this user may see for that company and clears the client boxes. A click where
    ''' SelectedItem is not a listavvr restores the cursor and does nothing else.
    ''' </summary>
    Private Sub ListBoxempguvGC_Click(sender As Object, e As EventArgs) Handles ListBoxempguvGC.Click
        Cursor = Cursors.WaitCursor
        elidNP = TryCast(ListBoxempguvGC.SelectedItem, listavvr)
        If elidNP Is Nothing Then
            Cursor = Cursors.Default
            Exit Sub
        End If
        ' Company "1" opens PasandoTrabajadores modally first. The selected item is read again
        ' after the dialog closes, so the rest of the handler uses whatever is selected at that
        ' point.
        If elidNP.CampoOculto = "1" Then
            PasandoTrabajadores.ShowDialog()
            elidNP = TryCast(ListBoxempguvGC.SelectedItem, listavvr)
        End If
        ' This is set before the branch query, so later searches and lookups use the new company
        ' even if the branch load below fails.
        ValorEmpresaPNA = elidNP.CampoOculto
        Dim empr = elidNP.CampoOculto
        Dim empr2 = elidNP.CampoOculto
        ComboBox2.Select()
        ' The panels take the same colour the company has in the list, so the header matches the
        ' item just clicked.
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
        'Trabajadores por empresa y centro
        Dim Consulta = ""
        ' Users with varAutorizado "N" get only the branches present in their own DETALLEEMPLEADOS
        ' rows for this company; everyone else gets every branch linked to the company in
        ' DETALLECENTROS. Both queries return CENTRO and ctrcentro, the two columns ComboBox2
        ' binds to, sorted by name descending.
        If varAutorizado = "N" Then
            Consulta = "SELECT empresa,CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = CENTRO
        where EMPRESA in (@empresa) and IDEMPLEADO = @idempleado 
        group by empresa,CENTRO,ctrcentro order by ctrcentro desc"
        Else
            Consulta = "SELECT ctrid as CENTRO,ctrcentro FROM  centro 
        inner join DETALLECENTROS ON DETCCENTRO = ctrid
        where DETCEMPRESA in (@empresa) 
        group by ctrid,ctrcentro order by ctrcentro desc"
        End If
        Dim Conexion3 As New SqlConnection(CadenaConexionPrivavia)
        Conexion3.Open()
        If Conexion3.State = ConnectionState.Open Then
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Dim cmd20 = New SqlCommand(Consulta, Conexion3)
        If varAutorizado = "N" Then
            ' Both branches pass the same company code. @empresa is a single value, so "in
            ' (@empresa)" matches exactly that company, e.g. EMPRESA in ('5'), and a
            ' comma-separated list would be read as one string rather than several codes. Only the
            ' "N" query uses @idempleado.
            cmd20.Parameters.AddWithValue("@empresa", If(empr, ""))
        Else
            cmd20.Parameters.AddWithValue("@empresa", If(empr2, ""))
        End If
        cmd20.Parameters.AddWithValue("@idempleado", IDEmpleado)
        Dim dt20 As New DataTable
        Dim da20 As New SqlDataAdapter(cmd20)
        Try
            da20.Fill(dt20)
        Catch ex As Exception
            ' A failed read exits here with ComboBox2 still bound to the previous company's
            ' branches, while ValorEmpresaPNA already holds the new company.
            MsgBox("No se ha podido ver a que centros tienes acceso", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try
        ' Rows are stored from index 1, so this array is sized to hold every returned branch.
        Dim valor As Object(,) = New Object(dt20.Rows.Count, 10) {}
        Dim nombres As String = ""
        Dim cont1 As Integer = 0
        Dim cont As Integer = 0
        ' Only "N" users fill valor. Each returned row goes into slots 1 and 2 of its own array
        ' row, starting at row 1, so for other users cont1 stays 0.
        If varAutorizado = "N" Then
            If dt20.Rows.Count > 0 Then
                For i As Integer = 0 To dt20.Rows.Count - 1
                    cont1 = cont1 + 1
                    cont = 1
                    valor(cont1, cont) = Convert.ToString(dt20.Rows(i).Item("EMPRESA"))
                    valor(cont1, cont + 1) = Convert.ToString(dt20.Rows(i).Item("CENTRO"))
                Next
            End If
        End If

        ' Turns the stored pairs into OR-ed conditions on employee, branch and company. For rows
        ' (company 5, branch 12) and (5, 14) with employee 7 it gives " (idempleado = '7' and
        ' centro = '12' and empresa = '5') or (idempleado = '7' and centro = '14' and empresa =
        ' '5')", which the next step wraps as " AND ( ... )"; with no rows the result is " AND
        ' ()".
        For i As Integer = 1 To cont1
            If valor(i, 1) <> "" Then
                If nombres = "" Then
                    nombres = " (idempleado = '" & IDEmpleado & "' and centro = '" & valor(i, 2) & "' and empresa = '" & valor(i, 1) & "')"
                Else
                    nombres = nombres & " or (idempleado = '" & IDEmpleado & "' and centro = '" & valor(i, 2) & "' and empresa = '" & valor(i, 1) & "')"
                End If
            End If
        Next

        nombres = " AND (" & nombres & ")"
        ' Binding selects the first row, which is the last branch name alphabetically because of
        ' the descending sort, and normally raises ComboBox2_SelectedIndexChanged, which already
        ' updates valorCentropNA. The read after DropDownList repeats that. With no rows,
        ' SelectedValue is Nothing.
        With ComboBox2
            .DataSource = dt20
            .DisplayMember = "ctrcentro"
            .ValueMember = "CENTRO"
            .Select()
        End With
        ComboBox2.DropDownStyle = ComboBoxStyle.DropDownList
        valorCentropNA = ComboBox2.SelectedValue
        ' A client chosen for the previous company or branch no longer applies, so its code and
        ' name boxes are emptied. Button1 reads Cli only when TextBox11 has text, so emptying the
        ' box drops the client filter.
        TextBox8.Text = ""
        TextBox11.Text = ""
        Conexion3.Close()
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Keeps the range valid from the start side: if the new start is after the end, the end is
    ''' moved to the start. Mid on a Date formats it with the current culture, and the positions
    ''' assume dd/MM/yyyy. The pieces are rejoined as yyyyMMdd so that plain text comparison follows
    ''' calendar order, e.g. day 15 of month 03 gives yyyy0315, which sorts before yyyy0402 in the
    ''' same year.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        Dim dia1 As String = Mid(DateTimePicker1.Value, 1, 2)
        Dim dia2 As String = Mid(DateTimePicker2.Value, 1, 2)
        Dim mes1 As String = Mid(DateTimePicker1.Value, 4, 2)
        Dim mes2 As String = Mid(DateTimePicker2.Value, 4, 2)
        Dim año1 As String = Mid(DateTimePicker1.Value, 7, 4)
        Dim año2 As String = Mid(DateTimePicker2.Value, 7, 4)
        Dim valor1 As String = año1 & mes1 & dia1
        Dim valor2 As String = año2 & mes2 & dia2
        If valor1 > valor2 Then
            valor1 = dia1 & "/" & mes1 & "/" & año1
            ' Assigning the rebuilt "dd/MM/yyyy" string converts it back to a Date. This fires
            ' DateTimePicker2_ValueChanged, which finds the two dates equal and changes nothing.
            DateTimePicker2.Value = valor1
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the start-date handler: an end date before the start pulls the start back to the
    ''' end. The resulting change in DateTimePicker1 finds the dates equal and stops there.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2.ValueChanged
        Dim dia1 As String = Mid(DateTimePicker1.Value, 1, 2)
        Dim dia2 As String = Mid(DateTimePicker2.Value, 1, 2)
        Dim mes1 As String = Mid(DateTimePicker1.Value, 4, 2)
        Dim mes2 As String = Mid(DateTimePicker2.Value, 4, 2)
        Dim año1 As String = Mid(DateTimePicker1.Value, 7, 4)
        Dim año2 As String = Mid(DateTimePicker2.Value, 7, 4)
        Dim valor1 As String = año1 & mes1 & dia1
        Dim valor2 As String = año2 & mes2 & dia2
        If valor2 < valor1 Then
            valor2 = dia2 & "/" & mes2 & "/" & año2
            DateTimePicker1.Value = valor2
        End If
    End Sub
    ''' <summary>
    ''' Prepares the form: the company list, the branches of the first company and, for VarAcceso
    ''' "7", the client scope in cadenita3 plus a reduced set of controls. Every failure shows a
    ''' message and leaves the method early, which also skips the reset of ResTrabajadorSYDANIA and
    ''' the focus changes at the end.
    ''' </summary>
    Private Sub ParteNaranja_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        valorCentropNA = ComboBox2.SelectedValue
        Dim Conexion2 As SqlConnection = Nothing
        Try
            Conexion2 = New SqlConnection(CadenaConexionPrivavia)
            Dim Comando2 As SqlCommand
            Conexion2.Open()
            If Conexion2.State = ConnectionState.Open Then
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End If
            Dim consulta As String = ""
            ' "N" users see only companies that appear in their own DETALLEEMPLEADOS rows; others
            ' see every company in empres. Codes 2, 7, 8 and 0 are left out in both cases, and the
            ' list is sorted by company code descending.
            If varAutorizado = "N" Then
                consulta = "SELECT EMPRESA,epnombre FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join no3001.dbo.empres on EMPRESA = epempresa
        where EMPRESA not in (2,7,8,0) and IDEMPLEADO = @idempleado 
         group by EMPRESA,epnombre order by EMPRESA desc"
            Else
                consulta = "SELECT epempresa as EMPRESA,epnombre FROM no3001.dbo.empres 
        where epempresa not in (2,7,8,0) 
        group by epempresa,epnombre order by epempresa desc"
            End If
            Dim empr = ""
            Comando2 = New SqlCommand(consulta, Conexion2)
            Comando2.Parameters.AddWithValue("@idempleado", IDEmpleado)
            Dim dt12 As New DataTable
            Dim da12 As New SqlDataAdapter(Comando2)
            Try
                da12.Fill(dt12)
            Catch ex As Exception
                MsgBox("No se ha podido ver a que empresas tienes acceso" & vbLf & ex.Message, MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End Try
            ' For "N" users with more than one company, this builds a comma list of their codes,
            ' e.g. "9,6,5"; with a single company, empr stays empty.
            If varAutorizado = "N" Then
                If dt12.Rows.Count > 1 Then
                    For i As Integer = 0 To dt12.Rows.Count - 1
                        If empr = "" Then
                            empr = Convert.ToString(dt12.Rows(i).Item("EMPRESA"))
                        Else
                            empr = empr & "," & Convert.ToString(dt12.Rows(i).Item("EMPRESA"))
                        End If
                    Next
                End If
            End If
            'Fin carga de empresas
            ListBoxempguvGC.Items.Clear()
            ListBoxempguvGC.ForeColor = Color.White
            ' Each row becomes a listavvr, so the list shows epnombre while carrying EMPRESA.
            For i As Integer = 0 To dt12.Rows.Count - 1
                Dim cvr As New listavvr
                cvr.CampoVisible = Convert.ToString(dt12.Rows(i).Item("epnombre"))
                cvr.CampoOculto = Convert.ToString(dt12.Rows(i).Item("EMPRESA"))
                ListBoxempguvGC.Items.Add(cvr)
                'Control del color de fondo si es una o es otra empresa
                ValorEmpresaPNA = Convert.ToString(dt12.Rows(0).Item("EMPRESA"))
                Select Case ValorEmpresaPNA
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
            Next

            ListBoxempguvGC.Select()

            ' Owner drawing is what makes ListBoxempguvGC_DrawItem paint the items; it is switched
            ' on after the items are added.
            ListBoxempguvGC.DrawMode = DrawMode.OwnerDrawFixed
            AddHandler ListBoxempguvGC.DrawItem, AddressOf ListBoxempguvGC_DrawItem

            ' The branch load below follows the same steps as ListBoxempguvGC_Click, here for the
            ' default company chosen above.
            Dim emprCentro = ValorEmpresaPNA
            Dim ConsultaCentros = ""

            If varAutorizado = "N" Then
                ConsultaCentros = "SELECT empresa,CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = CENTRO
        where EMPRESA in (@empresa) and IDEMPLEADO = @idempleado 
        group by empresa,CENTRO,ctrcentro order by ctrcentro desc"
            Else
                ConsultaCentros = "SELECT ctrid as CENTRO,ctrcentro FROM  centro 
        inner join DETALLECENTROS ON DETCCENTRO = ctrid
        where DETCEMPRESA in (@empresa) 
        group by ctrid,ctrcentro order by ctrcentro desc"
            End If


            'empleado que tiene perfiles para pisar centros

            Dim cmd11 = New SqlCommand(ConsultaCentros, Conexion2)
            cmd11.Parameters.AddWithValue("@empresa", Convert.ToString(emprCentro))
            cmd11.Parameters.AddWithValue("@idempleado", IDEmpleado)
            Dim dt11 As New DataTable
            Dim da11 As New SqlDataAdapter(cmd11)
            Try
                da11.Fill(dt11)
            Catch ex As Exception
                MsgBox("No se ha podido ver a que centros tienes acceso", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End Try
            Dim valor As Object(,) = New Object(dt11.Rows.Count, 10) {}
            Dim nombres As String = ""
            Dim cont1 As Integer = 0
            Dim cont As Integer = 0
            If varAutorizado = "N" Then
                ' Unlike the click handler, valor is filled here only when more than one branch is
                ' returned. With a single branch, cont1 stays 0 and nombres ends as " AND ()".
                If dt11.Rows.Count > 1 Then
                    For i As Integer = 0 To dt11.Rows.Count - 1
                        cont1 = cont1 + 1
                        cont = 1
                        valor(cont1, cont) = Convert.ToString(dt11.Rows(i).Item("EMPRESA"))
                        valor(cont1, cont + 1) = Convert.ToString(dt11.Rows(i).Item("CENTRO"))
                    Next
                End If
            End If

            For i As Integer = 1 To cont1
                If valor(i, 1) <> "" Then
                    If nombres = "" Then
                        nombres = " (idempleado = '" & IDEmpleado & "' and centro = '" & valor(i, 2) & "' and empresa = '" & valor(i, 1) & "')"
                    Else
                        nombres = nombres & " or (idempleado = '" & IDEmpleado & "' and centro = '" & valor(i, 2) & "' and empresa = '" & valor(i, 1) & "')"
                    End If
                End If
            Next

            nombres = " AND (" & nombres & ")"
            ' Binding here sets the initial branch and, through ComboBox2_SelectedIndexChanged,
            ' valorCentropNA.
            With ComboBox2
                .DataSource = dt11
                .DisplayMember = "ctrcentro"
                .ValueMember = "CENTRO"
                .Select()
            End With
            ComboBox2.DropDownStyle = ComboBoxStyle.DropDownList
            valorCentropNA = ComboBox2.SelectedValue


            'trabajo buscando al trabajdor
            Dim CmdSYDANIA As New SqlCommand("SELECT CLCODIGO, CLNOMBRE, cclcentrocliente, cclnombre,clcentro,clempresa,nivelacceso,dpto 
            FROM CLIENTES inner join 
            privavia.[dbo].[Empleado] on CLCODIGO = idcliente and clempresa = empresa and clcentro = centro inner join cencli on 
            idcliente = cclcodigo and idsubcliente = cclcentrocliente  and empresa = cclempresa and centro = cclcentro 
            WHERE id = @idempleado", ConexionSYDANIA)
            CmdSYDANIA.Parameters.AddWithValue("@idempleado", IDEmpleado)
            Dim dt2 As New DataTable
            Dim da2 As New SqlDataAdapter(CmdSYDANIA)

            ' Reads the employee's own client and subclient record from the SYDANIA database; a
            ' failed read aborts the load with a connection message.
            Try
                da2.Fill(dt2)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End Try

            ' VarAcceso "7" users are limited to their assigned clients and subclients. With no
            ' assignment rows the load stops with a message; otherwise cadenita3 gets the filter
            ' that both searches start from, and the client, subclient, branch and Guardia
            ' controls are hidden or locked.
            If VarAcceso = "7" Then
                Dim CmdCod As New SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro from DETALLEEMPLEADOS 
                inner join no3001.dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3001.dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where IDEMPLEADO = @idempleado ", ConexionPrivavia)
                CmdCod.Parameters.AddWithValue("@idempleado", IDEmpleado)
                Dim da4 As New SqlDataAdapter(CmdCod)
                Dim dt5 As New DataTable
                Try
                    da4.Fill(dt5)
                Catch ex As Exception
                    MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try
                ' This check runs on the assignment rows joined to clients and subclients. The
                ' client list below is a separate query that also drops blocked clients.
                If dt5.Rows.Count = 0 Then
                    MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub
                End If
                Dim CmdCliSub As New SqlCommand("SELECT distinct CLCODIGO, CLNOMBRE, empresa, centro,IDSUBCLIENTE from no3001.dbo.clientes 
                inner join DETALLEEMPLEADOS On EMPRESA = clempresa And IDCLIENTE = clcodigo
                WHERE (CLBLOQUEADO = 'N') AND IDEMPLEADO = @idempleado 
                                    ORDER BY CLNOMBRE", ConexionPrivavia)
                CmdCliSub.Parameters.AddWithValue("@idempleado", IDEmpleado)
                Dim dtCliSub As New DataTable
                Dim daCliSub As New SqlDataAdapter(CmdCliSub)
                Try
                    daCliSub.Fill(dtCliSub)
                Catch ex As Exception
                    MsgBox("No tienes autorizacion para gestionar a este cliente", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try

                cadenita3 = ""

                ' Builds one OR-ed group per assigned client and subclient. For rows (company 5,
                ' branch 12, client 100, subclient 1) and (5, 12, 100, 2) it yields " (empresa =
                ' '5' and centro = '12' and IDCLIENTE = '100' and IDSUBCLIENTE = '1') or (empresa
                ' = '5' and ... IDSUBCLIENTE = '2') ".
                For i As Integer = 0 To (dtCliSub.Rows.Count - 1)
                    If cadenita3 = "" Then
                        cadenita3 = " (empresa = '" & Convert.ToString(dtCliSub.Rows(i).Item("empresa")) & "' and centro = '" & Convert.ToString(dtCliSub.Rows(i).Item("centro")) & "' and IDCLIENTE = '" & Convert.ToString(dtCliSub.Rows(i).Item("clcodigo")) & "' and IDSUBCLIENTE = '" & Convert.ToString(dtCliSub.Rows(i).Item("IDSUBCLIENTE")) & "') "
                    Else
                        cadenita3 = cadenita3 & " or  (empresa = '" & Convert.ToString(dtCliSub.Rows(i).Item("empresa")) & "' and centro = '" & Convert.ToString(dtCliSub.Rows(i).Item("centro")) & "' and IDCLIENTE = '" & Convert.ToString(dtCliSub.Rows(i).Item("clcodigo")) & "' and IDSUBCLIENTE = '" & Convert.ToString(dtCliSub.Rows(i).Item("IDSUBCLIENTE")) & "') "
                    End If
                Next

                ' The " AND ( ... )" wrapper is added only when at least one group exists. With no
                ' unblocked clients, cadenita3 stays empty and adds no restriction.
                If dtCliSub.Rows.Count > 0 Then
                    If cadenita3 <> "" Then
                        cadenita3 = " AND (" & cadenita3 & ")"
                    End If
                End If
                ' With these boxes hidden and ComboBox2 disabled, these users keep the branch
                ' chosen above and cannot add client, subclient or Guardia filters from this form.
                TextBox11.Visible = False
                TextBox8.Visible = False
                TextBox3.Visible = False
                TextBox9.Visible = False
                ListBox3.Visible = False
                ListBox4.Visible = False
                ComboBox2.Enabled = False
                ComboBox6.Enabled = False
                CheckBoxGuardiaNP.Visible = False
                ComboBox2.Visible = False
                Label17.Visible = False
                Label10.Visible = False
            End If
        Catch ex As Exception
            ' Any other error in the block ends the load with this message. The Finally still
            ' disposes Conexion2 however the block is left, including the Exit Sub calls inside
            ' it.
            MsgBox("No hay cliente asignado a este usuario")
            Exit Sub
        Finally
            If Conexion2 IsNot Nothing Then Conexion2.Dispose()
        End Try

        ' Clears any worker code left in the shared ResTrabajadorSYDANIA before the user picks one
        ' here.
        ResTrabajadorSYDANIA = ""
        ' Focus starts on the start date, so the Enter-key chain DateTimePicker1, DateTimePicker2,
        ' Button1 can be followed.
        DateTimePicker1.Select()
        DataGridView1.ClearSelection()
        Cursor = Cursors.Default
    End Sub
'BOTON BUSCAR
    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles Button1.Click
        ' Runs the detail search. The rows of the currently bound table are cleared first, the
        ' WHERE extras are rebuilt in Cadena1 from the filter boxes, and the result is bound to
        ' DataGridView1 with fixed headers and widths.
        ListBox1.Visible = False
        Cursor = Cursors.WaitCursor
        ' DataSource holds the DataTable bound by the previous search, so clearing its rows
        ' empties the grid at once, even if the new query then fails. Before the first search it
        ' is Nothing and nothing is cleared.
        dtLimpia = DataGridView1.DataSource
        If Not dtLimpia Is Nothing Then dtLimpia.Rows.Clear()
        USUARIOTXT = ""
        ' The first ten characters of the culture-formatted date, the "dd/MM/yyyy" part without
        ' the time, are sent as text for @desde and @hasta.
        USUARIOTXT = Mid(DateTimePicker1.Value, 1, 10)
        USUARIOTXT2 = ""
        USUARIOTXT2 = Mid(DateTimePicker2.Value, 1, 10)
        Cadena1 = ""
        ' Cadena1 is a shared variable. It is reset here, seeded with the VarAcceso "7" client
        ' scope, and reset again after the search.
        If VarAcceso = "7" Then
            Cadena1 = cadenita3
        End If
        ' The worker filter depends on TextBox1, the code box, not on the name in TextBox2, and it
        ' also pins RESTAURACION.empresa to the current company.
        If TextBox1.Text <> "" Then
            TTIALD = TextBox1.Text
            If Cadena1 = "" Then
                Cadena1 = " and RESTAURACION.idtrabajador = @sydania and RESTAURACION.empresa = @empresa"
            Else
                Cadena1 = Cadena1 & " and RESTAURACION.idtrabajador = @sydania and RESTAURACION.empresa = @empresa"
            End If
        End If
        ' This filter tests TextBox11 but binds @cli from Cli, which TextBox11_KeyPress and
        ' ListBox3_Click set; @cli2 likewise comes from CLI2, set by ListBox4_Click. With code 123
        ' in TextBox1 and a client in TextBox11, Cadena1 becomes " and RESTAURACION.idtrabajador =
        ' @sydania and RESTAURACION.empresa = @empresa and RESTAURACION.idcliente = @cli".
        If TextBox11.Text <> "" Then
            If Cadena1 = "" Then
                Cadena1 = " and RESTAURACION.idcliente = @cli"
            Else
                Cadena1 = Cadena1 & " and RESTAURACION.idcliente = @cli"
            End If
        End If
        If TextBox3.Text <> "" Then
            If Cadena1 = "" Then
                Cadena1 = " and RESTAURACION.idsubcliente = @cli2 "
            Else
                Cadena1 = Cadena1 & " and RESTAURACION.idsubcliente = @cli2 "
            End If
        End If
        If DataGridView1.CurrentCell IsNot Nothing Then
            DataGridView1.CurrentCell.Selected = False
        End If
        ' Only "N" users get the DETALLEEMPLEADOS join. Unticked, a row must belong to a client
        ' and subclient assigned to this employee; with Guardia ticked, to one assigned to any
        ' employee. Other users get no join and no such restriction.
        Dim Guardia = ""
        If varAutorizado = "N" Then
            If CheckBoxGuardiaNP.Checked Then
                Guardia = "inner join PRIVAVIA.dbo.DETALLEEMPLEADOS on DETALLEEMPLEADOS.empresa = Restauracion.EMPRESA and DETALLEEMPLEADOS.centro = Restauracion.CENTRO and DETALLEEMPLEADOS.idcliente = Restauracion.IDCLIENTE and Restauracion.IDSUBCLIENTE = DETALLEEMPLEADOS.idsubcliente "
            Else
                Guardia = "inner join PRIVAVIA.dbo.DETALLEEMPLEADOS on DETALLEEMPLEADOS.empresa = Restauracion.EMPRESA and DETALLEEMPLEADOS.centro = Restauracion.CENTRO and DETALLEEMPLEADOS.idcliente = Restauracion.IDCLIENTE and Restauracion.IDSUBCLIENTE = DETALLEEMPLEADOS.idsubcliente and DETALLEEMPLEADOS.idempleado = @idempleado "
            End If
        End If

        ' The first half reports PISOS.HORASPISOS and the second PISOS.HABITACIONES, both as
        ' cantidad, so a PISOS row with both above zero yields two lines, even when both are equal.
        ' DISTINCT absorbs repeats from the Guardia join when several employees share a client.
        ' Status F and C is excluded, and a null status is kept.
        Dim qFORC = "SELECT DISTINCT RESTAURACION.CLIENTE, RESTAURACION.SUBCLIENTE, RESTAURACION.CATEGORIA, RESTAURACION.IDTRABAJADOR, 
        RESTAURACION.TRABAJADOR, RESTAURACION.FECHAINICIO, RESTAURACION.HORAENTRADA, RESTAURACION.HORASALIDA, 
        vunombre,pisos.HORASPISOS as cantidad,pisos.observaciones
        FROM            RESTAURACION INNER JOIN PISOS ON RESTAURACION.ID = PISOS.IDPETICION inner join 
        no3001.dbo.valuni ON pisos.IDLABOR = valuni.vucodigo
        " & Guardia & "
        WHERE        (RESTAURACION.FECHAINICIO >= @desde) AND (RESTAURACION.FECHAINICIO <= @hasta) AND RESTAURACION.empresa = @empresa AND RESTAURACION.centro = @centro and
                         (RESTAURACION.TIPOCONTRATO = 'DIARIO DE CONTRATO') AND (RESTAURACION.IDPADRE IS NOT NULL) AND 
						 pisos.HORASPISOS > '0' " & Cadena1 & "  AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) 
        union all
        SELECT DISTINCT RESTAURACION.CLIENTE, RESTAURACION.SUBCLIENTE, RESTAURACION.CATEGORIA, RESTAURACION.IDTRABAJADOR, 
        RESTAURACION.TRABAJADOR, RESTAURACION.FECHAINICIO, RESTAURACION.HORAENTRADA, RESTAURACION.HORASALIDA, 
        vunombre,pisos.HABITACIONES as cantidad,pisos.observaciones
        FROM            RESTAURACION INNER JOIN PISOS ON RESTAURACION.ID = PISOS.IDPETICION inner join 
        no3001.dbo.valuni ON pisos.IDLABOR = valuni.vucodigo
                         " & Guardia & "
        WHERE        (RESTAURACION.FECHAINICIO >= @desde) AND (RESTAURACION.FECHAINICIO <= @hasta) AND RESTAURACION.empresa = @empresa AND RESTAURACION.centro = @centro and 
                         (RESTAURACION.TIPOCONTRATO = 'DIARIO DE CONTRATO') AND (RESTAURACION.IDPADRE IS NOT NULL) AND
						 pisos.HABITACIONES > '0' " & Cadena1 & "  AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) 
						 
        ORDER BY RESTAURACION.TRABAJADOR, RESTAURACION.FECHAINICIO,vunombre"

        ' Every parameter is added whether or not Cadena1 or Guardia mention it, since SqlCommand
        ' accepts parameters that the text never uses.
        Dim cmd13 = New SqlCommand(qFORC, ConexionPrivavia)
        ' If() replaces a Nothing shared value with an empty string before it is bound.
        cmd13.Parameters.AddWithValue("@desde", If(USUARIOTXT, ""))
        cmd13.Parameters.AddWithValue("@hasta", If(USUARIOTXT2, ""))
        cmd13.Parameters.AddWithValue("@empresa", Convert.ToString(ValorEmpresaPNA))
        cmd13.Parameters.AddWithValue("@centro", Convert.ToString(valorCentropNA))
        cmd13.Parameters.AddWithValue("@sydania", If(TTIALD, ""))
        cmd13.Parameters.AddWithValue("@cli", If(Cli, ""))
        cmd13.Parameters.AddWithValue("@cli2", If(CLI2, ""))
        cmd13.Parameters.AddWithValue("@idempleado", IDEmpleado)
        Dim da13 As New SqlDataAdapter(cmd13)
        Dim dt13 As New DataTable

        Try
            da13.Fill(dt13)
        Catch ex As Exception
            MsgBox("No se ha podido ver los trabajadores", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try
        Dim yaNH = dt13.Rows.Count

        ' Rebinding rebuilds the columns from the query, so indexes 0 to 10 follow its SELECT
        ' list: client, subclient, category, worker code, worker name, start date, entry hour,
        ' exit hour, labor name, quantity and observations.
        DataGridView1.DataSource = dt13
        DataGridView1.Columns(0).HeaderText = "Cliente"
        DataGridView1.Columns(0).Width = 150
        DataGridView1.Columns(1).HeaderText = "Subcliente"
        DataGridView1.Columns(1).Width = 100
        DataGridView1.Columns(2).HeaderText = "Categoria"
        DataGridView1.Columns(2).Width = 130
        DataGridView1.Columns(3).HeaderText = "SYDANIA"
        DataGridView1.Columns(3).Width = 40
        DataGridView1.Columns(4).HeaderText = "Trabajador"
        DataGridView1.Columns(4).Width = 200
        DataGridView1.Columns(5).HeaderText = "Inicio"
        DataGridView1.Columns(5).Width = 60
        DataGridView1.Columns(6).HeaderText = "Entrada"
        DataGridView1.Columns(6).Width = 45
        DataGridView1.Columns(7).HeaderText = "Salida"
        DataGridView1.Columns(7).Width = 45
        DataGridView1.Columns(8).HeaderText = "Trabajo"
        DataGridView1.Columns(8).Width = 150
        DataGridView1.Columns(9).HeaderText = "Cantidad"
        DataGridView1.Columns(9).Width = 60
        DataGridView1.Columns(10).HeaderText = "Observaciones"
        DataGridView1.Columns(10).Width = 190
        DataGridView1.Columns(0).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1.Columns(1).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1.Columns(2).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1.Columns(3).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1.Columns(4).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1.Columns(5).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1.Columns(6).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1.Columns(7).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1.Columns(8).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1.Columns(9).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1.Columns(10).HeaderCell.Style.BackColor = Color.Orange
        ' Only Cadena1 is cleared. TTIALD, Cli and CLI2 keep their values for the next search,
        ' where they count only if their boxes still hold text.
        cadenita = ""
        Cadena1 = ""
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Any key press copies the selected worker code into TextBox1 and its name into TextBox2,
    ''' which fires TextBox2_TextChanged. Enter also moves focus to the search button.
    ''' </summary>
    Private Sub ListBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ListBox1.KeyPress
        ResTrabajadorSYDANIA = ListBox1.SelectedValue
        TextBox1.Text = ResTrabajadorSYDANIA
        TextBox2.Text = ListBox1.Text
        ListBox1.Visible = False
        ' Only Enter is checked here; any other key has already updated the boxes above.
        If e.KeyChar = vbCr Then
            e.Handled = True
            Me.ActiveControl = Button1
        End If
    End Sub

    ''' <summary>
    ''' Writing TextBox2 below fires TextBox2_TextChanged, which shows ListBox1 again once the name
    ''' is over 3 characters; that is why ListBox1 is hidden only after the assignment. If no worker
    ''' of the company has this code, the name is left as it is.
    ''' </summary>
    Private Sub ListBox1_Click(sender As Object, e As EventArgs) Handles ListBox1.Click
        ResTrabajadorSYDANIA = ListBox1.SelectedValue
        TextBox1.Text = ResTrabajadorSYDANIA
        Dim cmd As SqlCommand
        ' Looks the code up in the SYDANIA Trabajador table within the current company, so a code
        ' from another company finds no row.
        cmd = New SqlCommand("SELECT TRNUMSS,TRNOMBRECOMPLETO FROM dbo.Trabajador WHERE TRTRABAJADOR = @trabajador 
        and trEMPRESA = @empresa", ConexionSYDANIA)
        cmd.Parameters.AddWithValue("@trabajador", If(ResTrabajadorSYDANIA, ""))
        cmd.Parameters.AddWithValue("@empresa", Convert.ToString(ValorEmpresaPNA))
        Dim da As New SqlDataAdapter(cmd)
        Dim dt As New DataTable
        Try
            da.Fill(dt)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try
        If dt.Rows.Count = 0 Then
            Exit Sub
        End If
        TextBox2.Text = Convert.ToString(dt.Rows(0).Item("TRNOMBRECOMPLETO"))
        ListBox1.Visible = False
    End Sub

    ''' <summary>
    ''' Enter moves on to the end date instead of reaching the picker.
    ''' </summary>
    Private Sub DateTimePicker1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DateTimePicker1.KeyPress
        If e.KeyChar = vbCr Then
            e.Handled = True
            Me.ActiveControl = DateTimePicker2
        End If
    End Sub
    ''' <summary>
    ''' On Enter, checks the range and computes the day count before moving to Button1; an end
    ''' before the start shows a message and leaves focus on the end picker. USUARIOTXT and
    ''' USUARIOTXT2 get the two dates as dd/MM/yyyy, while the yyyyMMdd strings are the ones
    ''' compared as text.
    ''' </summary>
    Private Sub DateTimePicker2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DateTimePicker2.KeyPress
        If e.KeyChar = vbCr Then
            e.Handled = True
            Dim dia As String
            Dim mes As String
            Dim año As String
            Dim iniciojuntoA As String
            Dim iniciojuntoA2 As String
            Dim valor1 As Integer
            Dim valor2 As Integer
            dia = Mid(DateTimePicker1.Value, 1, 2)
            mes = Mid(DateTimePicker1.Value, 4, 2)
            año = Mid(DateTimePicker1.Value, 7, 4)
            USUARIOTXT = ""
            valor1 = año & mes & dia
            USUARIOTXT = dia & "/" & mes & "/" & año
            iniciojuntoA = año & mes & dia
            dia = Mid(DateTimePicker2.Value, 1, 2)
            mes = Mid(DateTimePicker2.Value, 4, 2)
            año = Mid(DateTimePicker2.Value, 7, 4)
            valor2 = año & mes & dia
            USUARIOTXT2 = ""
            USUARIOTXT2 = dia & "/" & mes & "/" & año
            iniciojuntoA2 = año & mes & dia
            If iniciojuntoA2 < iniciojuntoA Then
                MsgBox("NO PUEDE SER LA FECHA FINAL MENOR QUE LA INICIAL")
                Exit Sub
            End If
            ' DateDiff counts whole days between the two dates, and adding 1 makes the range
            ' inclusive: a start on the 1st and an end on the 7th of the same month gives 6 + 1 =
            ' 7. The result goes to the shared DiasSemanal.
            DiasSemanal = DateDiff("d", USUARIOTXT, USUARIOTXT2) + 1
            Me.ActiveControl = Button1
        End If
    End Sub
    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs)
        valorCentropNA = ComboBox2.SelectedValue
    End Sub
    ''' <summary>
    ''' Keeps valorCentropNA in step with the combo, including the change raised when a new branch
    ''' list is bound.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        valorCentropNA = ComboBox2.SelectedValue
    End Sub


    ''' <summary>
    ''' Maps the four department items to the shared Dpto; any other selection leaves Dpto
    ''' unchanged.
    ''' </summary>
    Private Sub ComboBox6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox6.SelectedIndexChanged
        Select Case ComboBox6.SelectedItem
            Case "PisosAD"
                Dpto = "PisosAD"
            Case "PisosPP"
                Dpto = "PisosPP"
            Case "PisosNH"
                Dpto = "PisosNH"
            Case "PisosETT"
                Dpto = "PisosETT"
        End Select

    End Sub

    ''' <summary>
    ''' Enter on an empty code moves to the name search. Enter with a code looks for an unblocked
    ''' client with exactly that code in the current company and branch.
    ''' </summary>
    Private Sub TextBox11_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11.KeyPress
        If e.KeyChar = vbCr Then
            If TextBox11.Text = "" Then
                e.Handled = True
                Me.ActiveControl = TextBox8
            Else
                valorCentropNA = ComboBox2.SelectedValue
                Try
                    Dim cmd As SqlCommand
                    cmd = New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLCODIGO = @codigo", ConexionSYDANIA)
                    cmd.Parameters.AddWithValue("@empresa", Convert.ToString(ValorEmpresaPNA))
                    cmd.Parameters.AddWithValue("@centro", Convert.ToString(valorCentropNA))
                    cmd.Parameters.AddWithValue("@codigo", TextBox11.Text)
                    Dim dt As New DataTable
                    Dim da As New SqlDataAdapter(cmd)
                    Try
                        da.Fill(dt)
                    Catch ex As Exception
                        MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try

                    ' With no match, Rows(0) throws, and the outer Catch reports the client as
                    ' blocked or missing. Writing TextBox8 here fires TextBox8_TextChanged, which
                    ' runs the name search and shows ListBox3 for names longer than two
                    ' characters.
                    TextBox8.Text = Convert.ToString(dt.Rows(0).Item("CLNOMBRE"))
                    ' Button1 and Button2 bind Cli, not the text of TextBox11, as @cli.
                    Cli = Convert.ToString(dt.Rows(0).Item("CLCODIGO"))
                Catch ex1 As Exception
                    MsgBox("Cliente bloqueado o no existe", vbInformation)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
                Cursor = Cursors.Default
                e.Handled = True
                Me.ActiveControl = ListBox3
            End If
        End If
    End Sub

    ''' <summary>
    ''' Picks a client from the name search, fills in its code and name, and loads its subclients
    ''' into ListBox4. If the client is not found, the boxes are left as they are.
    ''' </summary>
    Private Sub ListBox3_Click(sender As Object, e As EventArgs) Handles ListBox3.Click
        ' SelectedValue is CLCODIGO, the ValueMember set by TextBox8_TextChanged.
        Cli = ListBox3.SelectedValue
        Dim cmd As SqlCommand
        cmd = New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLCODIGO  = @cli", ConexionSYDANIA)
        cmd.Parameters.AddWithValue("@empresa", Convert.ToString(ValorEmpresaPNA))
        cmd.Parameters.AddWithValue("@centro", Convert.ToString(valorCentropNA))
        cmd.Parameters.AddWithValue("@cli", If(Cli, ""))
        Dim da As New SqlDataAdapter(cmd)
        Dim dt As New DataTable
        Try
            da.Fill(dt)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try
        If dt.Rows.Count = 0 Then
            Cursor = Cursors.Default
            Exit Sub
        End If
        ' Writing TextBox8 fires TextBox8_TextChanged, which shows ListBox3 again and can rebind
        ' it. ListBox3 is hidden only afterwards, so it stays closed.
        TextBox8.Text = Convert.ToString(dt.Rows(0).Item("CLNOMBRE"))
        TextBox11.Text = Convert.ToString(dt.Rows(0).Item("CLCODIGO"))
        ListBox3.Visible = False
        ListBox4.Visible = True
        ' Loads the chosen client's unblocked subclients, leaving out the placeholder names listed
        ' in the query.
        Dim cmdSC As New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @cli) AND (CLEMPRESA = @empresa AND CLCENTRO = @centro) AND
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.'", ConexionSYDANIA)
        cmdSC.Parameters.AddWithValue("@cli", If(Cli, ""))
        cmdSC.Parameters.AddWithValue("@empresa", Convert.ToString(ValorEmpresaPNA))
        cmdSC.Parameters.AddWithValue("@centro", Convert.ToString(valorCentropNA))
        Dim daSC As New SqlDataAdapter(cmdSC)
        Dim dtSC As New DataTable
        Try
            daSC.Fill(dtSC)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try
        ' Setting Text tries to select an item with that text. The list shows cclnombre and
        ' returns cclCENTROCLIENTE.
        With ListBox4
            .DataSource = dtSC
            .DisplayMember = "CCLNOMBRE"
            .ValueMember = "cclCENTROCLIENTE"
            .Text = "Selecciona Subcliente"
        End With
        Cursor = Cursors.Default
    End Sub

    Private Sub ListBox4_Click(sender As Object, e As EventArgs) Handles ListBox4.Click
        ' The subclient code goes to CLI2 for @cli2 and to TextBox3, whose text decides whether
        ' Button1 and Button2 add the subclient filter.
        CLI2 = ListBox4.SelectedValue
        TextBox3.Text = ListBox4.SelectedValue
        ' Runs the same subclient query plus the chosen code, only to read that subclient's name
        ' for TextBox9. If no row comes back, ListBox4 stays open and TextBox9 is unchanged.
        Dim cmdSC As New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @cli) AND (CLEMPRESA = @empresa AND CLCENTRO = @centro) AND
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.' AND  cencli.cclCENTROCLIENTE  = @cli2", ConexionSYDANIA)
        cmdSC.Parameters.AddWithValue("@cli", If(Cli, ""))
        cmdSC.Parameters.AddWithValue("@empresa", Convert.ToString(ValorEmpresaPNA))
        cmdSC.Parameters.AddWithValue("@centro", Convert.ToString(valorCentropNA))
        cmdSC.Parameters.AddWithValue("@cli2", If(CLI2, ""))
        Dim daSC As New SqlDataAdapter(cmdSC)
        Dim dtSC As New DataTable
        Try
            daSC.Fill(dtSC)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try
        Try
            TextBox9.Text = Convert.ToString(dtSC.Rows(0).Item("cCLNOMBRE"))
        Catch ex As Exception
            Cursor = Cursors.Default
            Exit Sub
        End Try
        ListBox4.Visible = False
        Cursor = Cursors.Default
    End Sub
    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged
        ' TopMost is set on every text change, even below the length threshold.
        TopMost = True
        ' The search starts at four characters. ListBox1 is shown before the query and stays
        ' visible if it fails. A match contains the typed text anywhere in the full name, so
        ' "ABCD" finds any name with those four letters in a row. Blocked workers, workers with
        ' trestructura 'S' and rows without a worker code are excluded.
        If Len(TextBox2.Text) > 3 Then
            ListBox1.Visible = True
            Dim cmd As New SqlCommand("SELECT TRNOMBRECOMPLETO, TRTRABAJADOR FROM TRABAJADOR WHERE (trestructura <> 'S' or 
            trestructura is null) AND (trTRABAJADOR is NOT null)  AND (trbloqueado = 'N' or trbloqueado is null) and 
            (trabajador.trnombrecompleto like N'%' + @nombre + N'%') and trempresa = @empresa 
            ORDER BY TRNOMBRECOMPLETO", ConexionSYDANIA)
            cmd.Parameters.AddWithValue("@nombre", TextBox2.Text)
            cmd.Parameters.AddWithValue("@empresa", Convert.ToString(ValorEmpresaPNA))
            Dim dt As New DataTable
            Dim da As New SqlDataAdapter(cmd)
            Try
                da.Fill(dt)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End Try
            ' ListBox1 shows full names and returns worker codes, which ListBox1_Click and
            ' ListBox1_KeyPress copy into TextBox1.
            With ListBox1
                .DataSource = dt
                .DisplayMember = "TRNOMBRECOMPLETO"
                .ValueMember = "TRTRABAJADOR"
                .Text = "Selecciona Trabajador"
            End With
            Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Shows per-worker totals by labor in ResumenParteNaranja and empties DataGridView1's rows.
    ''' This query applies the same Guardia and cadenita3 restrictions as the main search.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' The summary form is shown before its data is ready. Its grid is bound at the end of this
        ' handler, and a failed query leaves the grid as it was.
        ResumenParteNaranja.Show()
        ListBox1.Visible = False

        Cursor = Cursors.WaitCursor
        dtLimpia = DataGridView1.DataSource
        If Not dtLimpia Is Nothing Then dtLimpia.Rows.Clear()
        USUARIOTXT = ""
        USUARIOTXT = Mid(DateTimePicker1.Value, 1, 10)
        USUARIOTXT2 = ""
        USUARIOTXT2 = Mid(DateTimePicker2.Value, 1, 10)
        Cadena1 = ""
        If VarAcceso = "7" Then
            Cadena1 = cadenita3
        End If
        ' These are the same filter steps as in Button1, but with unqualified column names.
        If TextBox1.Text <> "" Then
            TTIALD = TextBox1.Text
            If Cadena1 = "" Then
                Cadena1 = " and idtrabajador = @sydania and empresa = @empresa"
            Else
                Cadena1 = Cadena1 & " and idtrabajador = @sydania and empresa = @empresa"
            End If
        End If
        If TextBox11.Text <> "" Then
            If Cadena1 = "" Then
                Cadena1 = " and idcliente = @cli"
            Else
                Cadena1 = Cadena1 & " and idcliente = @cli"
            End If
        End If
        If TextBox3.Text <> "" Then
            If Cadena1 = "" Then
                Cadena1 = " and idsubcliente = @cli2 "
            Else
                Cadena1 = Cadena1 & " and idsubcliente = @cli2 "
            End If
        End If
        If DataGridView1.CurrentCell IsNot Nothing Then
            DataGridView1.CurrentCell.Selected = False
        End If
        ' Here Guardia is an EXISTS test appended to the WHERE instead of a join, so several
        ' matching DETALLEEMPLEADOS rows cannot repeat a PISOS row and inflate the SUM. Unticked,
        ' the assignment must belong to this employee; ticked, it may belong to any employee.
        Dim Guardia = ""
        If varAutorizado = "N" Then
            If CheckBoxGuardiaNP.Checked Then
                Guardia = " and exists (select 1 from PRIVAVIA.dbo.DETALLEEMPLEADOS where DETALLEEMPLEADOS.empresa = Restauracion.EMPRESA and DETALLEEMPLEADOS.centro = Restauracion.CENTRO and DETALLEEMPLEADOS.idcliente = Restauracion.IDCLIENTE and Restauracion.IDSUBCLIENTE = DETALLEEMPLEADOS.idsubcliente) "
            Else
                Guardia = " and exists (select 1 from PRIVAVIA.dbo.DETALLEEMPLEADOS where DETALLEEMPLEADOS.empresa = Restauracion.EMPRESA and DETALLEEMPLEADOS.centro = Restauracion.CENTRO and DETALLEEMPLEADOS.idcliente = Restauracion.IDCLIENTE and Restauracion.IDSUBCLIENTE = DETALLEEMPLEADOS.idsubcliente and DETALLEEMPLEADOS.idempleado = @idempleado) "
            End If
        End If
        ' Each half sums one measure, hours or rooms, per worker and labor. UNION ALL keeps both
        ' lines even when a worker's hour total and room total for the same labor are equal.
        Dim cmd13 = New SqlCommand("SELECT RESTAURACION.IDTRABAJADOR,RESTAURACION.TRABAJADOR, vunombre,sum(pisos.HORASPISOS) as cantidad -- ,cxhorasdia   
FROM            RESTAURACION INNER JOIN PISOS ON RESTAURACION.ID = PISOS.IDPETICION inner join           no3001.dbo.valuni ON pisos.IDLABOR = valuni.vucodigo  
--inner join no3001.dbo.contraxref on cxempresa = EMPRESA and IDTRABAJADOR = cxtrabajador and cxfechafinreal is null
        WHERE        (RESTAURACION.FECHAINICIO >= @desde) AND (RESTAURACION.FECHAINICIO <= @hasta) AND 
        (RESTAURACION.EMPRESA = @empresa) AND (RESTAURACION.CENTRO = @centro)  AND 
                         (RESTAURACION.TIPOCONTRATO = 'DIARIO DE CONTRATO') AND (RESTAURACION.IDPADRE IS NOT NULL) AND 
						 pisos.HORASPISOS > '0' " & Cadena1 & Guardia & "  AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) 
                         group by RESTAURACION.IDTRABAJADOR, RESTAURACION.TRABAJADOR,  vunombre--,cxhorasdia
        union all
        SELECT RESTAURACION.IDTRABAJADOR,RESTAURACION.TRABAJADOR, vunombre,sum(pisos.habitaciones) as cantidad  --,cxhorasdia   
FROM            RESTAURACION INNER JOIN PISOS ON RESTAURACION.ID = PISOS.IDPETICION inner join           no3001.dbo.valuni ON pisos.IDLABOR = valuni.vucodigo  
--inner join no3001.dbo.contraxref on cxempresa = EMPRESA and IDTRABAJADOR = cxtrabajador and cxfechafinreal is null
        WHERE        (RESTAURACION.FECHAINICIO >= @desde) AND (RESTAURACION.FECHAINICIO <= @hasta) AND 
        (RESTAURACION.EMPRESA = @empresa) AND (RESTAURACION.CENTRO = @centro) AND 
                         (RESTAURACION.TIPOCONTRATO = 'DIARIO DE CONTRATO') AND (RESTAURACION.IDPADRE IS NOT NULL) AND
						 pisos.HABITACIONES > '0' " & Cadena1 & Guardia & "  AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) 
						 group by RESTAURACION.IDTRABAJADOR, RESTAURACION.TRABAJADOR,  vunombre --,cxhorasdia
        ORDER BY RESTAURACION.TRABAJADOR,vunombre", ConexionPrivavia)
        cmd13.Parameters.AddWithValue("@desde", If(USUARIOTXT, ""))
        cmd13.Parameters.AddWithValue("@hasta", If(USUARIOTXT2, ""))
        cmd13.Parameters.AddWithValue("@empresa", Convert.ToString(ValorEmpresaPNA))
        cmd13.Parameters.AddWithValue("@centro", Convert.ToString(valorCentropNA))
        cmd13.Parameters.AddWithValue("@sydania", If(TTIALD, ""))
        cmd13.Parameters.AddWithValue("@cli", If(Cli, ""))
        cmd13.Parameters.AddWithValue("@cli2", If(CLI2, ""))
        cmd13.Parameters.AddWithValue("@idempleado", IDEmpleado)
        Dim da13 As New SqlDataAdapter(cmd13)
        Dim dt13 As New DataTable

        Try
            da13.Fill(dt13)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try
        Dim yaNH = dt13.Rows.Count

        ' Binding creates the columns in SELECT order: worker code, worker name, labor and summed
        ' quantity.
        ResumenParteNaranja.DataGridViewRPN.DataSource = dt13

        ResumenParteNaranja.DataGridViewRPN.Columns(0).HeaderText = "SYDANIA"
        ResumenParteNaranja.DataGridViewRPN.Columns(0).Width = 40
        ResumenParteNaranja.DataGridViewRPN.Columns(1).HeaderText = "Trabajador"
        ResumenParteNaranja.DataGridViewRPN.Columns(1).Width = 250
        ResumenParteNaranja.DataGridViewRPN.Columns(2).HeaderText = "Labor"
        ResumenParteNaranja.DataGridViewRPN.Columns(2).Width = 170
        ResumenParteNaranja.DataGridViewRPN.Columns(3).HeaderText = "Cantidad"
        ResumenParteNaranja.DataGridViewRPN.Columns(3).Width = 50
        ResumenParteNaranja.DataGridViewRPN.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ResumenParteNaranja.DataGridViewRPN.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        For i As Integer = 0 To 3
            ResumenParteNaranja.DataGridViewRPN.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next

        ' Cadena1 is reset here as in Button1, so the next search rebuilds it from scratch.
        cadenita = ""
        Cadena1 = ""
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Ticking Guardia needs a confirmation and a reason. The reason is logged through GuardaTraza
    ''' only for "N" users outside VarAcceso "7"; an empty or cancelled InputBox unticks the box
    ''' again.
    ''' </summary>
    Private Sub CheckBox6_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxGuardiaNP.CheckedChanged
        Cursor = Cursors.WaitCursor
        If CheckBoxGuardiaNP.Checked = True Then
            ' valor3 is a shared variable that receives the Yes/No answer.
            valor3 = MsgBox("ZONA AMPLIADA: SE REGISTRAN TODOS LOS MOVIMIENTOS EN ESTE AREA", vbYesNo, "ESTA SEGURO ?")
            If valor3 = vbYes Then
                Dim INPUTtexto1 As String = InputBox("Escribe el motivo de porque pinchas guardia", "")
                ' Unticking here re-enters this handler through its unchecked branch, which resets
                ' the text and colour and restores the cursor.
                If INPUTtexto1 = "" Then
                    CheckBoxGuardiaNP.Checked = False
                    Exit Sub
                End If
                CheckBoxGuardiaNP.Text = "Guardia Acceso " & NOMBREACCESO
                CheckBoxGuardiaNP.ForeColor = Color.White
                If varAutorizado = "N" And VarAcceso <> "7" Then
                    GuardaTraza("2", "4", INPUTtexto1, Date.Now, IDEmpleado, "0", "0", "0", ValorEmpresaPNA, valorCentropNA)
                End If
                ' The client boxes are cleared so that the next client search runs with the wider
                ' Guardia scope.
                TextBox8.Text = ""
                TextBox11.Text = ""
            Else
                CheckBoxGuardiaNP.Checked = False
            End If
        Else
            CheckBoxGuardiaNP.Text = "Guardia"
            CheckBoxGuardiaNP.ForeColor = Color.Black
        End If
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Runs the client name search from three characters on. "S" users search every unblocked
    ''' client of the company and branch in the SYDANIA database. Other users search through
    ''' DETALLEEMPLEADOS, limited to their own assignments unless Guardia is ticked or VarAcceso is
    ''' "10".
    ''' </summary>
    Private Sub TextBox8_TextChanged(sender As Object, e As EventArgs) Handles TextBox8.TextChanged
        If Len(TextBox8.Text) > 2 Then
            ListBox3.Visible = True
            TopMost = True
            valorCentropNA = ComboBox2.SelectedValue
            Dim permisoguard = 0
            If varAutorizado = "S" Then
                permisoguard = 1
                Dim cmd As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLNOMBRE  LIKE '%' + @texto + '%' ORDER BY CLNOMBRE", ConexionSYDANIA)
                cmd.Parameters.AddWithValue("@empresa", Convert.ToString(ValorEmpresaPNA))
                cmd.Parameters.AddWithValue("@centro", Convert.ToString(valorCentropNA))
                cmd.Parameters.AddWithValue("@texto", TextBox8.Text)
                Dim dt As New DataTable
                Dim da As New SqlDataAdapter(cmd)
                Try
                    da.Fill(dt)
                Catch ex As Exception
                    MsgBox("Error al buscar el cliente", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try
                With ListBox3
                    .DataSource = dt
                    .DisplayMember = "CLNOMBRE"
                    .ValueMember = "CLCODIGO"
                    ' Select moves focus to ListBox3 as soon as the results are bound.
                    .Select()
                End With
            Else
                Dim con As String = ""
                Dim cmd As String = ""
                ' With VarAcceso "10", both extra strings stay empty, so neither query filters by
                ' employee, whatever the Guardia state.
                If VarAcceso <> "10" Then
                    If Not CheckBoxGuardiaNP.Checked Then
                        con = "Where DETALLEEMPLEADOS.IDEMPLEADO = @idempleado"
                        cmd = " and DETALLEEMPLEADOS.IDEMPLEADO = @idempleado"
                    Else
                        con = ""
                        cmd = ""
                    End If
                End If
                Dim cmd2 = New SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro from DETALLEEMPLEADOS inner join no3001.dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3001.dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                " & con & " ", ConexionPrivavia)
                cmd2.Parameters.AddWithValue("@idempleado", IDEmpleado)
                Dim da4 As New SqlDataAdapter(cmd2)
                Dim dt5 As New DataTable
                Try
                    da4.Fill(dt5)
                Catch ex As Exception
                    MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try
                ' With no assignment rows in scope, the search stops with a message before the
                ' name query.
                If dt5.Rows.Count = 0 Then
                    MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub
                End If
                ' Joining DETALLEEMPLEADOS keeps only clients assigned in this company and branch.
                ' DISTINCT collapses a client assigned through several subclients or employees
                ' into one line. @idempleado is bound even when cmd adds no employee condition.
                Dim cmd3 = New SqlCommand("SELECT distinct CLCODIGO, CLNOMBRE, empresa, centro from no3001.dbo.clientes inner join DETALLEEMPLEADOS On EMPRESA = clempresa And IDCLIENTE = clcodigo And clcentro = CENTRO
                WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLNOMBRE  LIKE '%' + @texto + '%' " & cmd & " ORDER BY CLNOMBRE", ConexionPrivavia)
                cmd3.Parameters.AddWithValue("@empresa", Convert.ToString(ValorEmpresaPNA))
                cmd3.Parameters.AddWithValue("@centro", Convert.ToString(valorCentropNA))
                cmd3.Parameters.AddWithValue("@texto", TextBox8.Text)
                cmd3.Parameters.AddWithValue("@idempleado", IDEmpleado)

                Dim dt14 As New DataTable
                Dim da3 As New SqlDataAdapter(cmd3)
                Try
                    da3.Fill(dt14)
                Catch ex As Exception
                    MsgBox("No tienes autorizacion para gestionar a este cliente", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try
                With ListBox3
                    .DataSource = dt14
                    .DisplayMember = "CLNOMBRE"
                    .ValueMember = "CLCODIGO"
                    .Select()
                End With
            End If
            Cursor = Cursors.Default
        End If
    End Sub
    End Class
