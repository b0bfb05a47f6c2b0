' Lets the contract form find a client by part of its name or by its code, then fills a combo box
' with that client's subcentres. Typing in TextBox8DC lists matching clients in ListBox3DC.
' Clicking one, or pressing Enter on a code in TextBox11DC, fixes the client in CliDC. When
' varAutorizado is not "S", each lookup is limited through DETALLEEMPLEADOS to the clients and
' subcentres assigned to IDEmpleado. The shared string cadenitaA carries the subcentre limit as an
' SQL fragment into the subcentre query, which runs on ConexionSYDANIA.
Imports System.Data.SqlClient
Imports System.Data
Imports System.IO.StringReader
Imports System.Net.Mail
Imports Microsoft.Reporting.WinForms

Partial Public Class DatosContrato
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every keystroke but only searches once the text is longer than two characters, so
    ''' "AB" does nothing and "ABC" queries. Shortening the text back to two characters leaves the
    ''' last list on screen. cadenitaA is emptied here before any later selection rebuilds it.
    ''' </summary>
    Private Sub TextBox8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox8DC.TextChanged
        Dim i As Integer = 0
        If Len(TextBox8DC.Text) > 2 Then
            Me.Cursor = Cursors.Default
            ' The list is shown before the query runs, so if the query fails it stays visible with
            ' whatever it held before.
            ListBox3DC.Visible = True
            Me.TopMost = True
            i = 0
            cadenitaA = ""
            If varAutorizado = "S" Then
                i = 1
                ' Authorised staff search every unblocked client of the current company and
                ' centre. The other branch goes through ConexionPrivavia and reaches the client
                ' tables by the no3001.dbo three-part name.
                Dim dc2 As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLNOMBRE  LIKE '%' + @texto + '%' ORDER BY CLNOMBRE", ConexionSYDANIA)
                dc2.Parameters.AddWithValue("@empresa", valorEmpresaDC)
                dc2.Parameters.AddWithValue("@centro", valorCentroDC)
                ' The typed text is sent as a parameter and wrapped in % on the server, so it
                ' matches anywhere in CLNOMBRE. A % or _ typed by the user still acts as a LIKE
                ' wildcard.
                dc2.Parameters.AddWithValue("@texto", TextBox8DC.Text)
                Dim da2 As New SqlDataAdapter(dc2)
                Dim ds2 As New DataTable
                Try
                    da2.Fill(ds2)
                Catch ex As Exception
                    MsgBox("Error al buscar el cliente", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
                ' Binding the table makes CLNOMBRE the displayed text and CLCODIGO the
                ' SelectedValue that ListBox3_Click reads into CliDC.
                With ListBox3DC
                    .DataSource = ds2
                    .DisplayMember = "CLNOMBRE"
                    .ValueMember = "CLCODIGO"
                    .Select()
                End With
                If ds2.Rows.Count > 0 Then
                    If cadenitaA <> "" Then
                        cadenitaA = " AND (" & cadenitaA & ")"
                    End If
                End If
            Else
                ' Checks that the employee has at least one client assignment before searching.
                ' Its rows only decide whether to stop with a message or go on; they are not used
                ' further here.
                Dim dc2 As New SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro from DETALLEEMPLEADOS inner join no3001.dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3001.dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where IDEMPLEADO = @empleado ", ConexionPrivavia)
                dc2.Parameters.AddWithValue("@empleado", IDEmpleado)
                Dim da2 As New SqlDataAdapter(dc2)
                Dim ds2 As New DataTable
                Try
                    da2.Fill(ds2)
                Catch ex As Exception
                    MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
                If ds2.Rows.Count = 0 Then
                    MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                ' Joins the assignments again so only clients linked to IDEmpleado in the current
                ' company and centre appear. DISTINCT collapses the several DETALLEEMPLEADOS rows
                ' an employee can have for one client, one per IDSUBCLIENTE, into a single list
                ' entry.
                Dim dc4 As New SqlCommand("SELECT distinct CLCODIGO, CLNOMBRE, empresa, centro from no3001.dbo.clientes inner join DETALLEEMPLEADOS On EMPRESA = clempresa And IDCLIENTE = clcodigo And clcentro = CENTRO
                WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLNOMBRE  LIKE '%' + @texto + '%' and IDEMPLEADO = @empleado ORDER BY CLNOMBRE", ConexionPrivavia)
                dc4.Parameters.AddWithValue("@empresa", valorEmpresaDC)
                dc4.Parameters.AddWithValue("@centro", valorCentroDC)
                dc4.Parameters.AddWithValue("@texto", TextBox8DC.Text)
                dc4.Parameters.AddWithValue("@empleado", IDEmpleado)
                Dim ds4 As New DataTable
                Dim da4 As New SqlDataAdapter(dc4)
                Try
                    da4.Fill(ds4)
                Catch ex As Exception
                    ' Any failure while filling this table is reported with the authorisation
                    ' message, not just a refusal.
                    MsgBox("No tienes autorizacion para gestionar a este cliente", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
                With ListBox3DC
                    .DataSource = ds4
                    .DisplayMember = "CLNOMBRE"
                    .ValueMember = "CLCODIGO"
                    .Select()
                End With
                If ds4.Rows.Count > 0 Then
                    If cadenitaA <> "" Then
                        cadenitaA = " AND (" & cadenitaA & ")"
                    End If
                End If
            End If
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Fixes the chosen client, works out which of its subcentres the user may see, and binds those
    ''' subcentres to ComboBox3DC. SelectedValue is the CLCODIGO bound by TextBox8_TextChanged.
    ''' </summary>
    Private Sub ListBox3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox3DC.Click
        Dim sqlMod As String
        CliDC = ListBox3DC.SelectedValue
        Me.Cursor = Cursors.WaitCursor
        If varAutorizado = "S" Then
            ' For authorised staff the query returns every cencli row of the client, so every
            ' subcentre ends up in the filter.
            Dim dc4 As New SqlCommand("select clcodigo,cclcentrocliente, CLNOMBRE,CLEMPRESA,CLCENTRO from no3001.dbo.clientes
                inner join no3001.dbo.cencli on clEMPRESA = cclempresa and clcodigo = cclcodigo 
                where  clcodigo = @cliente and CLEMPRESA = @empresa AND CLCENTRO = @centro", ConexionPrivavia)
            dc4.Parameters.AddWithValue("@cliente", CliDC)
            dc4.Parameters.AddWithValue("@empresa", valorEmpresaDC)
            dc4.Parameters.AddWithValue("@centro", valorCentroDC)
            Dim ds4 As New DataTable
            Dim da4 As New SqlDataAdapter(dc4)
            Try
                da4.Fill(ds4)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            ' An empty result ends the method quietly and leaves the text boxes and the list as
            ' they were.
            If ds4.Rows.Count = 0 Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            TextBox8DC.Text = Convert.ToString(ds4.Rows(0).Item("CLNOMBRE"))
            TextBox11DC.Text = Convert.ToString(ds4.Rows(0).Item("CLCODIGO"))
            ListBox3DC.Visible = False
            ' Builds an OR list of the permitted subcentre codes. For example, rows with codes 01
            ' and 03 give " cclCENTROCLIENTE = '01'  or cclCENTROCLIENTE = '03' ". The list is
            ' appended to whatever cadenitaA already holds. cadenitaA is emptied at the end of
            ' this method and at the start of the other two handlers.
            For i = 0 To ds4.Rows.Count - 1
                ' Uses And rather than AndAlso, so all three comparisons are evaluated for every
                ' row.
                If TextBox11DC.Text = Convert.ToString(ds4.Rows(i).Item("clcodigo")) And valorEmpresaDC = Convert.ToString(ds4.Rows(i).Item("CLEMPRESA")) And valorCentroDC = Convert.ToString(ds4.Rows(i).Item("CLCENTRO")) Then
                    If cadenitaA = "" Then
                        cadenitaA = " cclCENTROCLIENTE = '" & Convert.ToString(ds4.Rows(i).Item("cclcentrocliente")) & "' "
                    Else
                        cadenitaA = cadenitaA & " or cclCENTROCLIENTE = '" & Convert.ToString(ds4.Rows(i).Item("cclcentrocliente")) & "' "
                    End If
                End If
            Next
        Else
            Dim varConsultaAutorizado As String
            varConsultaAutorizado = "idempleado = @empleado and"
            ' Only the subcentres recorded as IDSUBCLIENTE for this employee come back, so the
            ' filter narrows the combo box to the assigned subcentres. varConsultaAutorizado is a
            ' fixed string joined into the command text.
            Dim dc4 As New SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro,CLNOMBRE from DETALLEEMPLEADOS inner join no3001.dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3001.dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where " & varConsultaAutorizado & " idcliente = @cliente and CLEMPRESA = @empresa AND CLCENTRO = @centro", ConexionPrivavia)
            dc4.Parameters.AddWithValue("@empleado", IDEmpleado)
            dc4.Parameters.AddWithValue("@cliente", CliDC)
            dc4.Parameters.AddWithValue("@empresa", valorEmpresaDC)
            dc4.Parameters.AddWithValue("@centro", valorCentroDC)
            Dim ds4 As New DataTable
            Dim da4 As New SqlDataAdapter(dc4)
            Try
                da4.Fill(ds4)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            If ds4.Rows.Count = 0 Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            TextBox8DC.Text = Convert.ToString(ds4.Rows(0).Item("CLNOMBRE"))
            TextBox11DC.Text = Convert.ToString(ds4.Rows(0).Item("CLCODIGO"))
            ListBox3DC.Visible = False
            For i = 0 To ds4.Rows.Count - 1
                If TextBox11DC.Text = Convert.ToString(ds4.Rows(i).Item("clcodigo")) And valorEmpresaDC = Convert.ToString(ds4.Rows(i).Item("EMPRESA")) And
                    valorCentroDC = Convert.ToString(ds4.Rows(i).Item("centro")) Then
                    If cadenitaA = "" Then
                        cadenitaA = " cclCENTROCLIENTE = '" & Convert.ToString(ds4.Rows(i).Item("cclcentrocliente")) & "' "
                    Else
                        cadenitaA = cadenitaA & " or cclCENTROCLIENTE = '" & Convert.ToString(ds4.Rows(i).Item("cclcentrocliente")) & "' "
                    End If
                End If
            Next
        End If
        ' Wraps the list so it can be placed in the WHERE clause. The example above becomes " AND
        ' ( cclCENTROCLIENTE = '01'  or cclCENTROCLIENTE = '03' )". With no codes, the query runs
        ' with no subcentre restriction.
        If cadenitaA <> "" Then
            cadenitaA = " AND (" & cadenitaA & ")"
        End If

        ' Subcentre codes are embedded as quoted literals, while client, company and centre are
        ' parameters. The other conditions drop blocked subcentres, counting a NULL cclbloqueado
        ' as not blocked. They also drop subcentres whose name is one of the listed placeholder
        ' values or contains NO VALE or NOOO.
        sqlMod = "SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE,cclzona,cclfax FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @cliente) AND ( CLEMPRESA = @empresa AND CLCENTRO = @centro ) " & cadenitaA & " AND 
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.'"

        ' Runs on ConexionSYDANIA with unqualified table names. The codes gathered through
        ' no3001.dbo therefore have to equal the codes in this database for the filter to let rows
        ' through.
        Dim cmd2 As New SqlCommand(sqlMod, ConexionSYDANIA)
        cmd2.Parameters.AddWithValue("@cliente", CliDC)
        cmd2.Parameters.AddWithValue("@empresa", valorEmpresaDC)
        cmd2.Parameters.AddWithValue("@centro", valorCentroDC)
        Dim da2 As New SqlDataAdapter(cmd2)
        Dim ds2 As New DataTable
        Try
            da2.Fill(ds2)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' Zone and fax are taken from the first subcentre only. When no subcentre is returned,
        ' Rows(0) throws and the exception is ignored, so VarZona, varzona2 and Varzonafax keep
        ' their earlier values.
        Try
            VarZona = Convert.ToString(ds2.Rows(0).Item("cclzona"))
            varzona2 = Convert.ToString(ds2.Rows(0).Item("cclzona"))
            Varzonafax = Convert.ToString(ds2.Rows(0).Item("cclfax"))
        Catch ex As Exception

        End Try
        With ComboBox3DC
            .DataSource = ds2
            .DisplayMember = "CCLNOMBRE"
            .ValueMember = "cclCENTROCLIENTE"
            .Select()
        End With
        Me.Cursor = Cursors.Default
        ' Emptying the filter here means the next selection builds its own list from nothing.
        cadenitaA = ""
    End Sub

    ''' <summary>
    ''' On Enter, looks the client up by exact code; other keys pass through untouched. An empty
    ''' code just moves focus back to the name box.
    ''' </summary>
    Private Sub TextBox11_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox11DC.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Then
            Me.Cursor = Cursors.WaitCursor
            Dim i As Integer = 0
            If TextBox11DC.Text = "" Then
                ' Setting Handled stops the text box from processing the Enter key itself.
                e.Handled = True
                Me.ActiveControl = TextBox8DC
            Else
                cadenitaA = ""
                If varAutorizado = "S" Then
                    ' Authorised staff skip the assignment check, and i = 1 lets them straight
                    ' into the lookup below.
                    i = 1
                Else
                    Dim dc4 As New SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro from DETALLEEMPLEADOS inner join no3001.dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3001.dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where IDEMPLEADO = @empleado ", ConexionPrivavia)
                    dc4.Parameters.AddWithValue("@empleado", IDEmpleado)
                    Dim da4 As New SqlDataAdapter(dc4)
                    Dim ds4 As New DataTable
                    Try
                        da4.Fill(ds4)
                    Catch ex As Exception
                        MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try
                    If ds4.Rows.Count = 0 Then
                        MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", MsgBoxStyle.Critical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If

                    ' i counts the assignment rows for the typed code in this company and centre.
                    ' A client with two assigned subcentres gives i = 2 and a two-term OR list. A
                    ' code with no assignment leaves i at 0 and is refused.
                    For x = 0 To ds4.Rows.Count - 1
                        If TextBox11DC.Text = Convert.ToString(ds4.Rows(x).Item("clcodigo")) And valorEmpresaDC = Convert.ToString(ds4.Rows(x).Item("EMPRESA")) And
                            valorCentroDC = Convert.ToString(ds4.Rows(x).Item("centro")) Then
                            i = i + 1
                            If cadenitaA = "" Then
                                cadenitaA = " cclCENTROCLIENTE = '" & Convert.ToString(ds4.Rows(x).Item("cclcentrocliente")) & "' "
                            Else
                                cadenitaA = cadenitaA & " or cclCENTROCLIENTE = '" & Convert.ToString(ds4.Rows(x).Item("cclcentrocliente")) & "' "
                            End If
                        End If
                    Next

                    If i = 0 Then
                        MsgBox("No tienes autorizacion para gestionar a este cliente", MsgBoxStyle.Critical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                    If cadenitaA <> "" Then
                        cadenitaA = " AND (" & cadenitaA & ")"
                    End If

                End If
                ' The client must exist unblocked for this company and centre on ConexionSYDANIA.
                ' The code is passed exactly as typed.
                If i > 0 Then
                    Try
                        Dim dc4 As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLCODIGO = @codigo ", ConexionSYDANIA)
                        dc4.Parameters.AddWithValue("@empresa", valorEmpresaDC)
                        dc4.Parameters.AddWithValue("@centro", valorCentroDC)
                        dc4.Parameters.AddWithValue("@codigo", TextBox11DC.Text)
                        Dim ds4 As New DataTable
                        Dim da4 As New SqlDataAdapter(dc4)
                        Try
                            da4.Fill(ds4)
                        Catch ex As Exception
                            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try
                        ' With no matching row, Rows(0) throws and the outer Catch reports the
                        ' client as blocked or missing. A connection failure is caught first by
                        ' the inner Catch and reported with its own message.
                        TextBox8DC.Text = Convert.ToString(ds4.Rows(0).Item("CLNOMBRE"))
                        CliDC = Convert.ToString(ds4.Rows(0).Item("CLCODIGO"))
                    Catch ex As Exception
                        MsgBox("Cliente bloqueado o no existe", MsgBoxStyle.Information)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try

                    Me.Cursor = Cursors.Default
                    e.Handled = True
                    ' Focus moves to ListBox3DC, which still holds the results of the last name
                    ' search. CliDC and TextBox8DC now hold the looked-up client.
                    Me.ActiveControl = ListBox3DC
                End If
            End If

        End If
        ' Resets the cursor on every path that reaches the end, including keys other than Enter,
        ' which never changed it.
        Me.Cursor = Cursors.Default
    End Sub

End Class
