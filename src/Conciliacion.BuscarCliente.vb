' Looks up clients for the reconciliation form, either by a name fragment typed in TextBox8con or
' by an exact code entered in TextBox11con. Matches are bound to ListBox3con, which shows the name
' and holds the client code as its value. Both handlers choose their query by the same rules. When
' varAutorizado is "S", the CLIENTES table on ConexionSYDANIA is searched directly. Otherwise the
' search goes through ConexionPrivavia and is limited by the assignment table, either to the
' current employee's own clients or, when CheckBoxguardia is checked, to clients assigned within
' the user's department. A successful code lookup also writes the name box, so the name search
' runs again before the code result is bound.
Imports System.Data.OleDb
Imports System.Data.SqlClient

Imports System.Drawing.Printing
Imports Microsoft
Imports System.Net.Mail

Partial Public Class Conciliacion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Searches only once the text is longer than two characters. Typing "AB" does nothing and
    ''' "ABC" queries. Deleting back below three characters leaves the last list in place. Each
    ''' failed fill shows a message, resets the cursor and leaves the list as it was.
    ''' </summary>
    Private Sub TextBox8_TextChanged(sender As Object, e As EventArgs) Handles TextBox8con.TextChanged
        If Len(TextBox8con.Text) > 2 Then
            Me.Cursor = Cursors.Default
            ListBox3con.Visible = True
            ' Makes the whole form topmost while the list is shown. Nothing in this file turns it
            ' off again.
            TopMost = True

            ' The centre is read again on every change, so a new choice in ComboBox2 takes effect
            ' with the next character. Convert.ToString turns a missing selection into an empty
            ' string instead of Nothing.
            valorcentrovcon = ComboBox2.SelectedValue
            Dim vartransporte As Integer = 0 'variable para recoger transporte  abono 
            ' cadenitaA is form-level state shared with other code and is cleared at the start of
            ' every search in this handler.
            cadenitaA = ""

            ' Authorised users search the whole CLIENTES table through ConexionSYDANIA, limited to
            ' unblocked clients of the current company and centre.
            If varAutorizado = "S" Then ' muestra todos los clientes de todos los departamentos y empleados

                vartransporte = 1
                ' The name parameter is placed between % signs inside the SQL, which gives a
                ' substring match anywhere in the name. For example, "MAR" finds both "MARTIN" and
                ' "ALMAR". A % or _ typed by the user still acts as a LIKE wildcard because it
                ' becomes part of the pattern.
                Dim BuscarCLIENTECOMPLETOr As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' ORDER BY CLNOMBRE", ConexionSYDANIA)
                BuscarCLIENTECOMPLETOr.Parameters.AddWithValue("@empresa", AsignacionVariables.valorEmpresaVCOn)
                BuscarCLIENTECOMPLETOr.Parameters.AddWithValue("@centro", Convert.ToString(valorcentrovcon))
                BuscarCLIENTECOMPLETOr.Parameters.AddWithValue("@nombre", TextBox8con.Text)
                Dim DAD As New DataTable
                Dim adaptersql8 As New SqlDataAdapter(BuscarCLIENTECOMPLETOr)
                Try
                    adaptersql8.Fill(DAD)
                Catch ex As Exception
                    MsgBox("Error al buscar el cliente", vbCritical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
                ' The DataTable becomes the list's source directly. With ValueMember set to
                ' CLCODIGO, SelectedValue yields the client code while CLNOMBRE is what the user
                ' sees.
                With ListBox3con
                    .DataSource = DAD
                    .DisplayMember = "CLNOMBRE"
                    .ValueMember = "CLCODIGO"
                End With

                If DAD.Rows.Count > 0 Then
                    If Not cadenitaA = "" Then

                        cadenitaA = " AND (" & cadenitaA & ")"

                    End If
                End If
            Else

                ' Both sub-branches first run a check without the name filter, then the real
                ' search. An empty check stops before the list is touched.
                If CheckBoxguardia.Checked = False Then

                    ' This check ignores company, centre, blocked state and the typed name. It
                    ' only asks whether the employee has any assigned client at all.
                    Dim BuscarCLIENTECOMPLETOr As New SqlCommand("select clcodigo,clcentro, EMPRESA,centro from PRIVAVIA.dbo.DETALLEEMPLEADOS inner join no3001.dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo and clcentro = CENTRO 
                    where IDEMPLEADO = @idempleado ", ConexionPrivavia)
                    BuscarCLIENTECOMPLETOr.Parameters.AddWithValue("@idempleado", IDEmpleado)
                    Dim adaptersql9 As New SqlDataAdapter(BuscarCLIENTECOMPLETOr)
                    Dim prueba As New DataTable
                    Try
                        adaptersql9.Fill(prueba)
                    Catch ex As Exception
                        MsgBox("No se ha podido conectar al servidor", vbCritical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try
                    ' With no assignment rows the search ends here with a message. The name query
                    ' below therefore runs only for employees who hold at least one client, and
                    ' the list keeps whatever it showed before.
                    If prueba.Rows.Count = 0 Then
                        MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", vbCritical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                    ' This join matches on company, client code and centre. DISTINCT removes the
                    ' repeats from multiple assignment rows.
                    Dim BuscarCLIENTECOMPLETO As New SqlCommand("SELECT distinct CLCODIGO, CLNOMBRE, empresa, centro from no3001.dbo.clientes 
                    inner join PRIVAVIA.dbo.DETALLEEMPLEADOS On EMPRESA = clempresa And IDCLIENTE = clcodigo And clcentro = CENTRO
                    WHERE (clientes.clbloqueado = N'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' and IDEMPLEADO = @idempleado ORDER BY CLNOMBRE", ConexionPrivavia)
                    ' The three-part names no3001.dbo and PRIVAVIA.dbo let one command on
                    ' ConexionPrivavia join clients with assignments, so that connection must be
                    ' able to read both databases.
                    BuscarCLIENTECOMPLETO.Parameters.AddWithValue("@empresa", AsignacionVariables.valorEmpresaVCOn)
                    BuscarCLIENTECOMPLETO.Parameters.AddWithValue("@centro", Convert.ToString(valorcentrovcon))
                    BuscarCLIENTECOMPLETO.Parameters.AddWithValue("@nombre", TextBox8con.Text)
                    BuscarCLIENTECOMPLETO.Parameters.AddWithValue("@idempleado", AsignacionVariables.IDEmpleado)
                    Dim dad1 As New DataTable
                    Dim adaptersql1 As New SqlDataAdapter(BuscarCLIENTECOMPLETO)
                    Try
                        adaptersql1.Fill(dad1)
                    Catch ex As Exception
                        ' Any failure of this fill, a lost connection included, is reported with
                        ' the authorization message.
                        MsgBox("No tienes autorizacion para gestionar a este cliente", vbCritical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try
                    With ListBox3con
                        .DataSource = dad1
                        .DisplayMember = "CLNOMBRE"
                        .ValueMember = "CLCODIGO"
                    End With

                Else

                    ' Department check that covers clients assigned to any employee whose DPTO
                    ' matches the user's department, at this company and centre. Assignments
                    ' belonging to employees with NivelAcceso 700 or 7 are left out. Zero rows
                    ' ends the search with the same message as the personal branch.
                    Dim cadenasql2014 As String = "select distinct clcodigo,clcentro, clEMPRESA,clcentro from no3001.dbo.clientes  
                inner join PRIVAVIA.dbo.DETALLEEMPLEADOS On DETALLEEMPLEADOS.EMPRESA = clempresa And DETALLEEMPLEADOS.IDCLIENTE = clcodigo And DETALLEEMPLEADOS.CENTRO = clcentro  
				inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO
                where (clientes.clbloqueado = N'N') and CLEMPRESA = @empresa AND CLCENTRO = @centro
                                and DPTO = @dpto AND (NivelAcceso <> 700 AND NivelAcceso <> 7)"
                    Dim BuscarCLIENTECOMPLETO201 As New SqlCommand(cadenasql2014, ConexionPrivavia)
                    BuscarCLIENTECOMPLETO201.Parameters.AddWithValue("@empresa", AsignacionVariables.valorEmpresaVCOn)
                    BuscarCLIENTECOMPLETO201.Parameters.AddWithValue("@centro", Convert.ToString(valorcentrovcon))
                    ' Trim strips surrounding spaces from the department id before it is compared
                    ' with DPTO.
                    BuscarCLIENTECOMPLETO201.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))
                    Dim adaptersql201 As New SqlDataAdapter(BuscarCLIENTECOMPLETO201)
                    Dim dad11 As New DataTable
                    Try
                        adaptersql201.Fill(dad11)
                    Catch ex As Exception
                        MsgBox("No se ha podido conectar al servidor", vbCritical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try
                    If dad11.Rows.Count = 0 Then
                        MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", vbCritical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                    ' Uses the same joins and exclusions as the check above, plus the name filter.
                    ' DISTINCT collapses a client assigned to several employees of the department
                    ' into a single row.
                    Dim BuscarCLIENTECOMPLETOC As New SqlCommand("SELECT distinct CLCODIGO, CLNOMBRE, clempresa, clcentro from no3001.dbo.clientes 
                    inner join PRIVAVIA.dbo.DETALLEEMPLEADOS On DETALLEEMPLEADOS.EMPRESA = clempresa And DETALLEEMPLEADOS.IDCLIENTE = clcodigo And DETALLEEMPLEADOS.CENTRO = clcentro 
                    inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO
                    WHERE (clientes.clbloqueado = N'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLNOMBRE  LIKE '%' + @nombre + '%' and DPTO = @dpto AND (NivelAcceso <> 700 AND NivelAcceso <> 7) ORDER BY CLNOMBRE", ConexionPrivavia)
                    BuscarCLIENTECOMPLETOC.Parameters.AddWithValue("@empresa", AsignacionVariables.valorEmpresaVCOn)
                    BuscarCLIENTECOMPLETOC.Parameters.AddWithValue("@centro", Convert.ToString(valorcentrovcon))
                    BuscarCLIENTECOMPLETOC.Parameters.AddWithValue("@nombre", TextBox8con.Text)
                    BuscarCLIENTECOMPLETOC.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))

                    Dim dad As New DataTable
                    Dim adaptersql2 As New SqlDataAdapter(BuscarCLIENTECOMPLETOC)
                    Try
                        adaptersql2.Fill(dad)
                    Catch ex As Exception
                        MsgBox("No tienes autorizacion para gestionar a este cliente", vbCritical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try
                    With ListBox3con
                        .DataSource = dad
                        .DisplayMember = "CLNOMBRE"
                        .ValueMember = "CLCODIGO"
                    End With

                End If

            End If

            ' The cursor is never switched to wait in this handler. This reset and the ones before
            ' each early exit only restore the default.
            Me.Cursor = Cursors.Default
        End If
    End Sub

 
    ''' <summary>
    ''' Handles Enter in the code box. An empty code just moves focus to the name box. Any other
    ''' code is matched exactly against CLCODIGO, using the same three access branches as the name
    ''' search.
    ''' </summary>
    Private Sub TextBox11_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11con.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Wait cursor for the lookup. Each early exit resets it before leaving, and the end of
            ' the handler resets it for the remaining paths.
            Me.Cursor = Cursors.WaitCursor

            If TextBox11con.Text = "" Then
                ' Marking the key handled keeps the Enter key from being processed further by the
                ' text box.
                e.Handled = True
                Me.ActiveControl = TextBox8con
            Else
                valorcentrovcon = ComboBox2.SelectedValue
                Dim vartransporte As Integer = 0 'variable para recoger transporte  abono 
                cadenitaA = ""

                If varAutorizado = "S" Then ' esta parte es para los jefes y los rrhh o admin muestra todos los clientes
                    Try
                        ' Exact match on the code within the current company and centre. A blocked
                        ' or unknown code returns no rows and ends with the "error al buscar"
                        ' message.
                        Dim BuscarCLIENTECOMPLETO3 As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLCODIGO = @codigo ", ConexionSYDANIA)
                        BuscarCLIENTECOMPLETO3.Parameters.AddWithValue("@empresa", AsignacionVariables.valorEmpresaVCOn)
                        BuscarCLIENTECOMPLETO3.Parameters.AddWithValue("@centro", Convert.ToString(valorcentrovcon))
                        BuscarCLIENTECOMPLETO3.Parameters.AddWithValue("@codigo", TextBox11con.Text)
                        Dim dadcentro3 As New DataTable
                        Dim adaptersql3 As New SqlDataAdapter(BuscarCLIENTECOMPLETO3)
                        Try
                            adaptersql3.Fill(dadcentro3)
                        Catch ex As Exception
                            MsgBox("No se ha podido conectar al servidor", vbCritical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try
                        Try
                            ' The first row supplies both the name shown and Cli. Assigning
                            ' TextBox8con.Text raises TextBox8_TextChanged synchronously, which
                            ' rebinds ListBox3con whenever the name is longer than two characters.
                            ' The binding further down then replaces that list with this
                            ' single-code result.
                            If dadcentro3.Rows.Count > 0 Then
                                TextBox8con.Text = Convert.ToString(dadcentro3.Rows(0).Item("CLNOMBRE"))
                                ' Cli holds the chosen code for the rest of the form. Among the
                                ' branches here, only this authorised one sets it.
                                Cli = Convert.ToString(dadcentro3.Rows(0).Item("CLCODIGO"))
                            Else
                                MsgBox("error al buscar el cliente", MsgBoxStyle.Information)
                                Me.Cursor = Cursors.Default
                                Exit Sub
                            End If
                        Catch ex As Exception
                            MsgBox("error al buscar el cliente", MsgBoxStyle.Information)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try


                        ' Binding after the name box was written is what lets the exact-code
                        ' result win over the list produced by the triggered name search.
                        With ListBox3con
                            .DataSource = dadcentro3
                            .DisplayMember = "CLNOMBRE"
                            .ValueMember = "CLCODIGO"
                            .Visible = True
                        End With
                    Catch ex As Exception
                        ' The outer handler covers failures the inner ones do not catch, such as
                        ' building the command or binding the list.
                        MsgBox("Cliente bloqueado o no existe", MsgBoxStyle.Information)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try
                    Me.Cursor = Cursors.Default
                    e.Handled = True
                    ' Focus moves to PictureBox1 after a successful authorised lookup. The other
                    ' branches leave focus in the code box.
                    Me.ActiveControl = PictureBox1
                Else

                    ' When unchecked, only the employee's own assigned clients are searched. When
                    ' checked, the department-wide rule is used.
                    If CheckBoxguardia.Checked = False Then

                        ' Assignment check for the current employee, repeated from the name
                        ' search. Without any assignment nothing is bound.
                        Dim BuscarCLIENTECOMPLETOd As New SqlCommand("select clcodigo,clcentro, EMPRESA,centro from PRIVAVIA.dbo.DETALLEEMPLEADOS inner join no3001.dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo and clcentro = CENTRO 
                        where IDEMPLEADO = @idempleado ", ConexionPrivavia)
                        BuscarCLIENTECOMPLETOd.Parameters.AddWithValue("@idempleado", IDEmpleado)
                        Dim adaptersql92 As New SqlDataAdapter(BuscarCLIENTECOMPLETOd)
                        Dim prueba12 As New DataTable
                        Try
                            adaptersql92.Fill(prueba12)
                        Catch ex As Exception
                            MsgBox("No se ha podido conectar al servidor", vbCritical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try
                        If prueba12.Rows.Count = 0 Then
                            MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", vbCritical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                        ' Matches the exact code while staying limited to the current employee's
                        ' assignments. A code the employee does not hold gives an empty list
                        ' without a message. Neither TextBox8con nor Cli is updated in this
                        ' branch.
                        Dim BuscarCLIENTECOMPLETO1 As New SqlCommand("SELECT distinct CLCODIGO, CLNOMBRE, empresa, centro from no3001.dbo.clientes 
                    inner join PRIVAVIA.dbo.DETALLEEMPLEADOS On EMPRESA = clempresa And IDCLIENTE = clcodigo And clcentro = CENTRO
                    WHERE (clientes.clbloqueado = N'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                     AND CLCODIGO = @codigo and IDEMPLEADO = @idempleado ORDER BY CLNOMBRE", ConexionPrivavia)
                        BuscarCLIENTECOMPLETO1.Parameters.AddWithValue("@empresa", AsignacionVariables.valorEmpresaVCOn)
                        BuscarCLIENTECOMPLETO1.Parameters.AddWithValue("@centro", Convert.ToString(valorcentrovcon))
                        BuscarCLIENTECOMPLETO1.Parameters.AddWithValue("@codigo", TextBox11con.Text)
                        BuscarCLIENTECOMPLETO1.Parameters.AddWithValue("@idempleado", AsignacionVariables.IDEmpleado)
                        Dim dad12 As New DataTable
                        Dim adaptersql12 As New SqlDataAdapter(BuscarCLIENTECOMPLETO1)
                        Try
                            adaptersql12.Fill(dad12)
                        Catch ex As Exception
                            MsgBox("No tienes autorizacion para gestionar a este cliente", vbCritical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try
                        ' Visible is not set in this branch, so the list appears only if an
                        ' earlier name search already showed it.
                        With ListBox3con
                            .DataSource = dad12
                            .DisplayMember = "CLNOMBRE"
                            .ValueMember = "CLCODIGO"
                        End With


                    Else
                        ' Department check repeated for the code lookup, with the same NivelAcceso
                        ' 700 and 7 exclusions as the name search.
                        Dim cadenasql9969 As String = "select distinct clcodigo,clcentro, clEMPRESA,clcentro from no3001.dbo.clientes  
                inner join PRIVAVIA.dbo.DETALLEEMPLEADOS On DETALLEEMPLEADOS.EMPRESA = clempresa And DETALLEEMPLEADOS.IDCLIENTE = clcodigo And DETALLEEMPLEADOS.CENTRO = clcentro  
				inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO
                where (clientes.clbloqueado = N'N') and CLEMPRESA = @empresa AND CLCENTRO = @centro
                                and DPTO = @dpto AND (NivelAcceso <> 700 AND NivelAcceso <> 7)"
                        Dim BuscarCLIENTECOMPLETO01 As New SqlCommand(cadenasql9969, ConexionPrivavia)
                        BuscarCLIENTECOMPLETO01.Parameters.AddWithValue("@empresa", AsignacionVariables.valorEmpresaVCOn)
                        BuscarCLIENTECOMPLETO01.Parameters.AddWithValue("@centro", Convert.ToString(valorcentrovcon))
                        BuscarCLIENTECOMPLETO01.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))
                        Dim adaptersql011 As New SqlDataAdapter(BuscarCLIENTECOMPLETO01)
                        Dim dad111 As New DataTable
                        Try
                            adaptersql011.Fill(dad111)
                        Catch ex As Exception
                            MsgBox("No se ha podido conectar al servidor", vbCritical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try
                        If dad111.Rows.Count = 0 Then
                            MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", vbCritical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                        ' Looks up the code across the department's assignments. A code outside
                        ' the department produces an empty but visible list and no message.
                        Dim BuscarCLIENTECOMPLETO2 As New SqlCommand("SELECT distinct CLCODIGO, CLNOMBRE, clempresa, clcentro from no3001.dbo.clientes 
                        inner join PRIVAVIA.dbo.DETALLEEMPLEADOS On DETALLEEMPLEADOS.EMPRESA = clempresa And DETALLEEMPLEADOS.IDCLIENTE = clcodigo And DETALLEEMPLEADOS.CENTRO = clcentro  
				        inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO
                        WHERE (clientes.clbloqueado = N'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                        AND CLCODIGO = @codigo and DPTO = @dpto AND (NivelAcceso <> 700 AND NivelAcceso <> 7) ORDER BY CLNOMBRE", ConexionPrivavia)
                        BuscarCLIENTECOMPLETO2.Parameters.AddWithValue("@empresa", AsignacionVariables.valorEmpresaVCOn)
                        BuscarCLIENTECOMPLETO2.Parameters.AddWithValue("@centro", Convert.ToString(valorcentrovcon))
                        BuscarCLIENTECOMPLETO2.Parameters.AddWithValue("@codigo", TextBox11con.Text)
                        BuscarCLIENTECOMPLETO2.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))
                        Dim dad2 As New DataTable
                        Dim adaptersql20 As New SqlDataAdapter(BuscarCLIENTECOMPLETO2)
                        Try
                            adaptersql20.Fill(dad2)
                        Catch ex As Exception
                            MsgBox("No tienes autorizacion para gestionar a este cliente", vbCritical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try
                        With ListBox3con
                            .DataSource = dad2
                            .DisplayMember = "CLNOMBRE"
                            .ValueMember = "CLCODIGO"
                            .Visible = True
                        End With

                    End If

                End If
            End If

            ' Resets the cursor for every path that did not leave early, the empty-code case
            ' included.
            Me.Cursor = Cursors.Default

        End If
    End Sub

End Class
