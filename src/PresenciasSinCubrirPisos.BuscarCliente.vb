Imports System.Data.SqlClient

Partial Public Class PresenciasSinCubrirPisos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Searches clients once more than two characters are typed, so "Gar" searches with the pattern
    ''' "%Gar%" while "Ga" does nothing; the results go into ListBox3VPETTSC with names shown and
    ''' CLCODIGO as the value, and the user's authorisation decides which connection and filter are
    ''' used.
    ''' </summary>
    Private Sub TextBox8_TextChanged(sender As Object, e As EventArgs) Handles TextBox8VPETTSC.TextChanged

        If Len(TextBox8VPETTSC.Text) > 2 Then ' la cadena debe se mayor a 2 para que empiece a buscar

            Cursor = Cursors.Default
            ListBox3VPETTSC.Visible = True
            TopMost = True

            ' Turns the selected centre name into the code the queries filter on, for example
            ' "Guadalajara" gives "19"; any other selection, or none, leaves valorCentro with
            ' whatever value it already held.
            Select Case ComboBox2VPETTSC.SelectedItem

                Case "Madrid"

                    valorCentro = "1"

                Case "Guadalajara"

                    valorCentro = "19"

                Case "Malaga"

                    valorCentro = "2"

                Case "Sevilla"

                    valorCentro = "3"

                Case "Servicios internos"

                    valorCentro = "99"
            End Select

            Dim primera As Integer = 0
            cadenitaA = ""

            ' When varAutorizado is "S", all unblocked clients of the company and centre are
            ' searched on ConexionSYDANIA; otherwise the search runs on ConexionPrivavia and only
            ' returns clients linked to IDEmpleado in DETALLEEMPLEADOS.
            If varAutorizado = "S" Then
                primera = 1

                Dim MiComando As SqlCommand = New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLNOMBRE  LIKE @nombre ORDER BY CLNOMBRE", ConexionSYDANIA)
                MiComando.Parameters.AddWithValue("@empresa", valorEmpresa)
                MiComando.Parameters.AddWithValue("@centro", valorCentro)
                ' The typed text is wrapped in % so it matches anywhere in the name, and any % or
                ' _ the user types still acts as a LIKE wildcard.
                MiComando.Parameters.AddWithValue("@nombre", "%" & TextBox8VPETTSC.Text & "%")

                Dim dt As DataTable = New DataTable()

                Dim da As SqlDataAdapter = New SqlDataAdapter(MiComando)

                ' On a failed query the message is shown and the handler stops, so the list box
                ' keeps whatever it was bound to before.
                Try
                    da.Fill(dt)
                Catch ex As Exception
                    MsgBox("Error al buscar el cliente", vbCritical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try

                ' DataSource is set before the members, and SelectedValue then returns CLCODIGO
                ' for the chosen name.
                With Me.ListBox3VPETTSC
                    .DataSource = dt
                    .DisplayMember = "CLNOMBRE"
                    .ValueMember = "CLCODIGO"
                End With

                If dt.Rows.Count > 0 Then
                    If cadenitaA <> "" Then
                        cadenitaA = " AND (" & cadenitaA & ")"
                    End If
                End If

            Else
                ' The database name is built as "no3" followed by ModoSG, so ModoSG picks which
                ' database the clients and cencli tables are read from; this query only checks
                ' whether the employee has any assigned clients.
                Dim Micomando1 As SqlCommand = New SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro from DETALLEEMPLEADOS inner join no3" & ModoSG & ".dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3" & ModoSG & ".dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where IDEMPLEADO = @idempleado ", ConexionPrivavia)
                Micomando1.Parameters.AddWithValue("@idempleado", IDEmpleado)

                Dim da1 As SqlDataAdapter = New SqlDataAdapter(Micomando1)
                Dim dt1 As DataTable = New DataTable()

                Try
                    da1.Fill(dt1)
                Catch ex As Exception
                    MsgBox("No se ha podido conectar al servidor" & vbCrLf & ex.Message, vbCritical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try

                ' With no assignments the user is told to ask their coordinators, and the name
                ' search below is never run.
                If dt1.Rows.Count = 0 Then
                    MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", vbCritical)
                    Cursor = Cursors.Default
                    Exit Sub
                Else

                    ' DISTINCT is needed because the join matches DETALLEEMPLEADOS on company,
                    ' client and centre but not subclient, so an employee with several subclients of
                    ' one client would otherwise list that client once per subclient.
                    Dim Micomando As SqlCommand = New SqlCommand("SELECT distinct CLCODIGO, CLNOMBRE, empresa, centro from no3" & ModoSG & ".dbo.clientes inner join DETALLEEMPLEADOS On EMPRESA = clempresa And IDCLIENTE = clcodigo And clcentro = CENTRO
                WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLNOMBRE  LIKE @nombre and IDEMPLEADO = @idempleado ORDER BY CLNOMBRE", ConexionPrivavia)
                    Micomando.Parameters.AddWithValue("@empresa", valorEmpresa)
                    Micomando.Parameters.AddWithValue("@centro", valorCentro)
                    Micomando.Parameters.AddWithValue("@nombre", "%" & TextBox8VPETTSC.Text & "%")
                    Micomando.Parameters.AddWithValue("@idempleado", IDEmpleado)

                    Dim dt As DataTable = New DataTable()

                    Dim da As SqlDataAdapter = New SqlDataAdapter(Micomando)

                    Try
                        da.Fill(dt)
                    Catch ex As Exception
                        MsgBox("No tienes autorizacion para gestionar a este cliente", vbCritical)
                        Cursor = Cursors.Default
                        Exit Sub
                    End Try

                    With Me.ListBox3VPETTSC
                        .DataSource = dt
                        .DisplayMember = "CLNOMBRE"
                        .ValueMember = "CLCODIGO"
                    End With

                    If dt.Rows.Count > 0 Then
                        If cadenitaA <> "" Then
                            cadenitaA = " AND (" & cadenitaA & ")"
                        End If
                    End If
                End If


            End If

            Cursor = Cursors.Default

        End If

    End Sub

    ''' <summary>
    ''' When the form closes, each row ticked in the Selpc column has its RESTAURACION record reset,
    ''' with BBDD set to '1' and USUARIORESERVA cleared by ID, and then both connections are closed.
    ''' </summary>
    Private Sub VerPeticionesPisos_Closed(sender As Object, e As EventArgs) Handles Me.Closed

        Dim registro

        For Each row_CatFok As DataGridViewRow In DataGridView1VPETTSC.Rows
            ' A cell whose Value is Nothing converts to False, so rows never ticked are skipped.
            Dim seleccionado_fok As Boolean = row_CatFok.Cells("Selpc").Value

            If seleccionado_fok Then
                ' The ID is trimmed before it is used as the @id parameter.
                registro = Trim(row_CatFok.Cells("ID").Value)
                Try

                    Dim MiComando As SqlCommand = New SqlCommand(" update RESTAURACION set BBDD = '1', USUARIORESERVA = null FROM RESTAURACION where ID = @id", ConexionPrivavia)
                    MiComando.Parameters.AddWithValue("@id", registro)

                    Dim dt As DataTable = New DataTable()

                    Dim da As SqlDataAdapter = New SqlDataAdapter(MiComando)

                    ' Fill is used here only to execute the UPDATE, so the table stays empty.
                    da.Fill(dt)
                Catch ex As Exception
                    MsgBox("Error a la hora de liberar la presencia", vbCritical)
                    Cursor = Cursors.Default
                    ' Exit Sub stops at the first failed update, so the remaining selected rows
                    ' and both Close calls below are skipped.
                    Exit Sub
                End Try
            End If
        Next

        ' The connections are closed only after all the updates, since each update runs on
        ' ConexionPrivavia.
        ConexionPrivavia.Close()
        ' ConexionSYDANIA is closed too, because the client search may have used it.
        ConexionSYDANIA.Close()

    End Sub

End Class
