' Handles the keyboard and value events of a request-entry form that selects a client, a time
' range and a worker. Entering a client code checks that the employee is linked to that client in
' the chosen company and centre, unless the form-level authorization flag is set. It then stores a
' sub-client filter and looks up the client, which leaves its code in CliNP. Confirming the end
' time computes the hours, including across midnight, and rejects more than 8 unless CliNP is
' "531", so the client should be chosen first. The end time also stores the date strings and the
' day count in shared fields, and typing a name lists matching workers.
Imports System.Data.SqlClient
Partial Public Class NuevaPeticion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on Enter in the client code box. An empty code only moves focus to the name box.
    ''' Otherwise it authorizes the code, looks it up, and moves focus to ListBox3NPI.
    ''' </summary>
    Private Sub TextBox11_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11NPI.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            Me.Cursor = Cursors.WaitCursor
            If TextBox11NPI.Text = "" Then
                e.Handled = True
                Me.ActiveControl = TextBox8NPI
                TextBox8NPI.Select()
            Else
                ' The centre is read before the authorization loop and the client query because
                ' both compare against it.
                valorCentroNP = ComboBox2NPIb.SelectedValue

                ' Visibility is set on every lookup, so changing from code 267 to another code
                ' hides these fields again.
                If TextBox11NPI.Text = "267" Then

                    TextBox12NPI.Visible = True

                    TextBox13NPI.Visible = True
                    Label25.Visible = True
                    Label26.Visible = True
                    TextBox14NPI.Visible = True
                    Label25.Visible = True

                Else
                    TextBox12NPI.Visible = False

                    TextBox13NPI.Visible = False
                    Label25.Visible = False
                    Label26.Visible = False
                    TextBox14NPI.Visible = False
                    Label25.Visible = False
                End If


                ' The counter gates the client lookup further down. cadenitaA is cleared so a
                ' filter built for the previous client does not carry over.
                Dim contadorautorizado As Integer = 0
                cadenitaA = ""
                ' With the flag "S", the check is skipped and the counter is forced to 1.
                ' cadenitaA stays empty and filtroSubclientesNP is not assigned in this branch.
                If varAutorizado = "S" Then
                    contadorautorizado = 1

                Else

                    ' Lists every client and sub-client pair linked to the employee, joining the
                    ' employee details with the client and centre tables of another database.
                    Dim conautorizado As New SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro from DETALLEEMPLEADOS inner join no3001.dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3001.dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where IDEMPLEADO = @IDEmpleado ", ConexionPrivavia)
                    conautorizado.Parameters.AddWithValue("@IDEmpleado", IDEmpleado)
                    Dim AutorizadoAdp As New SqlDataAdapter(conautorizado)
                    Dim Autorizadodh As New DataTable

                    Try
                        AutorizadoAdp.Fill(Autorizadodh)
                    Catch ex As Exception
                        MsgBox("No se ha podido conectar al servidor", vbCritical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try

                    ' The cursor is reset before each early exit because Exit Sub skips the reset
                    ' at the end of the method.
                    If Autorizadodh.Rows.Count = 0 Then
                        MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", vbCritical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If

                    For a = 0 To Autorizadodh.Rows.Count - 1

                        ' A row matches only when code, company and centre are all equal, compared
                        ' as strings. Each matching row adds one OR term. For example, matches for
                        ' sub-clients 01 and 02 give " cclCENTROCLIENTE = '01'  or
                        ' cclCENTROCLIENTE = '02' ".
                        If TextBox11NPI.Text = Convert.ToString(Autorizadodh.Rows(a)("clcodigo")) And
                                            ValorEmpresaNP = Convert.ToString(Autorizadodh.Rows(a)("EMPRESA")) And
                                            valorCentroNP = Convert.ToString(Autorizadodh.Rows(a)("centro")) Then
                            contadorautorizado = contadorautorizado + 1

                            If cadenitaA = "" Then
                                cadenitaA = " cclCENTROCLIENTE = '" & Convert.ToString(Autorizadodh.Rows(a)("cclcentrocliente")) & "' "
                            Else
                                cadenitaA = cadenitaA & " or cclCENTROCLIENTE = '" & Convert.ToString(Autorizadodh.Rows(a)("cclcentrocliente")) & "' "
                            End If

                        End If
                    Next

                    If contadorautorizado = 0 Then
                        MsgBox("No tienes autorizacion para gestionar a este cliente", vbCritical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    Else
                        ' Wrapping the terms in " AND ( ... )" lets the filter be appended
                        ' directly to a WHERE clause.
                        If cadenitaA <> "" Then
                            cadenitaA = " AND (" & cadenitaA & ")"
                        End If
                        ' The sub-client search of this client keeps the same filter.
                        filtroSubclientesNP = cadenitaA

                    End If

                End If

                ' Reached with a positive counter either from the flag or from at least one
                ' matching row.
                If contadorautorizado > 0 Then

                    Try
                        ' Only unblocked clients of the selected company and centre are found. If
                        ' no row returns, Rows(0) throws, and the outer Catch reports the client
                        ' as blocked or missing.
                        Dim buscacliente As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @Empresa AND CLCENTRO = @Centro 
                                    AND CLCODIGO = @Codigo ", ConexionSYDANIA)
                        buscacliente.Parameters.AddWithValue("@Empresa", ValorEmpresaNP)
                        buscacliente.Parameters.AddWithValue("@Centro", valorCentroNP)
                        buscacliente.Parameters.AddWithValue("@Codigo", TextBox11NPI.Text)
                        Dim buscaclientedh As New DataTable
                        Dim buscaclienteadp As New SqlDataAdapter(buscacliente)
                        Try
                            buscaclienteadp.Fill(buscaclientedh)
                        Catch ex As Exception
                            MsgBox("No se ha podido encontrar al cliente", vbCritical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try
                        ' The name fills the name box, and the code kept in CliNP later decides
                        ' whether the 8-hour limit applies.
                        TextBox8NPI.Text = Convert.ToString(buscaclientedh.Rows(0)("CLNOMBRE"))
                        CliNP = Convert.ToString(buscaclientedh.Rows(0)("CLCODIGO"))
                    Catch ex As Exception
                        MsgBox("Cliente bloqueado o no existe", vbInformation)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try
                    Me.Cursor = Cursors.Default
                    ' Marking the key handled stops the Enter from being processed further by the
                    ' text box.
                    e.Handled = True
                    Me.ActiveControl = ListBox3NPI
                    ListBox3NPI.Select()
                End If
            End If
        End If
        ' This reset also covers the empty-code path, which never reaches the one above.
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Each change of the start date copies it to the end date, so a range begins as a single day
    ''' until the end date is changed.
    ''' </summary>
    Private Sub DateTimePicker1NPI_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1NPI.ValueChanged
        DateTimePicker2NPI.Value = DateTimePicker1NPI.Value
    End Sub

    ''' <summary>
    ''' Enter in the start time box keeps focus there while the trimmed text is shorter than five
    ''' characters. Otherwise it moves focus to the end time box.
    ''' </summary>
    Private Sub MaskedTextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MaskedTextBox1NPI.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            Dim vhora = Trim(MaskedTextBox1NPI.Text)
            Dim longi = vhora.Length
            If longi < "5" Or longi = "1" Then
                MsgBox("LA HORA DEBE TENER 4 CIFRAS")
                Me.ActiveControl = MaskedTextBox1NPI
                MaskedTextBox1NPI.Select()
            Else
                Me.ActiveControl = MaskedTextBox2NPI
                MaskedTextBox2NPI.Select()
            End If
        End If
    End Sub

    Private Sub MaskedTextBox2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MaskedTextBox2NPI.KeyPress

        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            Dim vhora = Trim(MaskedTextBox2NPI.Text)
            Dim longi = vhora.Length
            If longi < "5" Or longi = "1" Then
                MsgBox("LA HORA DEBE TENER 4 CIFRAS")
                Me.ActiveControl = MaskedTextBox2NPI
                MaskedTextBox2NPI.Select()
            Else
                'CALCULO DE HORAS
                Dim dia, mes, ano As String
                Dim numerito As Integer
                Dim numeritonuevo As String
                Dim numerito2 As Integer
                Dim CONTAB As Double
                ' Hours are computed only when both masks are full. If not, CONTAB stays 0 and
                ' passes the limit check below.
                If MaskedTextBox2NPI.MaskFull = True And MaskedTextBox1NPI.MaskFull = True Then

                    Dim HORINI = Mid(MaskedTextBox1NPI.Text, 1, 2)
                    Dim HORFIN = Mid(MaskedTextBox2NPI.Text, 1, 2)

                    Dim miMinI = Mid(MaskedTextBox1NPI.Text, 4, 2)

                    ' Both texts become times on the same date, so the comparison below orders
                    ' them by time of day only.
                    Dim I As Date = Format(MaskedTextBox1NPI.Text, "Short Time")
                    Dim F As Date = Format(MaskedTextBox2NPI.Text, "Short Time")

                    If F > I Then
                        TextBox2NPI.Text = DateDiff(DateInterval.Minute, I, F) / 60
                        ' CONTAB is a Double, so fractional hours are kept. For
                        ' example, 08:00 to 14:30 gives 6.5 both in the text box and here.
                        CONTAB = DateDiff(DateInterval.Minute, I, F) / 60
                    Else
                        ' An end time not after the start time is treated as overnight. For a
                        ' start hour above "12", the hours to midnight are added to the minutes
                        ' from 00:MM to the end. For example, 22:30 to 06:00 gives VUELTA 2 plus
                        ' 330 minutes / 60, which is 7.5.
                        If HORINI > "12" Then
                            Dim VUELTA = 24 - HORINI
                            If miMinI = "00" Then
                                I = "00:00"
                            ElseIf miMinI = "15" Then
                                I = "00:15"
                            ElseIf miMinI = "30" Then
                                I = "00:30"
                            ElseIf miMinI = "45" Then
                                I = "00:45"
                            Else
                                I = "00:" & miMinI
                            End If

                            TextBox2NPI.Text = DateDiff(DateInterval.Minute, I, F) / 60 + VUELTA
                            CONTAB = DateDiff(DateInterval.Minute, I, F) / 60 + VUELTA
                        Else
                            ' For a start hour of 12 or less, the end moves one day forward. For
                            ' example, 10:00 to 09:00 gives 23, and equal times give 24.
                            TextBox2NPI.Text = DateDiff(DateInterval.Minute, I, F.AddDays(1)) / 60
                            CONTAB = DateDiff(DateInterval.Minute, I, F.AddDays(1)) / 60
                        End If
                    End If
                End If

                ' The text box turns coral and focus returns to the start time on rejection.
                ' CONTAA is updated only when the hours are accepted.
                If CONTAB > 8 And CliNP <> "531" Then
                    TextBox2NPI.BackColor = Color.Coral
                    MsgBox("NO SE PUEDEN PONER MAS DE 8 HORAS")
                    MaskedTextBox1NPI.Select()
                    Exit Sub
                Else
                    CONTAA = CONTAB
                End If

                ' Day, month and year are cut from the date's string form at fixed positions,
                ' which assumes a dd/mm/yyyy rendering. They are then joined year first so the
                ' number sorts like the date.
                dia = Mid(DateTimePicker1NPI.Value, 1, 2)
                mes = Mid(DateTimePicker1NPI.Value, 4, 2)
                ano = Mid(DateTimePicker1NPI.Value, 7, 4)

                USUARIOTXT = ""

                numerito = ano + mes + dia
                USUARIOTXT = dia & "/" & mes & "/" & ano
                numeritonuevo = (ano + mes + dia)

                dia = Mid(DateTimePicker2NPI.Value, 1, 2)
                mes = Mid(DateTimePicker2NPI.Value, 4, 2)
                ano = Mid(DateTimePicker2NPI.Value, 7, 4)

                numerito2 = (ano + mes + dia)
                USUARIOTXT2 = ""
                USUARIOTXT2 = dia & "/" & mes & "/" & ano

                ' Inclusive day count: the same start and end day gives 1, and consecutive days
                ' give 2.
                DiasSemanal = DateDiff("d", USUARIOTXT, USUARIOTXT2) + 1

                ' Focus goes to MaskedTextBox3 when it is shown, otherwise to TextBox16NPI.
                If MaskedTextBox3.Visible = True Then
                    Me.ActiveControl = MaskedTextBox3
                    MaskedTextBox3.Select()
                Else
                    Me.ActiveControl = TextBox16NPI
                    TextBox16NPI.Select()

                End If

            End If

        End If

    End Sub
    ''' <summary>
    ''' Runs on every change in the worker box. It hides the button, keeps the form on top, and
    ''' refuses a worker when the request quantity compares above "1".
    ''' </summary>
    Private Sub TextBox7_TextChanged(sender As Object, e As EventArgs) Handles TextBox7NPI.TextChanged
        Button1irpsc.Visible = False
        Me.TopMost = True
        If CantidadNPI.Text > "1" Then
            MsgBox("No se puede asiganar un trabajador aqui si la cantidad es mas de uno en la peticion", vbCritical)
            TextBox7NPI.Text = ""
            Exit Sub
        End If

        ' Searching starts only after more than three characters, to avoid querying on very short
        ' prefixes.
        If Len(TextBox7NPI.Text) > 3 Then
            ListBox1NPI.Visible = True
            Dim concat = ""
            ' For TEMPORAL requests, workers whose trfijodiscontinuo value is 'S' or any other
            ' value besides null or 'N' are excluded.
            If ComboBox4NPI.Text = "TEMPORAL" Then
                concat = " AND (trfijodiscontinuo IS NULL OR trfijodiscontinuo = 'N')"
            End If
            ' Matches names containing the typed text within the company. It excludes structure
            ' rows, rows without a worker id and blocked workers, and orders the results by name.
            Dim comandoTrabajador As New SqlCommand("SELECT TRNOMBRECOMPLETO, TRTRABAJADOR FROM TRABAJADOR WHERE (trestructura <> 'S' or trestructura is null)  AND
            (trTRABAJADOR is NOT null) AND (trbloqueado = 'N' or trbloqueado is null) and 
            (trabajador.trnombrecompleto like N'%' + @Nombre + N'%') 
            and trempresa = @Empresa " & concat & "
            ORDER BY TRNOMBRECOMPLETO", ConexionSYDANIA)
            comandoTrabajador.Parameters.AddWithValue("@Nombre", TextBox7NPI.Text)
            comandoTrabajador.Parameters.AddWithValue("@Empresa", ValorEmpresaNP)
            Dim Tablatrabajador As New DataTable
            Dim adaptadorTrabajador As New SqlDataAdapter(comandoTrabajador)

            Try
                adaptadorTrabajador.Fill(Tablatrabajador)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", vbCritical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            ' The list shows full names while SelectedValue yields the worker id.
            With ListBox1NPI
                .DataSource = Tablatrabajador
                .DisplayMember = "TRNOMBRECOMPLETO"
                .ValueMember = "TRTRABAJADOR"
                .Text = "Selecciona Trabajador"
            End With
            Me.Cursor = Cursors.Default
        End If

    End Sub

End Class
