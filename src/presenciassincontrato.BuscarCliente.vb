' Fills a client pick-list while the user types a name, and on closing the form releases the
' records ticked in the grid. The search handler builds the list in one of three ways, chosen by
' varAutorizado and CheckBoxguardia, and binds the result to ListBox3VPETTSC. Each way reads the
' company from valorEmpresaPS and the centre from ComboBox2VPETTSC. The close handler runs one
' UPDATE per ticked row over ConexionPrivavia and then closes both shared connections, so any
' later query through them has to reopen them.
Imports System.Data.SqlClient

Partial Public Class presenciassincontrato
    Inherits System.Windows.Forms.Form

    Private Sub TextBox8_TextChanged(sender As Object, e As EventArgs) Handles TextBox8VPETTSC.TextChanged
        ' The search starts only at three or more characters. Typing "ab" does nothing, while
        ' "abc" runs a query with LIKE '%abc%', which matches names containing abc anywhere, and
        ' every later keystroke runs it again.
        If Len(TextBox8VPETTSC.Text) > 2 Then
            Me.Cursor = Cursors.Default

            ' The list is shown and the form put on top before any query runs, so when a failed
            ' step exits early the list stays visible with whatever it held before.
            ListBox3VPETTSC.Visible = True
            Me.TopMost = True

            ' The centre is read from the combo's bound value on each keystroke, so changing the
            ' combo and typing again filters by the new centre.
            valorCentroPS = ComboBox2VPETTSC.SelectedValue
            Dim primera As Integer = 0
            cadenitaA = ""

            ' There are three ways to build the list. Authorised users query all active clients
            ' over ConexionSYDANIA. Everyone else goes through ConexionPrivavia and sees either their
            ' assigned clients or, when CheckBoxguardia is checked, the clients of their
            ' department.
            If varAutorizado = "S" Then
                primera = 1

                Dim cmd As SqlCommand = New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES
                                    WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLNOMBRE  LIKE '%' + @texto + '%' ORDER BY CLNOMBRE", ConexionSYDANIA)
                cmd.Parameters.AddWithValue("@empresa", valorEmpresaPS)
                cmd.Parameters.AddWithValue("@centro", valorCentroPS)
                ' The text is passed as a parameter and joined to the wildcards inside the SQL, so
                ' a typed quote stays literal text. A typed % or _ still acts as a wildcard in the
                ' LIKE pattern.
                cmd.Parameters.AddWithValue("@texto", TextBox8VPETTSC.Text)

                Dim cargalistbox As DataTable = New DataTable
                Dim adapter As SqlDataAdapter = New SqlDataAdapter(cmd)

                Try
                    ' Fill opens the connection if it is closed and leaves it in the state it
                    ' found it.
                    adapter.Fill(cargalistbox)
                Catch ex As Exception
                    MsgBox("Error al buscar el cliente", vbCritical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
                With ListBox3VPETTSC
                    ' Binding a new DataTable replaces the previous result. With CLCODIGO as
                    ' ValueMember, SelectedValue gives the client code while the name is
                    ' displayed.
                    .DataSource = cargalistbox
                    .DisplayMember = "CLNOMBRE"
                    .ValueMember = "CLCODIGO"

                End With

                If cargalistbox.Rows.Count > 0 Then

                    If Not cadenitaA <> "" Then
                    Else
                        cadenitaA = " AND (" & cadenitaA & ")"
                    End If

                End If
            Else
                Dim BasededatosON As String = ""
                Dim inneron As String = "inner join PRIVAVIA.dbo.DETALLEEMPLEADOS on clempresa = EMPRESA and clcentro = CENTRO and clcodigo = IDCLIENTE and IDSUBCLIENTE = cclcentrocliente and cclempresa = EMPRESA and cclcentro = CENTRO and cclcodigo = IDCLIENTE"


                If CheckBoxguardia.Checked = False Then

                    ' This first query has no company, centre or text filter. It only checks that
                    ' the employee has at least one client linked in DETALLEEMPLEADOS, and its
                    ' rows are used for nothing beyond the count.
                    Dim cmd As SqlCommand = New SqlCommand("select clcodigo,clcentro, EMPRESA,centro from PRIVAVIA.dbo.DETALLEEMPLEADOS inner join no3001.dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo and clcentro = CENTRO 
                    where IDEMPLEADO = @idempleado ", ConexionPrivavia)
                    cmd.Parameters.AddWithValue("@idempleado", IDEmpleado)
                    Dim adapter As SqlDataAdapter = New SqlDataAdapter(cmd)
                    Dim DTclientes As DataTable = New DataTable

                    Try
                        adapter.Fill(DTclientes)
                    Catch ex As Exception
                        MsgBox("No se ha podido conectar al servidor", vbCritical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try

                    ' An employee with no links at all gets this message, and the list keeps its
                    ' previous content. One with links but no matching name instead gets an empty
                    ' list from the next query.
                    If DTclientes.Rows.Count = 0 Then

                        MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", vbCritical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If


                    ' This join matches on company, client code and centre. The centre is also
                    ' limited by the CLCENTRO filter, and DISTINCT removes the repeats from multiple
                    ' detail rows.
                    Dim cmd2 As SqlCommand = New SqlCommand("SELECT distinct CLCODIGO, CLNOMBRE, empresa, centro from no3001.dbo.clientes 
                    inner join PRIVAVIA.dbo.DETALLEEMPLEADOS On EMPRESA = clempresa And IDCLIENTE = clcodigo And clcentro = CENTRO
                    WHERE (clientes.clbloqueado = N'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLNOMBRE  LIKE '%' + @texto + '%' and IDEMPLEADO = @idempleado ORDER BY CLNOMBRE", ConexionPrivavia)
                    cmd2.Parameters.AddWithValue("@empresa", valorEmpresaPS)
                    cmd2.Parameters.AddWithValue("@centro", valorCentroPS)
                    cmd2.Parameters.AddWithValue("@texto", TextBox8VPETTSC.Text)
                    cmd2.Parameters.AddWithValue("@idempleado", IDEmpleado)

                    Dim DT2 As DataTable = New DataTable
                    Dim DA2 As SqlDataAdapter = New SqlDataAdapter(cmd2)
                    Try
                        DA2.Fill(DT2)
                    Catch ex As Exception
                        ' Any failure of this fill, including a lost connection, is reported with
                        ' the authorisation message.
                        MsgBox("No tienes autorizacion para gestionar a este cliente", vbCritical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try
                    With ListBox3VPETTSC
                        .DataSource = DT2
                        .DisplayMember = "CLNOMBRE"
                        .ValueMember = "CLCODIGO"

                    End With
                Else

                    ' In this variant DETALLEEMPLEADOS is joined on company and client only, so
                    ' the centre is limited by the CLCENTRO filter alone. It takes links from
                    ' every employee whose DPTO equals the user's department, except rows whose
                    ' NivelAcceso is 700 or 7.
                    Dim comand = "select distinct clcodigo,cclcentrocliente, clEMPRESA,clcentro from no3001.dbo.clientes  
                inner join PRIVAVIA.dbo.DETALLEEMPLEADOS On DETALLEEMPLEADOS.EMPRESA = clempresa And DETALLEEMPLEADOS.IDCLIENTE = clcodigo  
				inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO
                where (clientes.clbloqueado = N'N') and CLEMPRESA = @empresa AND CLCENTRO = @centro
                                and DPTO = @dpto AND (NivelAcceso <> 700 AND NivelAcceso <> 7)"
                    Dim cmd = New SqlCommand(comand, ConexionPrivavia)
                    cmd.Parameters.AddWithValue("@empresa", valorEmpresaPS)
                    cmd.Parameters.AddWithValue("@centro", valorCentroPS)
                    cmd.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))
                    Dim adapter As SqlDataAdapter = New SqlDataAdapter(cmd)
                    Dim DTallCentros As DataTable = New DataTable

                    Try
                        adapter.Fill(DTallCentros)
                    Catch ex As Exception
                        MsgBox("No se ha podido conectar al servidor", vbCritical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try

                    ' This is the same pre-check as the assigned-clients variant, but it runs over
                    ' the whole department and without the name filter.
                    If DTallCentros.Rows.Count = 0 Then

                        MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", vbCritical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If

                    ' These are the same joins and filters as the pre-check plus the name pattern,
                    ' so the result is the subset of its clients whose names match. DISTINCT keeps
                    ' one row per client even when several employees of the department are linked
                    ' to it.
                    Dim cmd2 As SqlCommand = New SqlCommand("SELECT distinct CLCODIGO, CLNOMBRE, clempresa, clcentro from no3001.dbo.clientes
                        inner join PRIVAVIA.dbo.DETALLEEMPLEADOS On DETALLEEMPLEADOS.EMPRESA = clempresa And DETALLEEMPLEADOS.IDCLIENTE = clcodigo  
				        inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO
                    WHERE (clientes.clbloqueado = N'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLNOMBRE  LIKE '%' + @texto + '%' and DPTO = @dpto AND (NivelAcceso <> 700 AND NivelAcceso <> 7) ORDER BY CLNOMBRE", ConexionPrivavia)
                    cmd2.Parameters.AddWithValue("@empresa", valorEmpresaPS)
                    cmd2.Parameters.AddWithValue("@centro", valorCentroPS)
                    cmd2.Parameters.AddWithValue("@texto", TextBox8VPETTSC.Text)
                    cmd2.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))

                    Dim DT2 As DataTable = New DataTable
                    Dim DA2 As SqlDataAdapter = New SqlDataAdapter(cmd2)
                    Try
                        DA2.Fill(DT2)
                    Catch ex As Exception
                        MsgBox("No tienes autorizacion para gestionar a este cliente", vbCritical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try

                    With ListBox3VPETTSC

                        .DataSource = DT2
                        .DisplayMember = "CLNOMBRE"
                        .ValueMember = "CLCODIGO"

                    End With

                End If

            End If
            Me.Cursor = Cursors.Default
        End If 'llave end if más arriba
    End Sub

    ''' <summary>
    ''' On close, each grid row whose Selpc cell is ticked has its RESTAURACION record released:
    ''' BBDD is set to '1' and USUARIORESERVA is cleared.
    ''' </summary>
    Private Sub VerPeticionesPisos_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        Dim Id

        For Each row As DataGridViewRow In DataGridView1VPETTSC.Rows
            Dim estavalor As Boolean

            ' An empty cell value of Nothing converts to False, so rows never ticked are skipped.
            estavalor = row.Cells("Selpc").Value
            If estavalor = True Then

                Id = Trim(row.Cells("ID").Value)
                Try
                    Dim cmd4 As SqlCommand = New SqlCommand(" update RESTAURACION set BBDD = '1', USUARIORESERVA = null FROM RESTAURACION where ID = @id", ConexionPrivavia)
                    ' The ID is trimmed before use and passed as a string parameter.
                    cmd4.Parameters.AddWithValue("@id", Convert.ToString(Id))

                    Dim DA4 As SqlDataAdapter = New SqlDataAdapter(cmd4)
                    Dim DT4 As DataTable = New DataTable
                    ' Fill is used only to execute the UPDATE. It returns no rows, so DT4 stays
                    ' empty. Each ticked row is a separate statement, so releases already done
                    ' stay in place when a later one fails.
                    DA4.Fill(DT4)

                Catch ex As Exception

                    ' A failure shows a message and the loop moves on to the next ticked row,
                    ' so the two connections below are still closed.
                    MsgBox("Error a la hora de liberar la presencia", vbCritical)
                    Me.Cursor = Cursors.Default
                End Try

            End If

        Next

        ' The connections are closed only after the loop, because every release runs on
        ' ConexionPrivavia.
        ConexionPrivavia.Close()
        ' Closing a connection that is already closed has no effect, so this runs even if SYDANIA
        ' was never opened here.
        ConexionSYDANIA.Close()
    End Sub

End Class
