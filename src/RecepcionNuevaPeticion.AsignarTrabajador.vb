' Event handlers of the new-request reception form that fill its fields from SQL Server lookups:
' choosing a worker, the order channel, the department, a location and a requesting contact. The
' worker list click reads the worker from one connection and incidents and existing bookings from
' another, checks the booked hours in the date range between USUARIOTXT and USUARIOTXT2, and then
' either keeps the worker or clears the worker fields. Typing in the location and contact boxes
' runs a contains-search that fills a pop-up list, and clicking that list confirms the value with
' an exact-match query and copies it back into the box. All handlers share form-level state such
' as Cli, valorEmpresacpcl, valorCentroCPcl, ResTrabajador and ResTrabajadorSYDANIA, so Cli must
' be set before the search boxes do anything.
Imports System.Data.SqlClient


Partial Public Class RecepcionNuevaPeticion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Assigns the clicked worker to the request. It loads the worker record, flags incidents, asks
    ''' for confirmation, then checks existing bookings in the date window so the day's total hours
    ''' can be checked or confirmed before the assignment stays.
    ''' </summary>
    Private Sub ListBox1_Click(sender As Object, e As EventArgs) Handles ListBox1RNPE.Click
        TextBox16RNPE.Text = ListBox1RNPE.SelectedValue
        ResTrabajadorSYDANIA = ListBox1RNPE.SelectedValue

        ' The lookup matches both the worker code and the company, so the same code under another
        ' company is not found.
        Dim cmd As New SqlCommand("SELECT TRNUMSS,TRNOMBRECOMPLETO,TRNIF,trtrabajador FROM dbo.Trabajador WHERE TRTRABAJADOR = @trabajador and 
        trempresa = @empresa", ConexionSYDANIA)
        cmd.Parameters.AddWithValue("@trabajador", TextBox16RNPE.Text)
        cmd.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresacpcl))
        Dim da As New SqlDataAdapter(cmd)
        Dim dt As New DataTable
        Try
            da.Fill(dt)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' When the worker is not found or has no TRNUMSS, the jump to fin skips loading the name,
        ' DNI and incidents and goes straight to the confirmation, with ResTrabajador keeping
        ' whatever value it already had.
        If dt.Rows.Count = 0 OrElse IsDBNull(dt.Rows(0)("TRNUMSS")) Then
            GoTo fin
        End If
        NumSS = Convert.ToString(dt.Rows(0)("TRNUMSS"))
        Label23.Text = Convert.ToString(dt.Rows(0)("TRNOMBRECOMPLETO"))
        TextBox7RNPE.Text = Convert.ToString(dt.Rows(0)("TRNOMBRECOMPLETO"))
        ResTrabajador = Convert.ToString(dt.Rows(0)("TRNOMBRECOMPLETO"))
        DNI = Convert.ToString(dt.Rows(0)("TRNIF"))
        ' The code box is overwritten with the code as stored in the table rather than the list
        ' value.
        TextBox16RNPE.Text = Convert.ToString(dt.Rows(0)("trtrabajador"))
        ' Incidents are matched by the social security number just read, on the second connection,
        ' so this query can only run after the worker row has been loaded.
        Dim cmdII As New SqlCommand(" SELECT FECHA, TIPOINCIDENCIA, DEPARTAMENTO, OBSERVACIONES, CLIENTE, USUARIO
                                        FROM dbo.IncidenciasTrabajador
                                        WHERE SSTRABAJADOR = @numss", ConexionPrivavia)
        cmdII.Parameters.AddWithValue("@numss", NumSS)
        Dim daII As New SqlDataAdapter(cmdII)
        Dim dtII As New DataTable
        Try
            daII.Fill(dtII)
        Catch ex As Exception
            MsgBox("No se ha podido incidencias", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' Any incident row at all opens the alert form, which is shown without blocking the rest
        ' of the handler.
        If dtII.Rows.Count > 0 Then
            AlertaIncidencia.Show()
        End If

fin:
        Dim Mensaje = MsgBox("SE VA A ASIGNAR A " & ResTrabajador & " A ESTA PETICION", MsgBoxStyle.YesNo, "ESTA SEGURO ?")
        ' Answering No clears every worker field below, so the assignment is dropped.
        If Mensaje = vbYes Then

            ' Total hours per start date for open bookings of type DIARIO DE CONTRATO. Rows with a
            ' NULL ESTADO count, and rows in states C, F and P are excluded. A booking is in range
            ' when either its start or its end date lies between @desde and @hasta.
            Dim cmd7 As New SqlCommand("SELECT  idtrabajador, FECHAINICIO, sum(horas) as totalhoras FROM Restauracion WHERE 
                                        idtrabajador = @trabajador AND (ESTADO IS NULL OR ( ESTADO <> 'C' and ESTADO <> 'F' AND ESTADO <> 'P')) AND
                                        (tipocontrato = 'DIARIO DE CONTRATO' ) and empresa = @empresa and
                                         ((FECHAINICIO >= @desde and FECHAinicio <= @hasta) or (FECHAfin >= @desde and FECHAfin <= @hasta))
                                        group by idtrabajador, FECHAINICIO,TIPOCONTRATO", ConexionPrivavia)
            cmd7.Parameters.AddWithValue("@trabajador", ResTrabajadorSYDANIA)
            cmd7.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresacpcl))
            cmd7.Parameters.AddWithValue("@desde", USUARIOTXT)
            cmd7.Parameters.AddWithValue("@hasta", USUARIOTXT2)
            Dim dt7 As New SqlDataAdapter(cmd7)
            Dim dt8 As New DataTable
            Try
                dt7.Fill(dt8)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            ' Same window and state filter but for any contract type, one row per booking, used
            ' only to describe the first clash to the user.
            Dim cmd8 As New SqlCommand("SELECT  idtrabajador, FECHAINICIO, id, cliente,categoria,TIPOCONTRATO, horas, idcliente,idcategoria,HORASCONTRATO, sum(horas) as totalhoras FROM Restauracion WHERE 
                                        idtrabajador = @trabajador AND (ESTADO IS NULL OR ( ESTADO <> 'C' and ESTADO <> 'F' AND ESTADO <> 'P' )) and empresa = @empresa AND
                                        ((FECHAINICIO >= @desde and FECHAinicio <= @hasta) or (FECHAfin >= @desde and FECHAfin <= @hasta))
                                        group by idtrabajador, FECHAINICIO, id, cliente,categoria,TIPOCONTRATO, horas,idcliente,idcategoria,horascontrato", ConexionPrivavia)
            cmd8.Parameters.AddWithValue("@trabajador", ResTrabajadorSYDANIA)
            cmd8.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresacpcl))
            cmd8.Parameters.AddWithValue("@desde", USUARIOTXT)
            cmd8.Parameters.AddWithValue("@hasta", USUARIOTXT2)
            Dim dt9 As New SqlDataAdapter(cmd8)
            Dim dt10 As New DataTable
            Try
                dt9.Fill(dt10)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try


            ' With no open daily booking in the window, nothing is checked and the worker stays
            ' assigned.
            If dt8.Rows.Count > 0 Then
                ' Only the first group's total is used, i.e. one start date, even if several dates
                ' fall inside the window.
                Dim sumaII As Double = Convert.ToDouble(dt8.Rows(0)("totalhoras"))
                Dim horasII As Double
                ' The requested hours come from TextBox2RNPE. Text that does not parse aborts the
                ' assignment and leaves the worker fields as they are.
                If Not Double.TryParse(TextBox2RNPE.Text, horasII) Then
                    MsgBox("Introduce un numero de horas valido", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                sumaII = sumaII + horasII

                ' The 8-hour cap is skipped for client 531 and for access levels 5, 8 and 10.
                ' Example: 6 booked plus 4 requested gives 10, which is over 8, so the worker is
                ' refused unless one of those exceptions applies.
                If sumaII > "8" And Cli <> "531" And (VarAcceso <> "5" And VarAcceso <> "10" And VarAcceso <> "8") Then

                    Dim resta As Double
                    ' In the example above, 10 - 8 gives 2, the figure shown as the hours left.
                    resta = sumaII - 8
                    MsgBox("EL TRABAJADOR " & ResTrabajador & " YA TIENE UNA PETICION ASIGNADA EL MISMO DIA Y LA SUMA DE TODO ES DE MAS DE 8 HORAS, SELECCIONA OTRO TRABAJADOR, LE QUEDAN " & resta & " HORAS", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub

                Else
                    ' Reached both when the total is within 8 hours and when an exception lifts
                    ' the cap. The details come from the first booking row of the broader query,
                    ' not necessarily the same booking that was summed.
                    Dim IDDIA As String = Convert.ToString(dt10.Rows(0)("ID"))
                    Dim CLIENTEENCONTRADO As String = Convert.ToString(dt10.Rows(0)("cliente"))
                    Dim CATEGONTRADA As String = Convert.ToString(dt10.Rows(0)("categoria"))
                    Dim IDCLI As String = Convert.ToString(dt10.Rows(0)("idcliente"))
                    Dim IDCATE As String = Convert.ToString(dt10.Rows(0)("idcategoria"))
                    Dim CONTRATOHABI As String = Trim(Convert.ToString(dt10.Rows(0)("TIPOCONTRATO")))
                    Dim CATEVARI As String = Convert.ToString(dt10.Rows(0)("HORAS"))
                    Dim MASDEUNOSEL As String = Convert.ToString(dt10.Rows(0)("HORASCONTRATO"))
                    Dim SEGUIR = MsgBox("EL TRABAJADOR " & ResTrabajador & " YA TIENE UNA PETICION ASIGNADA EL MISMO DIA DE " & CATEGONTRADA & " EN " & CLIENTEENCONTRADO & ",
                CON " & CATEVARI & " HORAS ESTE DIA, CON UN CONTRATO DE " & MASDEUNOSEL & " HORAS", MsgBoxStyle.YesNo, "¿SE LA ASIGNAMOS TAMBIEN?")

                    ' Declining resets the worker fields plus quantity, period type, both masked
                    ' date boxes and the contract values, returning the form to a default of one
                    ' DIARIO unit.
                    If SEGUIR = vbNo Then
                        TextBox7RNPE.Text = ""
                        TextBox16RNPE.Text = ""
                        Label23.Text = ""
                        ResTrabajador = ""
                        ResTrabajadorSYDANIA = ""
                        CantidadRNPE.Select()
                        ComboBox4RNPE.SelectedItem = "DIARIO"
                        CantidadRNPE.Text = "1"
                        MaskedTextBox2RNPE.Text = ""
                        MaskedTextBox1RNPE.Text = ""
                        valorDoble = ""
                        HorasContrato = "0"
                        valorDoble = ""

                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                End If
            End If
        Else
            TextBox7RNPE.Text = ""
            TextBox16RNPE.Text = ""
            Label23.Text = ""
            ResTrabajador = ""
            ResTrabajadorSYDANIA = ""
        End If
        ' Reached on every path that keeps or clears the worker after the confirmation, so the
        ' worker list is always hidden afterwards. The early Exit Sub paths above leave it
        ' visible.
        Me.Cursor = Cursors.Default
        ListBox1RNPE.Visible = False
    End Sub

    ''' <summary>
    ''' Only Telefono and Email change FORMAPEDIDO. Any other item leaves the previous value in
    ''' place.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3RNPE.SelectedIndexChanged
        Select Case ComboBox3RNPE.SelectedItem
            Case "Telefono"
                FORMAPEDIDO = "Telefono"
            Case "Email"
                FORMAPEDIDO = "Email"
        End Select
    End Sub

    ''' <summary>
    ''' Sets the department and the unit flag: "H" for Restauracion, Cocina and RRHH, "A" for the
    ''' Pisos departments. The quantity box is disabled for every department except Restauracion and
    ''' Cocina, and nothing in this handler enables it again.
    ''' </summary>
    Private Sub ComboBox6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox6RNPE.SelectedIndexChanged
        Select Case ComboBox6RNPE.SelectedItem
            Case "Restauracion"
                Dpto = "Restauracion"
                VarHABITAOHORAS = "H"
            Case "Cocina"
                Dpto = "Cocina"
                VarHABITAOHORAS = "H"
            Case "PisosAD"
                Dpto = "PisosAD"
                VarHABITAOHORAS = "A"
                CantidadRNPE.Enabled = False
            Case "RRHH"
                Dpto = "RRHH"
                CantidadRNPE.Enabled = False
                VarHABITAOHORAS = "H"
            Case "PisosPP"
                Dpto = "PisosPP"
                CantidadRNPE.Enabled = False
                VarHABITAOHORAS = "A"
            Case "PisosNH"
                Dpto = "PisosNH"
                CantidadRNPE.Enabled = False
                VarHABITAOHORAS = "A"
            Case "PisosETT"
                Dpto = "PisosETT"
                VarHABITAOHORAS = "A"
                CantidadRNPE.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Enter confirms the location text: it is upper-cased, the key is swallowed so no beep or
    ''' newline occurs, and focus moves on to TextBox4RNPE.
    ''' </summary>
    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1RNPE.KeyPress

        If e.KeyChar = ChrW(Keys.Enter) Then
            TextBox1RNPE.Text = TextBox1RNPE.Text.ToUpper
            e.Handled = True
            Me.ActiveControl = TextBox4RNPE
            TextBox4RNPE.Select()
            ' Changing the text to upper case raises TextChanged, which can reopen and refill the
            ' location list, so hiding it last keeps it closed.
            ListBox2RNPE.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Live location search. Nothing is looked up until a client is chosen and at least four
    ''' characters are typed.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1RNPE.TextChanged
        TopMost = True
        If Cli = "" Then
            MsgBox("Selecciona primero un cliente")
            Exit Sub
        End If

        If Len(TextBox1RNPE.Text) > 3 Then
            ListBox2RNPE.Visible = True
            ' The typed text is passed as a parameter and wrapped in % on the server, so it
            ' matches anywhere in the location name, filtered by client, company and centre.
            Dim cmd As New SqlCommand("SELECT ID, UBICACION FROM UBICACIONES 
                                        WHERE IDCLIENTE = @cliente AND IDEMPRESA = @empresa AND IDCENTRO = @centro and 
            ubicacion like '%' + @texto + '%'", ConexionPrivavia)
            cmd.Parameters.AddWithValue("@cliente", Cli)
            cmd.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresacpcl))
            cmd.Parameters.AddWithValue("@centro", Convert.ToString(valorCentroCPcl))
            cmd.Parameters.AddWithValue("@texto", TextBox1RNPE.Text)
            Dim dt As New DataTable
            Dim da As New SqlDataAdapter(cmd)
            Try
                da.Fill(dt)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            With ListBox2RNPE
                .DataSource = dt
                .DisplayMember = "UBICACION"
                ' Value and display are both the location name, so SelectedValue gives the name
                ' that ListBox2_Click looks up.
                .ValueMember = "UBICACION"
                .Text = "SELECCIONA UBICACION"
            End With
            Me.Cursor = Cursors.Default
        End If

        ' The worker list is hidden on every pass that gets past the client check, even when fewer
        ' than four characters are typed.
        ListBox1RNPE.Visible = False
    End Sub

    ''' <summary>
    ''' Live contact search with the same four-character and client rules as the location search.
    ''' </summary>
    Private Sub TextBox5_TextChanged(sender As Object, e As EventArgs) Handles TextBox5RNPE.TextChanged
        TopMost = True
        If Cli = "" Then
            MsgBox("Selecciona primero un cliente")
            Exit Sub
        End If

        If Len(TextBox5RNPE.Text) > 3 Then
            ListBox6RNPE.Visible = True
            Dim cmd As New SqlCommand("SELECT ID, RESPONSABLE FROM RESPONSABLES 
                                        WHERE IDCLIENTE = @cliente AND IDEMPRESA = @empresa AND IDCENTRO = @centro " & " and 
            RESPONSABLE like '%' + @texto + '%'", ConexionPrivavia)
            cmd.Parameters.AddWithValue("@cliente", Cli)
            cmd.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresacpcl))
            cmd.Parameters.AddWithValue("@centro", Convert.ToString(valorCentroCPcl))
            cmd.Parameters.AddWithValue("@texto", TextBox5RNPE.Text)
            Dim dt As New DataTable
            Dim da As New SqlDataAdapter(cmd)
            Try
                da.Fill(dt)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            With ListBox6RNPE
                .DataSource = dt
                .DisplayMember = "RESPONSABLE"
                .ValueMember = "RESPONSABLE"
                .Text = "SELECCIONA RESPONSABLE"
            End With
            Me.Cursor = Cursors.Default
        Else
            ' Unlike the location box, a short text closes its list here.
            ListBox6RNPE.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Confirms the clicked location with an exact match on client, company, centre and name before
    ''' storing it.
    ''' </summary>
    Private Sub ListBox2_Click(sender As Object, e As EventArgs) Handles ListBox2RNPE.Click
        ResSalon = ListBox2RNPE.SelectedValue
        Dim cmd As New SqlCommand("SELECT UBICACION FROM UBICACIONES WHERE IDCLIENTE = @cliente AND IDEMPRESA = @empresa AND IDCENTRO = @centro AND 
        UBICACION = @ubicacion", ConexionPrivavia)
        cmd.Parameters.AddWithValue("@cliente", Cli)
        cmd.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresacpcl))
        cmd.Parameters.AddWithValue("@centro", Convert.ToString(valorCentroCPcl))
        cmd.Parameters.AddWithValue("@ubicacion", Convert.ToString(ListBox2RNPE.SelectedValue))
        Dim da As New SqlDataAdapter(cmd)
        Dim dt As New DataTable
        Try
            da.Fill(dt)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' An empty result or a NULL name closes the list and leaves ResSalon with the raw clicked
        ' value set above.
        If dt.Rows.Count = 0 OrElse IsDBNull(dt.Rows(0)("UBICACION")) Then
            MsgBox("ESte cliente no tiene ubicaciones")
            ListBox2RNPE.Visible = False
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ResSalon = Trim(Convert.ToString(dt.Rows(0)("UBICACION")))
        ' Writing the trimmed name back into the box raises TextChanged, which runs the search
        ' again and can show the list. Hiding it at the end of this handler keeps it closed.
        TextBox1RNPE.Text = Trim(Convert.ToString(dt.Rows(0)("UBICACION")))
        Me.Cursor = Cursors.Default
        ListBox2RNPE.Visible = False
    End Sub

    ''' <summary>
    ''' Same confirm-and-copy flow as the location click, storing the requesting contact in
    ''' PedidoPor.
    ''' </summary>
    Private Sub ListBox6_Click(sender As Object, e As EventArgs) Handles ListBox6RNPE.Click
        PedidoPor = ListBox6RNPE.SelectedValue
        Dim cmd As New SqlCommand("SELECT RESPONSABLE FROM RESPONSABLES WHERE IDCLIENTE = @cliente AND IDEMPRESA = @empresa AND IDCENTRO = @centro AND 
        RESPONSABLE = @responsable", ConexionPrivavia)
        cmd.Parameters.AddWithValue("@cliente", Cli)
        cmd.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresacpcl))
        cmd.Parameters.AddWithValue("@centro", Convert.ToString(valorCentroCPcl))
        cmd.Parameters.AddWithValue("@responsable", Convert.ToString(ListBox6RNPE.SelectedValue))
        Dim da As New SqlDataAdapter(cmd)
        Dim dt As New DataTable
        Try
            da.Fill(dt)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' With no match, PedidoPor keeps the untrimmed clicked value assigned at the start.
        If dt.Rows.Count = 0 OrElse IsDBNull(dt.Rows(0)("RESPONSABLE")) Then
            MsgBox("Este cliente no tiene responsables")
            ListBox6RNPE.Visible = False
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        PedidoPor = Trim(Convert.ToString(dt.Rows(0)("RESPONSABLE")))
        ' Setting the box text runs the contact search again, so the list is hidden afterwards.
        TextBox5RNPE.Text = Trim(Convert.ToString(dt.Rows(0)("RESPONSABLE")))
        Me.Cursor = Cursors.Default
        ListBox6RNPE.Visible = False
    End Sub

End Class
