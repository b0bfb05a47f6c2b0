' Loads a ratios form with the companies and work centres the signed-in user may see, then turns a
' typed client code into a client name or a filtered client list. On load, one connection reads
' the companies: all of them, or only the employee's own when varAutorizado is "N". The first
' company sets empant and the panel colours and drives the centre query bound to ComboBoxcentrat.
' Pressing Enter in the client-code box reads empant and the combo's selected centre, so lookups
' depend on what Load left behind. Clicking the first grid column opens the detail dialog for that
' row's ratio id through the shared IDRatio2.
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.IO, System.Security.Permissions
Partial Public Class ControlRatios
    Inherits System.Windows.Forms.Form

    Private Sub ControlRatios_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The edit-button column gets its name, a one-letter header, a 25-pixel width and the edit
        ' icon before any data arrives, so every row shows the same clickable image.
        BotMODIFICARr.Name = "BMODIFICARr"
        BotMODIFICARr.HeaderText = "M"
        BotMODIFICARr.Width = 25
        BotMODIFICARr.Image = My.Resources.editar
        ' Only access level "10" makes CheckBoxSinCli visible; for every other level it keeps the
        ' visibility the designer gave it.
        If VarAcceso = "10" Then
            CheckBoxSinCli.Visible = True
        End If

        Using sqlconexionr As New SqlConnection(CadenaConexionPrivavia)
        ' A failed Open is swallowed here and detected through the connection state below, so the
        ' user sees one fixed message instead of the exception text.
        Try
            sqlconexionr.Open()
        Catch ex As Exception
        End Try
        If sqlconexionr.State = ConnectionState.Open Then
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            ' Exit Sub inside the Using block still disposes the connection.
            Exit Sub
        End If
        Dim Sqlempresas As String = ""
        ' With "N" the list is limited to companies where the employee has a DETALLEEMPLEADOS row;
        ' any other value lists every company. Both variants leave out companies 0, 2, 7 and 8 and
        ' sort by code descending, so the highest code comes first.
        If varAutorizado = "N" Then
            Sqlempresas = "SELECT EMPRESA,epnombre FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join no3001.dbo.empres on EMPRESA = epempresa
        where EMPRESA not in (2,7,8,0) and IDEMPLEADO = @idempleado 
         group by EMPRESA,epnombre order by EMPRESA desc"
        Else
            Sqlempresas = "SELECT epempresa as EMPRESA,epnombre FROM no3001.dbo.empres 
        where epempresa not in (2,7,8,0) 
        group by epempresa,epnombre order by epempresa desc"
        End If
        Dim empresas As String = ""

        Dim DA_Control As SqlCommand = New SqlCommand(Sqlempresas, sqlconexionr)
        ' The @idempleado parameter is supplied even for the unrestricted query, which does not
        ' reference it.
        DA_Control.Parameters.AddWithValue("@idempleado", IDEmpleado)
        Dim DT_PERS As DataTable = New DataTable
        Dim DA_PERS As SqlDataAdapter = New SqlDataAdapter(DA_Control)
        Try
            DA_PERS.Fill(DT_PERS)
        Catch ex As System.Exception
            MsgBox("No se ha podido ver a que empresas tienes acceso" & vbLf & ex.Message, MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' empresas becomes a comma list such as "9,6,3", but only when more than one company
        ' is returned; with a single company it stays empty.
        If varAutorizado = "N" Then
            If DT_PERS.Rows.Count > 1 Then
                For i As Integer = 0 To DT_PERS.Rows.Count - 1
                    If empresas = "" Then
                        empresas = Convert.ToString(DT_PERS.Rows(i).Item("EMPRESA"))
                    Else
                        empresas = empresas & "," & Convert.ToString(DT_PERS.Rows(i).Item("EMPRESA"))
                    End If
                Next i
            End If
        End If

        ListBoxempguvvr.Items.Clear()
        ListBoxempguvvr.ForeColor = Color.White
        ' Each row becomes a listavvr item that shows epnombre and keeps the company code in
        ' CampoOculto.
        For ii As Integer = 0 To DT_PERS.Rows.Count - 1 'añade a la lista de empresas
            Dim item0 As New listavvr
            item0.CampoVisible = Convert.ToString(DT_PERS.Rows(ii).Item("epnombre"))
            item0.CampoOculto = Convert.ToString(DT_PERS.Rows(ii).Item("EMPRESA"))
            ListBoxempguvvr.Items.Add(item0)
            ' This always reads row 0. After the loop the selected company is the first one in
            ' descending order: rows 9, 6 and 3 select 9 and paint the panels DarkViolet. With no
            ' rows the loop never runs, and empseleccionadaguvvr keeps whatever value it held
            ' before.
            empseleccionadaguvvr = Convert.ToString(DT_PERS.Rows(0).Item("EMPRESA"))
            ' The string code is compared with integer cases. A code with no colour of its own,
            ' such as 10, falls to Case Else and gets white panels.
            Select Case empseleccionadaguvvr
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
        ListBoxempguvvr.Select()
        ListBoxempguvvr.DrawMode = DrawMode.OwnerDrawFixed
        ' Removing the handler before adding it keeps a single DrawItem subscription even if Load
        ' runs again on the same instance, so items are not drawn twice.
        RemoveHandler ListBoxempguvvr.DrawItem, AddressOf ListBoxempguvvr_DrawItem
        AddHandler ListBoxempguvvr.DrawItem, AddressOf ListBoxempguvvr_DrawItem
        ' empant records the first company; the client lookup on Enter uses it as its company
        ' filter.
        empant = empseleccionadaguvvr
        Dim empresap = empseleccionadaguvvr

        Dim cadenctr As String = ""
        ' Restricted users see the centres of their own DETALLEEMPLEADOS rows. With
        ' CheckBoxguardia ticked they instead see every centre where someone of their department
        ' works, leaving out access levels 700 and 7. Other users see every centre linked to the
        ' company in DETALLECENTROS.
        If varAutorizado = "N" Then
            If CheckBoxguardia.Checked Then
                cadenctr = "Select DETALLEEMPLEADOS.empresa,DETALLEEMPLEADOS.CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = DETALLEEMPLEADOS.CENTRO
        inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO
        where DETALLEEMPLEADOS.EMPRESA in (@empresa) and DPTO = @dpto AND (NivelAcceso <> 700 AND NivelAcceso <> 7)
        group by DETALLEEMPLEADOS.empresa, DETALLEEMPLEADOS.CENTRO, ctrcentro order by ctrcentro desc"
            Else
                cadenctr = "SELECT empresa,CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = CENTRO
        where EMPRESA in (@empresa) and IDEMPLEADO = @idempleado 
        group by empresa,CENTRO,ctrcentro order by ctrcentro desc"
            End If

        Else
            cadenctr = "SELECT ctrid as CENTRO,ctrcentro FROM  centro 
        inner join DETALLECENTROS ON DETCCENTRO = ctrid
        where DETCEMPRESA in (@empresa) 
        group by ctrid,ctrcentro order by ctrcentro desc"
        End If
        Dim DA_centro As SqlCommand = New SqlCommand(cadenctr, sqlconexionr)
        ' @empresa carries one company code, so "in (@empresa)" matches that single value. All
        ' three parameters are supplied whichever query was chosen.
        DA_centro.Parameters.AddWithValue("@empresa", Convert.ToString(empresap))
        DA_centro.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))
        DA_centro.Parameters.AddWithValue("@idempleado", IDEmpleado)
        Dim DT_centro As DataTable = New DataTable
        Dim DA_centrod As SqlDataAdapter = New SqlDataAdapter(DA_centro)
        Try
            DA_centrod.Fill(DT_centro)
        Catch ex As System.Exception
            MsgBox("No se ha podido ver a que centros tienes acceso", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' VB array bounds are inclusive, so this holds rows 0 to the row count and columns 0 to
        ' 10. The loop below fills from row 1, with column 1 holding the company and column 2 the
        ' centre.
        Dim Array_Centro(DT_centro.Rows.Count, 10)
        Dim UbicacionCampoEmpresas As String = ""
        Dim contadorcentro As Integer = 0
        Dim contadorcentro2 As Integer = 0
        ' The array is filled only for restricted users with more than one centre; otherwise
        ' contadorcentro stays 0 and the next loop does nothing.
        If varAutorizado = "N" Then
            If DT_centro.Rows.Count > 1 Then 'buscamos el centro o los centros del cliente
                For i As Integer = 0 To DT_centro.Rows.Count - 1 'pasamos los centros del cliente a un array

                    contadorcentro += 1 'anade uno al numero de fila del array
                    contadorcentro2 = 1 'ponemos el indicador de columna del array a 1
                    Array_Centro(contadorcentro, contadorcentro2) = Convert.ToString(DT_centro.Rows(i).Item("EMPRESA"))
                    Array_Centro(contadorcentro, contadorcentro2 + 1) = Convert.ToString(DT_centro.Rows(i).Item("CENTRO"))
                Next i
            End If
        End If

        ' Example: employee 5 with centres 12 and 14 in company 3 yields " (idempleado = '5' and
        ' centro = '12' and empresa = '3') or (idempleado = '5' and centro = '14' and empresa =
        ' '3')". The line after the loop then wraps this in " AND (...)".
        For i As Integer = 1 To contadorcentro 'creamos el string de centros para mostrar
            If Array_Centro(i, 1) <> "" Then
                If UbicacionCampoEmpresas = "" Then
                    UbicacionCampoEmpresas = " (idempleado = '" & IDEmpleado & "' and centro = '" & Array_Centro(i, 2) & "' and empresa = '" & Array_Centro(i, 1) & "')"
                Else
                    UbicacionCampoEmpresas = UbicacionCampoEmpresas & " or (idempleado = '" & IDEmpleado & "' and centro = '" & Array_Centro(i, 2) & "' and empresa = '" & Array_Centro(i, 1) & "')"
                End If
            End If
        Next

        UbicacionCampoEmpresas = " AND (" & UbicacionCampoEmpresas & ")"
        With ComboBoxcentrat
            ' The combo shows ctrcentro and returns CENTRO as SelectedValue. Because the query
            ' sorts descending, the first row selected is the last centre name alphabetically.
            .DataSource = DT_centro
            .DisplayMember = "ctrcentro"
            .ValueMember = "CENTRO"
            .Select()
        End With
        ComboBoxcentrat.DropDownStyle = ComboBoxStyle.DropDownList
        ' valorCentror is form-level state holding the combo's current centre. It is Nothing when
        ' no centre came back.
        primercentro = 1
        valorCentror = ComboBoxcentrat.SelectedValue
        End Using
    End Sub

    Private Sub DataGridViewratios_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewratios.CellClick
        ' Column 0 is the edit-button column and RowIndex -1 is the header, so only a click on a
        ' data row's button opens the dialog.
        If e.ColumnIndex = 0 AndAlso e.RowIndex >= 0 Then 'Edit 

            ' The row's "id" cell, trimmed of blanks, goes into IDRatio2 before the dialog opens.
            IDRatio2 = Trim(Convert.ToString(DataGridViewratios.CurrentRow.Cells("id").Value))

            DetalleRatio.ShowDialog()
            ' Disposing the default instance after the modal dialog closes makes the next
            ' DetalleRatio reference build a new form, so nothing from the previous ratio carries
            ' over.
            DetalleRatio.Dispose()
        End If
    End Sub

    Private Sub TextBox11VPETT_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11VPETTr.KeyPress
        ' Only Enter (character 13) starts a lookup; other keys type normally.
        If e.KeyChar() = ChrW(13) Then
            Me.Cursor = Cursors.WaitCursor
            ' An empty code skips the search and moves focus to the name box TextBox8VPETTr.
            If TextBox11VPETTr.Text = "" Then
                e.Handled = True
                Me.ActiveControl = TextBox8VPETTr
            Else
                ' The centre is re-read from the combo at each lookup, so a centre changed after
                ' load is used. The company still comes from empant, which was set at load.
                valorCentror = ComboBoxcentrat.SelectedValue
                Dim noesta As Integer = 0 ' indicador provisional para saber si el cliente tiene filas en la tabla pagos
                cadenitaA = ""
                Using sqlconeA As New SqlConnection(CadenaConexionPrivavia)
                Try
                    sqlconeA.Open()
                Catch ex As Exception
                End Try
                If sqlconeA.State = ConnectionState.Open Then
                Else
                    MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                    Exit Sub
                End If

                'seleccionamos los clientes existentes si esta on line
                If varAutorizado = "S" Then
                    noesta = 1
                Else
                    ' Without CheckBoxguardia, the user must have at least one client assigned
                    ' through DETALLEEMPLEADOS that also matches a clientes and a cencli row. This
                    ' is only an existence check; the rows themselves are not read.
                    If Not CheckBoxguardia.Checked Then
                        Dim datam As New SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro from PRIVAVIA.dbo.DETALLEEMPLEADOS inner join no3001.dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo and clcentro = CENTRO 
                inner join no3001.dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente and cclcentro = CENTRO 
                where IDEMPLEADO = @idempleado ", sqlconeA)
                        datam.Parameters.AddWithValue("@idempleado", IDEmpleado)
                        Dim DA_Clien3 As SqlDataAdapter = New SqlDataAdapter(datam)
                        Dim DT_Clien3 As DataTable = New DataTable
                        Try
                            DA_Clien3.Fill(DT_Clien3)
                        Catch ex As System.Exception
                            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try
                        ' An empty result gets the no-clients message, and the lookup stops before
                        ' the code is searched.
                        If DT_Clien3.Rows.Count = 0 Then
                            MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", MsgBoxStyle.Critical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                        ' The code search then returns only an unblocked client of the loaded
                        ' company and current centre that is assigned to this employee. A code
                        ' that matches nothing gives an empty list, not an error.
                        Dim DA_Clien As SqlCommand = New SqlCommand("SELECT distinct CLCODIGO, CLNOMBRE, empresa, centro from no3001.dbo.clientes 
                    inner join PRIVAVIA.dbo.DETALLEEMPLEADOS On EMPRESA = clempresa And IDCLIENTE = clcodigo And clcentro = CENTRO
                    WHERE (clientes.clbloqueado = N'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                   AND CLCODIGO = @codigo and IDEMPLEADO = @idempleado ORDER BY CLNOMBRE", sqlconeA)
                        DA_Clien.Parameters.AddWithValue("@empresa", Convert.ToString(empant))
                        DA_Clien.Parameters.AddWithValue("@centro", Convert.ToString(valorCentror))
                        DA_Clien.Parameters.AddWithValue("@codigo", TextBox11VPETTr.Text)
                        DA_Clien.Parameters.AddWithValue("@idempleado", IDEmpleado)
                        Dim DT_Clien As DataTable = New DataTable
                        Dim DA_Clie As SqlDataAdapter = New SqlDataAdapter(DA_Clien)
                        Try
                            DA_Clie.Fill(DT_Clien)
                        Catch ex As System.Exception
                            MsgBox("No tienes autorizacion para gestionar a este cliente", MsgBoxStyle.Critical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try
                        ' ListBox3VPETTr is rebound to the result and made visible; its
                        ' ValueMember is the client code.
                        With ListBox3VPETTr
                            .DataSource = DT_Clien
                            .DisplayMember = "CLNOMBRE"
                            .ValueMember = "CLCODIGO"
                            .Visible = True
                        End With
                    Else
                        ' With CheckBoxguardia, the existence check widens to unblocked clients of
                        ' this company and centre assigned to anyone in the user's department,
                        ' leaving out access levels 700 and 7.
                        Dim cadeclientesqry = "select distinct clcodigo,clcentro, clEMPRESA,clcentro from no3001.dbo.clientes  
                inner join PRIVAVIA.dbo.DETALLEEMPLEADOS On DETALLEEMPLEADOS.EMPRESA = clempresa And DETALLEEMPLEADOS.IDCLIENTE = clcodigo  
				inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO
                where (clientes.clbloqueado = N'N') and CLEMPRESA = @empresa AND CLCENTRO = @centro
                                and DPTO = @dpto AND (NivelAcceso <> 700 AND NivelAcceso <> 7)"
                        Dim datag As New SqlCommand(cadeclientesqry, sqlconeA)
                        datag.Parameters.AddWithValue("@empresa", Convert.ToString(empant))
                        datag.Parameters.AddWithValue("@centro", Convert.ToString(valorCentror))
                        datag.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))
                        Dim DA_Clien5 As SqlDataAdapter = New SqlDataAdapter(datag)
                        Dim DT_Clien5 As DataTable = New DataTable
                        Try
                            DA_Clien5.Fill(DT_Clien5)
                        Catch ex As System.Exception
                            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try
                        If DT_Clien5.Rows.Count = 0 Then
                            MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", MsgBoxStyle.Critical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                        ' The search for the typed code in guard mode filters on company, centre,
                        ' department and blocked state, without checking who the client is
                        ' assigned to.
                        Dim datam As New SqlCommand("SELECT distinct CLCODIGO, CLNOMBRE, clempresa, clcentro from no3001.dbo.clientes 
                        WHERE (clientes.clbloqueado = N'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro and DPTO = @dpto
                                    AND CLCODIGO = @codigo ORDER BY CLNOMBRE", sqlconeA)
                        datam.Parameters.AddWithValue("@empresa", Convert.ToString(empant))
                        datam.Parameters.AddWithValue("@centro", Convert.ToString(valorCentror))
                        datam.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))
                        datam.Parameters.AddWithValue("@codigo", TextBox11VPETTr.Text)
                        Dim DT_Clien4 As DataTable = New DataTable
                        Dim DA_Clie4 As SqlDataAdapter = New SqlDataAdapter(datam)
                        Try
                            DA_Clie4.Fill(DT_Clien4)
                        Catch ex As System.Exception
                            MsgBox("No tienes autorizacion para gestionar a este cliente", MsgBoxStyle.Critical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try
                        With ListBox3VPETTr
                            .DataSource = DT_Clien4
                            .DisplayMember = "CLNOMBRE"
                            .ValueMember = "CLCODIGO"
                            .Visible = True
                        End With
                    End If

                End If
                ' noesta is set only on the "S" path, so only those users get the client name
                ' written into TextBox8VPETTr and the code into CLIVPE.
                If noesta > 0 Then
                    Try
                        Dim datam As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM no3001.dbo.CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLCODIGO = @codigo ", sqlconeA)
                        datam.Parameters.AddWithValue("@empresa", Convert.ToString(empant))
                        datam.Parameters.AddWithValue("@centro", Convert.ToString(valorCentror))
                        datam.Parameters.AddWithValue("@codigo", TextBox11VPETTr.Text)
                        Dim DT_Clien4 As DataTable = New DataTable
                        Dim DA_Clie4 As SqlDataAdapter = New SqlDataAdapter(datam)
                        Try
                            DA_Clie4.Fill(DT_Clien4)
                        Catch ex As System.Exception
                            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try
                        ' An unknown or blocked code returns no rows, so Rows(0) throws and the
                        ' outer Catch shows the blocked-or-missing message. A failed query is
                        ' reported by the inner Catch instead.
                        TextBox8VPETTr.Text = Convert.ToString(DT_Clien4.Rows(0).Item("CLNOMBRE"))
                        CLIVPE = Convert.ToString(DT_Clien4.Rows(0).Item("CLCODIGO"))

                    Catch ex As System.Exception
                        MsgBox("Cliente bloqueado o no existe", MsgBoxStyle.Information)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try
                    Me.Cursor = Cursors.Default
                    ' Marking the key handled keeps the Enter from reaching the text box, and
                    ' focus then moves to the client list.
                    e.Handled = True
                    Me.ActiveControl = ListBox3VPETTr
                End If
                sqlconeA.Close()
                End Using
            End If
        End If
        Me.Cursor = Cursors.Default
    End Sub
End Class
