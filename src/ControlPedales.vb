' Lets a user pick a client and subclient, lists daily-contract records from the RESTAURACION
' table for a date range, and exports that list to Excel. Entering a client code, typing part of a
' name or clicking a name in the list all check the user's rights. When varAutorizado is "S", any
' unblocked client of valorEmpresa and valorCentro is allowed. Otherwise only clients assigned to
' IDEmpleado in DETALLEEMPLEADOS are allowed. The subclients the user may see are collected into
' the shared cadenitaAP filter, which the list click appends to the SYDANIA query that fills
' ComboBox4ncul. The two date pickers keep the start no later than the end, and the picture-box
' clicks fill the grid and copy its visible columns into a new workbook.
Imports System.Data.SqlClient
Imports System.Net.Http
Imports Newtonsoft.Json
Imports iTextSharp
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports Microsoft.Reporting
Imports System.Deployment.Application
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core

''' <summary>
''' Handlers here change each other's controls from code, which raises more events. Assigning
''' TextBox8ncul.Text runs the name search, shows the list box again and clears cadenitaAP. So
''' anything built after such an assignment must come after it in the code.
''' </summary>
Public Class ControlPedales
    ''' <summary>
    ''' Untyped fields. The picker handlers store a yyyymmdd string here for comparison and then a
    ''' dd/mm/yyyy string, which the search click passes as its range parameters.
    ''' </summary>
    Dim FechaSalida2
    Dim fechasalida3
    ''' <summary>
    ''' SYDANIA is used for client lookups by code and for subclients. Privavia is used for employee
    ''' assignments and shifts, and it reaches another database through "no3" &amp; ModoSG.
    ''' </summary>
    Dim ConexionSYDANIA As New SqlConnection(CadenaConexionSYDANIA)
    Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
    ''' <summary>
    ''' SQL fragment that limits subclients, e.g. subclients 4 and 7 give " AND ( cclCENTROCLIENTE =
    ''' '4'  or cclCENTROCLIENTE = '7' )". Empty means no limit. Code entry and list click build it;
    ''' the name search and the end of the list click reset it to empty.
    ''' </summary>
    Dim cadenitaAP
    ''' <summary>
    ''' Maps the centre name to the code stored in valorCentro. Any other item leaves valorCentro
    ''' unchanged. The same mapping runs again in the code and name handlers, so a lookup always
    ''' uses the centre currently shown.
    ''' </summary>
    Private Sub ComboBox2VPETT_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2VPETTP.SelectedIndexChanged
        Select Case ComboBox2VPETTP.SelectedItem
            Case "Madrid" : valorCentro = "1"
            Case "Guadalajara" : valorCentro = "19"
            Case "Malaga" : valorCentro = "2"
            Case "Sevilla" : valorCentro = "3"
            Case "Servicios internos" : valorCentro = "99"
        End Select
    End Sub
    Private Sub DateTimePicker1ncul_ValueChanged(sender As Object, e As EventArgs) _
        Handles DateTimePicker1ncul.ValueChanged
        'seleccionamos el primer datetimepicker, el que nos marca el inicio del rango
        Dim dia1dtp As String
        Dim dia2dtp As String
        Dim mes1dtp As String
        Dim mes2dtp As String
        Dim ano1dtp As String
        Dim ano2dtp As String
        ' Mid turns the Date into text using the current culture. Positions 1, 4 and 7 assume a
        ' dd/MM/yyyy layout with two-digit day and month.
        dia1dtp = Mid(DateTimePicker1ncul.Value, 1, 2)
        dia2dtp = Mid(DateTimePicker2VPETT.Value, 1, 2)
        mes1dtp = Mid(DateTimePicker1ncul.Value, 4, 2)
        mes2dtp = Mid(DateTimePicker2VPETT.Value, 4, 2)
        ano1dtp = Mid(DateTimePicker1ncul.Value, 7, 4)
        ano2dtp = Mid(DateTimePicker2VPETT.Value, 7, 4)
        ' The fixed-width yyyymmdd form makes text comparison follow calendar order. With the same
        ' year, day 05 month 03 gives yyyy0305 and day 28 month 02 gives yyyy0228, so the first is
        ' greater.
        FechaSalida2 = ano1dtp & mes1dtp & dia1dtp
        fechasalida3 = ano2dtp & mes2dtp & dia2dtp
        If FechaSalida2 > fechasalida3 Then
            FechaSalida2 = dia1dtp & "/" & mes1dtp & "/" & ano1dtp
            ' Moving the end picker up to the start raises its own ValueChanged handler. That
            ' handler then finds the two dates equal and changes nothing, so the events do not
            ' loop.
            DateTimePicker2VPETT.Value = FechaSalida2
            'si la fecha entrante es anterior a la de salida se emparejan
            FechaSalida2 = dia1dtp & "/" & mes1dtp & "/" & ano1dtp
        End If
        'fin del codigo para mantener la fecha de salida posterior o igual a la de inicio 

    End Sub
    Private Sub DateTimePicker2VPETT_ValueChanged(sender As Object, e As EventArgs) _
        Handles DateTimePicker2VPETT.ValueChanged
        Dim dia1dtp As String
        Dim dia2dtp As String
        Dim mes1dtp As String
        Dim mes2dtp As String
        Dim ano1dtp As String
        Dim ano2dtp As String
        dia1dtp = Mid(DateTimePicker1ncul.Value, 1, 2)
        dia2dtp = Mid(DateTimePicker2VPETT.Value, 1, 2)
        mes1dtp = Mid(DateTimePicker1ncul.Value, 4, 2)
        mes2dtp = Mid(DateTimePicker2VPETT.Value, 4, 2)
        ano1dtp = Mid(DateTimePicker1ncul.Value, 7, 4)
        ano2dtp = Mid(DateTimePicker2VPETT.Value, 7, 4)
        FechaSalida2 = ano1dtp & mes1dtp & dia1dtp
        fechasalida3 = ano2dtp & mes2dtp & dia2dtp

        'codigo para mantener la fecha de salida posterior a la de inicio 

        If (fechasalida3 < FechaSalida2) Then
            fechasalida3 = dia2dtp & "/" & mes2dtp & "/" & ano2dtp
            DateTimePicker1ncul.Value = fechasalida3

        End If
        ' Leaves fechasalida3 in dd/mm/yyyy form whether or not the start picker was moved.
        fechasalida3 = dia2dtp & "/" & mes2dtp & "/" & ano2dtp
    End Sub
    Private Sub TextBox1ncul_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TextBox1ncul.KeyPress
        ' Only Enter (character 13) starts a lookup; other keys pass through untouched.
        If e.KeyChar = Chr(13) Then
            Cursor = Cursors.WaitCursor
            ' An empty code sends the user to the name box to search by name instead.
            If TextBox1ncul.Text = "" Then
                e.Handled = True
                Me.ActiveControl = TextBox8ncul
            Else
                Select Case ComboBox2VPETTP.SelectedItem
                    Case "Madrid" : valorCentro = "1"
                    Case "Guadalajara" : valorCentro = "19"
                    Case "Malaga" : valorCentro = "2"
                    Case "Sevilla" : valorCentro = "3"
                    Case "Servicios internos" : valorCentro = "99"
                End Select
                Dim encontradoRC As Integer
                encontradoRC = 0
                cadenitaAP = ""
                ' Authorized users skip the assignment check. encontradoRC is set to 1 so the
                ' client lookup below still runs, and cadenitaAP stays empty, meaning all
                ' subclients.
                If varAutorizado = "S" Then
                    encontradoRC = 1
                Else
                    ' Returns one row per client and subclient pair assigned to the employee,
                    ' taking client data from the database named "no3" & ModoSG.
                    Dim ComandoRC As New SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro from DETALLEEMPLEADOS inner join no3" & ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3" & ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where IDEMPLEADO = @idempleado ", ConexionPrivavia)
                    ComandoRC.Parameters.AddWithValue("@idempleado", IDEmpleado)
                    Dim adaptadorRC As New SqlDataAdapter(ComandoRC)
                    Dim tablaRC As New DataTable
                    Try
                        adaptadorRC.Fill(tablaRC)
                    Catch ex As Exception
                        MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                        Cursor = Cursors.Default
                        Exit Sub
                    End Try
                    If tablaRC.Rows.Count = 0 Then
                        MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", MsgBoxStyle.Critical)
                        Cursor = Cursors.Default
                        Exit Sub
                    Else
                        ' Only rows matching the typed code, valorEmpresa and valorCentro count.
                        ' Each match adds its subclient to the OR list, so two matching subclients
                        ' give encontradoRC = 2 and two terms.
                        For vueltaCM = 0 To tablaRC.Rows.Count - 1
                            If TextBox1ncul.Text = Convert.ToString(tablaRC.Rows(vueltaCM)("clcodigo")) And
                        valorEmpresa = Convert.ToString(tablaRC.Rows(vueltaCM)("EMPRESA")) And
                        valorCentro = Convert.ToString(tablaRC.Rows(vueltaCM)("centro")) Then
                                encontradoRC = encontradoRC + 1
                                If cadenitaAP = "" Then
                                    cadenitaAP = " cclCENTROCLIENTE = '" & Convert.ToString(tablaRC.Rows(vueltaCM)("cclcentrocliente")) & "' "
                                Else
                                    cadenitaAP = cadenitaAP & " or cclCENTROCLIENTE = '" & Convert.ToString(tablaRC.Rows(vueltaCM)("cclcentrocliente")) & "' "
                                End If
                            End If
                        Next
                    End If
                    If encontradoRC = 0 Then
                        MsgBox("No tienes autorizacion para gestionar a este cliente", MsgBoxStyle.Critical)
                        Cursor = Cursors.Default
                        Exit Sub
                    Else
                        If cadenitaAP <> "" Then
                            ' Wraps the OR list in parentheses so it can be appended after other
                            ' AND conditions without changing their precedence.
                            cadenitaAP = " AND (" & cadenitaAP & ")"
                        End If
                    End If
                End If
                If encontradoRC > 0 Then
                    Try
                        ' The final existence check against SYDANIA, which excludes blocked
                        ' clients (CLBLOQUEADO other than 'N').
                        Dim ComandoBTN As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLCODIGO = @codigo ",
                                                     ConexionSYDANIA)
                        ComandoBTN.Parameters.AddWithValue("@empresa", valorEmpresa)
                        ComandoBTN.Parameters.AddWithValue("@centro", valorCentro)
                        ComandoBTN.Parameters.AddWithValue("@codigo", TextBox1ncul.Text)
                        Dim TablaBTN As New DataTable
                        Dim AdaptadorBTN As New SqlDataAdapter(ComandoBTN)
                        Try
                            AdaptadorBTN.Fill(TablaBTN)
                        Catch ex As Exception
                            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                            Cursor = Cursors.Default
                            Exit Sub
                        End Try
                        ' With no matching row, Rows(0) throws. The outer Try turns that into the
                        ' "blocked or does not exist" message. Setting the name here also raises
                        ' TextBox8ncul_TextChanged, which for names over two characters runs the
                        ' name search and clears cadenitaAP.
                        TextBox8ncul.Text = Convert.ToString(TablaBTN.Rows(0)("CLNOMBRE"))
                        Cli = Convert.ToString(TablaBTN.Rows(0)("CLCODIGO"))
                    Catch ex As Exception
                        MsgBox("Cliente bloqueado o no existe", MsgBoxStyle.Information)
                        Cursor = Cursors.Default
                        Exit Sub
                    End Try
                    Cursor = Cursors.Default
                    e.Handled = True
                    ' Focus moves to the list so the user confirms the client there. Subclients
                    ' are only loaded by the list click.
                    Me.ActiveControl = ListBox1nculp
                End If
            End If
        End If
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Runs on every change, so once the text is longer than two characters each keystroke queries
    ''' the database and rebinds the list.
    ''' </summary>
    Private Sub TextBox8ncul_TextChanged(sender As Object, e As EventArgs) Handles TextBox8ncul.TextChanged
        If Len(TextBox8ncul.Text) > 2 Then
            Cursor = Cursors.Default
            ListBox1nculp.Visible = True
            Me.TopMost = True
            Select Case ComboBox2VPETTP.SelectedItem
                Case "Madrid" : valorCentro = "1"
                Case "Guadalajara" : valorCentro = "19"
                Case "Malaga" : valorCentro = "2"
                Case "Sevilla" : valorCentro = "3"
                Case "Servicios internos" : valorCentro = "99"
            End Select
            Dim encontradoRC As Integer
            encontradoRC = 0
            ' The filter is reset here, so each search starts with no subclient limit.
            cadenitaAP = ""
            If varAutorizado = "S" Then
                encontradoRC = 1
                ' The parameter is wrapped in % inside SQL for a substring match. A % or _ typed
                ' by the user also acts as a wildcard.
                Dim ComandoRC As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' ORDER BY CLNOMBRE", ConexionSYDANIA)
                ComandoRC.Parameters.AddWithValue("@empresa", valorEmpresa)
                ComandoRC.Parameters.AddWithValue("@centro", valorCentro)
                ComandoRC.Parameters.AddWithValue("@nombre", TextBox8ncul.Text)
                Dim TablaRC As New DataTable
                Dim AdaptadorRC As New SqlDataAdapter(ComandoRC)
                Try
                    AdaptadorRC.Fill(TablaRC)
                Catch ex As Exception
                    MsgBox("Error al buscar el cliente", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try
                ' Binding shows client names while SelectedValue yields the code, which
                ' ListBox1nculp_Click reads into Cli.
                With Me.ListBox1nculp
                    .DataSource = TablaRC
                    .DisplayMember = "CLNOMBRE"
                    .ValueMember = "CLCODIGO"
                End With
                If TablaRC.Rows.Count > 0 Then

                    If cadenitaAP <> "" Then
                        cadenitaAP = " AND (" & cadenitaAP & ")"
                    End If

                End If
            Else
                ' This query only confirms that the employee has at least one assignment. Its rows
                ' are used for nothing but the count.
                Dim ComandoRC As New SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro from DETALLEEMPLEADOS inner join no3" & ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3" & ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where IDEMPLEADO = @idempleado ", ConexionPrivavia)
                ComandoRC.Parameters.AddWithValue("@idempleado", IDEmpleado)
                Dim adaptadorRC As New SqlDataAdapter(ComandoRC)
                Dim tablaRC As New DataTable
                Try
                    adaptadorRC.Fill(tablaRC)
                Catch ex As Exception
                    MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try
                If tablaRC.Rows.Count = 0 Then
                    MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub
                Else
                    ' The real search for non-authorized users, limited to clients joined to the
                    ' employee's DETALLEEMPLEADOS rows. DISTINCT is needed because that table
                    ' holds one row per subclient, which would repeat a client.
                    Dim comando As New SqlCommand("SELECT distinct CLCODIGO, CLNOMBRE, empresa, centro from no3" & ModoSG & ".dbo.clientes inner join DETALLEEMPLEADOS On EMPRESA = clempresa And IDCLIENTE = clcodigo And clcentro = CENTRO
                WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' and IDEMPLEADO = @idempleado ORDER BY CLNOMBRE",
                                                 ConexionPrivavia)
                    comando.Parameters.AddWithValue("@empresa", valorEmpresa)
                    comando.Parameters.AddWithValue("@centro", valorCentro)
                    comando.Parameters.AddWithValue("@nombre", TextBox8ncul.Text)
                    comando.Parameters.AddWithValue("@idempleado", IDEmpleado)
                    Dim tabla As New DataTable
                    Dim adaptador As New SqlDataAdapter(comando)
                    Try
                        adaptador.Fill(tabla)
                    Catch ex As Exception
                        MsgBox("No tienes autorizacion para gestionar a este cliente", MsgBoxStyle.Critical)
                        Cursor = Cursors.Default
                        Exit Sub
                    End Try
                    With Me.ListBox1nculp
                        .DataSource = tabla
                        .DisplayMember = "CLNOMBRE"
                        .ValueMember = "CLCODIGO"
                    End With
                    If tabla.Rows.Count > 0 Then

                        If cadenitaAP <> "" Then
                            cadenitaAP = " AND (" & cadenitaAP & ")"
                        End If

                    End If
                End If
            End If
            Cursor = Cursors.Default
        End If
    End Sub
    Private Sub ListBox1nculp_Click(sender As Object, e As EventArgs) Handles ListBox1nculp.Click
        ' Cli is read first because setting TextBox8ncul.Text below raises the name search, which
        ' rebinds this list and changes its selection.
        Cli = Me.ListBox1nculp.SelectedValue
        Cursor = Cursors.WaitCursor
        Dim cadenitaRC
        If varAutorizado = "S" Then
            ' Authorized path: every subclient of the client in valorEmpresa and valorCentro, with
            ' no employee filter. The loop below therefore puts all of them into cadenitaAP.
            Dim ComandoAP As New SqlCommand("select clcodigo,cclcentrocliente, CLNOMBRE,CLEMPRESA,CLCENTRO from no3" & ModoSG & ".dbo.clientes
                inner join no3" & ModoSG & ".dbo.cencli on clEMPRESA = cclempresa and clcodigo = cclcodigo 
                where  clcodigo = @cli and CLEMPRESA = @empresa AND CLCENTRO = @centro",
                                             ConexionPrivavia)
            ComandoAP.Parameters.AddWithValue("@cli", Cli)
            ComandoAP.Parameters.AddWithValue("@empresa", valorEmpresa)
            ComandoAP.Parameters.AddWithValue("@centro", valorCentro)
            Dim AdaptadorAP As New SqlDataAdapter(ComandoAP)
            Dim TablaAP As New DataTable
            Try
                AdaptadorAP.Fill(TablaAP)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End Try
            ' No rows means the client has no subclients in that company and centre, which is
            ' reported as blocked or missing.
            If TablaAP.Rows.Count = 0 Then
                MsgBox("Cliente bloqueado o no existe", MsgBoxStyle.Information)
                Cursor = Cursors.Default
                Exit Sub
            End If
            ' These assignments must come before the loop, which compares against
            ' TextBox1ncul.Text. They also trigger the name search, which clears cadenitaAP and
            ' shows the list. So the list is hidden and the filter is built only after this point.
            TextBox8ncul.Text = Convert.ToString(TablaAP.Rows(0)("CLNOMBRE"))
            TextBox1ncul.Text = Convert.ToString(TablaAP.Rows(0)("CLCODIGO"))
            Me.ListBox1nculp.Visible = False
            For vueltaCM = 0 To TablaAP.Rows.Count - 1
                If TextBox1ncul.Text = Convert.ToString(TablaAP.Rows(vueltaCM)("clcodigo")) And
                        valorEmpresa = Convert.ToString(TablaAP.Rows(vueltaCM)("CLEMPRESA")) And
                        valorCentro = Convert.ToString(TablaAP.Rows(vueltaCM)("CLCENTRO")) Then
                    If cadenitaAP = "" Then
                        cadenitaAP = " cclCENTROCLIENTE = '" & Convert.ToString(TablaAP.Rows(vueltaCM)("cclcentrocliente")) & "' "
                    Else
                        cadenitaAP = cadenitaAP & " or cclCENTROCLIENTE = '" & Convert.ToString(TablaAP.Rows(vueltaCM)("cclcentrocliente")) & "' "
                    End If
                End If
            Next
        Else
            ' A fixed fragment spliced into the WHERE clause. The employee id itself still goes in
            ' as the @idempleado parameter.
            cadenitaRC = "idempleado = @idempleado and"
            ' Returns only the subclients of this client that are assigned to the employee. No
            ' rows means the employee may not manage this client.
            Dim ComandoRC As New SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro,CLNOMBRE from DETALLEEMPLEADOS inner join no3" & ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3" & ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where " & cadenitaRC & " idcliente = @cli and CLEMPRESA = @empresa AND CLCENTRO = @centro",
                                            ConexionPrivavia)
            ComandoRC.Parameters.AddWithValue("@idempleado", IDEmpleado)
            ComandoRC.Parameters.AddWithValue("@cli", Cli)
            ComandoRC.Parameters.AddWithValue("@empresa", valorEmpresa)
            ComandoRC.Parameters.AddWithValue("@centro", valorCentro)
            Dim adaptadorRC As New SqlDataAdapter(ComandoRC)
            Dim tablaRC As New DataTable
            Try
                adaptadorRC.Fill(tablaRC)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End Try
            If tablaRC.Rows.Count = 0 Then
                MsgBox("No tienes autorizacion para gestionar a este cliente", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End If
            TextBox8ncul.Text = Convert.ToString(tablaRC.Rows(0)("CLNOMBRE"))
            TextBox1ncul.Text = Convert.ToString(tablaRC.Rows(0)("CLCODIGO"))
            Me.ListBox1nculp.Visible = False
            For vueltaCM = 0 To tablaRC.Rows.Count - 1
                If TextBox1ncul.Text = Convert.ToString(tablaRC.Rows(vueltaCM)("clcodigo")) And
                        valorEmpresa = Convert.ToString(tablaRC.Rows(vueltaCM)("EMPRESA")) And
                        valorCentro = Convert.ToString(tablaRC.Rows(vueltaCM)("centro")) Then
                    If cadenitaAP = "" Then
                        cadenitaAP = " cclCENTROCLIENTE = '" & Convert.ToString(tablaRC.Rows(vueltaCM)("cclcentrocliente")) & "' "
                    Else
                        cadenitaAP = cadenitaAP & " or cclCENTROCLIENTE = '" & Convert.ToString(tablaRC.Rows(vueltaCM)("cclcentrocliente")) & "' "
                    End If
                End If
            Next
        End If
        ' Wraps the OR list so it combines with the client, company and centre conditions as a
        ' single AND term.
        If cadenitaAP <> "" Then
            cadenitaAP = " AND (" & cadenitaAP & ")"
        End If
        ' Loads the client's subclients from SYDANIA, limited by cadenitaAP when it is not empty.
        ' A null cclbloqueado counts as unblocked, and rows whose CCLNOMBRE equals or contains any
        ' of the listed values are left out.
        Dim ComandoBTN As New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @cli) AND ( CLEMPRESA = @empresa AND CLCENTRO = @centro ) " &
                                         cadenitaAP & "  AND 
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.'",
                                         ConexionSYDANIA)
        ComandoBTN.Parameters.AddWithValue("@cli", Cli)
        ComandoBTN.Parameters.AddWithValue("@empresa", valorEmpresa)
        ComandoBTN.Parameters.AddWithValue("@centro", valorCentro)
        Dim AdaptadorBTN As New SqlDataAdapter(ComandoBTN)
        Dim TablaBTN As New DataTable
        Try
            AdaptadorBTN.Fill(TablaBTN)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try
        ' The DataSource must be cleared first, because a bound ComboBox raises an exception when
        ' its Items collection is changed.
        ComboBox4ncul.DataSource = Nothing
        ComboBox4ncul.Items.Clear()
        With Me.ComboBox4ncul
            .DataSource = TablaBTN
            .DisplayMember = "CCLNOMBRE"
            .ValueMember = "cclCENTROCLIENTE"
            ' Empty text so that no subclient appears chosen until the user picks one.
            .Text = ""
        End With
        Cursor = Cursors.Default
        ' Cleared so the next code entry or list click starts without the previous client's
        ' subclients.
        cadenitaAP = ""
    End Sub
    Private Sub PictureBox1ncul_Click(sender As Object, e As EventArgs) Handles PictureBox1ncul.Click
        Dim dia1dtp As String
        Dim dia2dtp As String
        Dim mes1dtp As String
        Dim mes2dtp As String
        Dim ano1dtp As String
        Dim ano2dtp As String
        dia1dtp = Mid(DateTimePicker1ncul.Value, 1, 2)
        dia2dtp = Mid(DateTimePicker2VPETT.Value, 1, 2)
        mes1dtp = Mid(DateTimePicker1ncul.Value, 4, 2)
        mes2dtp = Mid(DateTimePicker2VPETT.Value, 4, 2)
        ano1dtp = Mid(DateTimePicker1ncul.Value, 7, 4)
        ano2dtp = Mid(DateTimePicker2VPETT.Value, 7, 4)
        ' Both ends are sent as dd/mm/yyyy strings. SQL Server converts them when comparing with
        ' fechainicio, and the range includes both end dates.
        FechaSalida2 = dia1dtp & "/" & mes1dtp & "/" & ano1dtp
        fechasalida3 = dia2dtp & "/" & mes2dtp & "/" & ano2dtp

        ' Selects daily-contract rows with a fixed cpd value whose ESTADO is null or not C, F or
        ' p, across all clients. The grid code below addresses columns by index, so their order
        ' here must not change.
        Dim ComandoBTN As New SqlCommand("SELECT idpadre,id,CONTRATO, PARTEOK,cast(idcliente as NVARCHAR) + ' ' + CLIENTE as cliente, 
        SUBCLIENTE,CATEGORIA, IDTRABAJADOR, TRABAJADOR,FECHAINICIO,FECHAFIN, rtrim(HORAENTRADA) as HORAENTRADA,rtrim(HORASALIDA) as HORASALIDA,
        horas2,Proyecto, OBSERVACIONES, SALON, TIPOCONTRATO, PEDIDOPOR , GUARDIA, CONFIRMADO, CONTABILIZADA,modificada,ESTADO,departamento,STATUS, empresa,centro,
        idcliente,idsubcliente, RECIBIDOPOR,IDCATEGORIA,IDMULTIPLE,IDDPTO, OBSERVACIONPEDAL ,cpd
        FROM [PRIVAVIA].[dbo].[RESTAURACION]
        WHERE cpd = '9999999999' and tipocontrato = 'diario de contrato' and (fechainicio >= @desde and 
        fechainicio <= @hasta) and (estado is null or ( ESTADO <> 'C' and ESTADO <> 'F' and estado <> 'p'))
        ORDER BY trabajador",
                                         ConexionPrivavia)
        ComandoBTN.Parameters.AddWithValue("@desde", FechaSalida2)
        ComandoBTN.Parameters.AddWithValue("@hasta", fechasalida3)
        Dim TablaBTN As New DataTable
        Dim AdaptadorBTN As New SqlDataAdapter(ComandoBTN)
        Try
            AdaptadorBTN.Fill(TablaBTN)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar pedales", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try
        ' Shows the number of rows returned.
        Label2.Text = TablaBTN.Rows.Count
        DataGridView2ncul.DataSource = TablaBTN
        ' The indexes follow the SELECT list: columns 0 to 15 are shown and renamed, and 16 to 35
        ' (SALON through cpd) are hidden. The query returns 36 columns, so adding or moving one
        ' shifts every index.
        DataGridView2ncul.Columns(0).HeaderText = "Nº"
        DataGridView2ncul.Columns(0).Width = 40
        DataGridView2ncul.Columns(1).HeaderText = "Petición"
        DataGridView2ncul.Columns(1).Width = 60
        DataGridView2ncul.Columns(2).HeaderText = "Contrato"
        DataGridView2ncul.Columns(2).Width = 55
        DataGridView2ncul.Columns(3).HeaderText = "V"
        DataGridView2ncul.Columns(3).Width = 30
        DataGridView2ncul.Columns(4).HeaderText = "Cliente"
        DataGridView2ncul.Columns(4).Width = 180
        DataGridView2ncul.Columns(5).HeaderText = "Subcliente"
        DataGridView2ncul.Columns(5).Width = 100
        DataGridView2ncul.Columns(6).HeaderText = "Categoria"
        DataGridView2ncul.Columns(6).Width = 130
        DataGridView2ncul.Columns(7).HeaderText = "SYDANIA"
        DataGridView2ncul.Columns(7).Width = 45
        DataGridView2ncul.Columns(8).HeaderText = "Trabajador"
        DataGridView2ncul.Columns(8).Width = 150
        DataGridView2ncul.Columns(9).HeaderText = "Inicio"
        DataGridView2ncul.Columns(9).Width = 70
        DataGridView2ncul.Columns(10).HeaderText = "Fin"
        DataGridView2ncul.Columns(10).Width = 70
        DataGridView2ncul.Columns(11).HeaderText = "Entrada"
        DataGridView2ncul.Columns(11).Width = 45
        DataGridView2ncul.Columns(12).HeaderText = "Salida"
        DataGridView2ncul.Columns(12).Width = 45
        DataGridView2ncul.Columns(13).HeaderText = "H"
        DataGridView2ncul.Columns(13).Width = 30
        DataGridView2ncul.Columns(14).HeaderText = "Proyecto"
        DataGridView2ncul.Columns(14).Width = 80
        DataGridView2ncul.Columns(15).HeaderText = "Observación"
        DataGridView2ncul.Columns(15).Width = 200
        For vueltaCM = 16 To 35
            DataGridView2ncul.Columns(vueltaCM).Visible = False
        Next

        For vueltaCM = 0 To 15
            DataGridView2ncul.Columns(vueltaCM).HeaderCell.Style.BackColor = Color.Orange
        Next

        ' Colours the PARTEOK cell: red for N and green for S. Trim handles padded values, null
        ' cells are skipped, and any other value stays uncoloured.
        For Each row As DataGridViewRow In DataGridView2ncul.Rows
            If row.Cells("PARTEOK").Value IsNot DBNull.Value Then
                If Trim(row.Cells("PARTEOK").Value) = "N" Then
                    row.Cells("PARTEOK").Style.BackColor = Color.IndianRed
                End If
                If Trim(row.Cells("PARTEOK").Value) = "S" Then
                    row.Cells("PARTEOK").Style.BackColor = Color.LightSeaGreen
                End If
            End If
        Next
    End Sub
    Private Sub PictureBox2expy_Click(sender As Object, e As EventArgs) Handles PictureBox2expy.Click
        Cursor = Cursors.WaitCursor
        Dim xlApp As Excel.Application
        Dim xlWorkBook As Excel.Workbook
        Dim xlWorkSheet As Excel.Worksheet
        xlApp = New Excel.Application
        xlWorkBook = xlApp.Workbooks.Add
        xlWorkSheet = xlWorkBook.Worksheets.Add
        ' These counts include hidden columns; visibility is checked per column in the loops
        ' below.
        Dim c As Integer = DataGridView2ncul.ColumnCount
        Dim r As Integer = DataGridView2ncul.RowCount
        Dim cc As Integer = 1
        Dim rr As Integer = 1
        ' Headers go in row 7, which leaves rows above it free for the logo and label text. cc
        ' advances only for visible columns, so hidden ones leave no gaps.
        For i As Integer = 1 To c
            If DataGridView2ncul.Columns(i - 1).Visible = True Then
                xlWorkSheet.Cells.Item(7, cc) = DataGridView2ncul.Columns(i - 1).HeaderText
                xlWorkSheet.Cells.Item(7, cc).Interior.Color = System.Drawing.ColorTranslator.ToOle(Color.LightSeaGreen)
                xlWorkSheet.Cells.Item(7, cc).Font.Bold = True
                cc += 1
            End If
        Next
        ' Data starts in row 8. rr skips hidden columns in the same way as cc did, so each value
        ' lands under its header. It is reset to 1 for each new row.
        For i = 0 To r - 1
            For j = 0 To c - 1
                If DataGridView2ncul.Columns(j).Visible = True Then
                    xlWorkSheet.Cells(i + 8, rr) = DataGridView2ncul.Rows(i).Cells(j).Value
                    rr += 1
                End If
            Next
            rr = 1
        Next
        xlWorkSheet.Rows(7).Font.Bold = 1
        xlWorkSheet.Rows(7).HorizontalAlignment = 3
        ' AutoFit runs after all values are written, so widths fit the exported data.
        xlWorkSheet.Columns.AutoFit()
        Dim oCell = xlWorkSheet.Cells(1, 1)
        Dim anchoCelda As Double = oCell.Offset(0, 1).Left - oCell.Left
        Dim Pos_Left As Single = (oCell.Left + (anchoCelda / 2)) - 120
        If Pos_Left < 1 Then Pos_Left = 1
        Dim altoCelda As Double = oCell.Offset(1, 0).Top - oCell.Top
        Dim Pos_top As Single = (oCell.Top + (altoCelda / 2)) - 77.5
        If Pos_top < 1 Then Pos_top = 1
        ' Cell D3 is set to bold 24-point text on one line.
        With xlWorkSheet.Cells(3, 4)
            .Font.Bold = True
            .Font.Size = 24 : .WrapText = False
        End With
        ' Cell D4 receives the text currently shown in Label15.
        xlWorkSheet.Cells(4, 4).value = Label15.Text
        ' AddPicture needs a file path, so the logo resource is written to the temporary folder
        ' on every export.
        Dim newFile = IO.Path.Combine(IO.Path.GetTempPath(), "logopegatina2.PNG")

        My.Resources.logopegatina2.Save(newFile)

        ' Inserts the logo from the temporary file at 5,5 with a size of 100 by 50 points, linked
        ' to the file and also saved with the workbook.
        xlWorkSheet.Shapes.AddPicture(newFile, MsoTriState.msoCTrue, MsoTriState.msoCTrue, 5, 5, 100, 50)
        ' Shows Excel with the unsaved workbook, leaving saving or closing to the user.
        xlApp.Application.Visible = True
        ' Only the local references are dropped; the Excel process stays open for the user.
        xlWorkSheet = Nothing
        xlWorkBook = Nothing
        xlApp = Nothing
        Cursor = Cursors.Default
    End Sub
End Class
