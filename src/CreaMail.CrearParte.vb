' Drives the form where a user picks a centre, then a client, and prints a report for that client.
' Choosing a centre in ComboBox5CREM sets the shared company and centre codes and reloads the
' unblocked clients into ComboBox4CREM. Choosing a client stores its code in
' AsignacionVariables.Cli and its name in CliE. Button1CREM then checks whether the client also
' appears in SGMCLIENTES, and that result together with CheckBox5CREM picks one of four print
' documents. The two ordering check boxes only store an ORDER BY fragment in
' AsignacionVariables.CadenaOrden; nothing in this file reads it.
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Partial Public Class CreaMail
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every change of client, including changes raised while the list is being rebound.
    ''' Cli is cleared first, so a null selection leaves it empty; otherwise the code is stored and
    ''' a lookup filtered by the current company and centre fetches the client name into CliE.
    ''' cuenta counts these events, and Button1_Click uses it to decide when an empty selection is
    ''' an error.
    ''' </summary>
    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4CREM.SelectedIndexChanged
        cuenta = cuenta + 1
        AsignacionVariables.Cli = ""
        If ComboBox4CREM.SelectedValue Is Nothing Then
            MsgBox("Selecciona un cliente")
        Else
            ' If the event fires before ValueMember is set, SelectedValue is a DataRowView and
            ' ToString yields its type name, which is why Button1_Click also rejects
            ' "System.Data.DataRowView".
            AsignacionVariables.Cli = ComboBox4CREM.SelectedValue.ToString
            Dim CONn As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
            CONn.Open()
            If CONn.State = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            End If
            Dim cmdT1 As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLCODIGO = @cli", CONn)
            cmdT1.Parameters.AddWithValue("@empresa", If(AsignacionVariables.valorEmpresa, ""))
            cmdT1.Parameters.AddWithValue("@centro", If(AsignacionVariables.valorCentro, ""))
            cmdT1.Parameters.AddWithValue("@cli", If(AsignacionVariables.Cli, ""))
            Dim dtT1 As New DataTable
            Dim dapT1 As New SqlDataAdapter(cmdT1)
            dapT1.Fill(dtT1)
            CONn.Close()
            ' Rows(0) is read only when an unblocked client matches the code, centre and company.
            If dtT1.Rows.Count > 0 Then
                ' If no row matches, CliE keeps whatever name it held from an earlier selection.
                AsignacionVariables.CliE = Convert.ToString(dtT1.Rows(0).Item("CLNOMBRE"))
            End If
            Me.Cursor = Cursors.Default
        End If

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2CREM.Click
        ' Opens SeleccionaSubCliente without blocking this form; CLIE2, used in the printed client
        ' title, is not assigned anywhere in this file.
        SeleccionaSubCliente.Show()
    End Sub

    Private Sub CheckBox6_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox6.CheckedChanged
        ' CheckBox6 and CheckBox7 act as a pair: checking one unchecks the other, whose handler
        ' then does nothing because its box is now unchecked, so the two handlers do not loop.
        ' Unchecking either box leaves CadenaOrden at its last value.
        If CheckBox6.Checked = True Then
            CheckBox7.Checked = False
            ' The fragment starts with a space so it can be appended directly to a query string.
            AsignacionVariables.CadenaOrden = " ORDER BY salon, HORAENTRADA, TRABAJADOR"
        Else
        End If
    End Sub

    Private Sub CheckBox7_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox7.CheckedChanged
        If CheckBox7.Checked = True Then
            CheckBox6.Checked = False
            AsignacionVariables.CadenaOrden = " ORDER BY HORAENTRADA, salon,  TRABAJADOR"
        Else
        End If
    End Sub

    Private Sub CheckBox8_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox8.CheckedChanged

    End Sub


    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5CREM.SelectedIndexChanged
        Me.Cursor = Cursors.WaitCursor
        'Segun seleccionemos una empresa, los cliente que nos llegan cambiaran
        'en principio solo podremos hacerlo con clientes directos: empresa=1

        Select Case ComboBox5CREM.SelectedItem
            ' Each city maps to a centre code, always with company "1"; for example, Guadalajara
            ' gives centre "19". An item not listed leaves both codes as they were, so the client
            ' list is reloaded for the previous centre.
            Case "Madrid"
                AsignacionVariables.valorCentro = "1"
                AsignacionVariables.valorEmpresa = "1"
            Case "Guadalajara"
                AsignacionVariables.valorCentro = "19"
                AsignacionVariables.valorEmpresa = "1"
            Case "Malaga"
                AsignacionVariables.valorCentro = "2"
                AsignacionVariables.valorEmpresa = "1"
            Case "Sevilla"
                AsignacionVariables.valorCentro = "3"
                AsignacionVariables.valorEmpresa = "1"
        End Select
        Dim CONn As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
        Try
            CONn.Open()
            If CONn.State = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            End If

            Dim cmdT1 As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro  ORDER BY CLNOMBRE", CONn)
            ' The If(..., "") coalescing sends an empty string instead of Nothing when no centre
            ' has been chosen yet, and the query then matches no clients.
            cmdT1.Parameters.AddWithValue("@empresa", If(AsignacionVariables.valorEmpresa, ""))
            cmdT1.Parameters.AddWithValue("@centro", If(AsignacionVariables.valorCentro, ""))
            Dim dtT1 As New DataTable
            Dim dapT1 As New SqlDataAdapter(cmdT1)
            dapT1.Fill(dtT1)
            ' Assigning DataSource before ValueMember can raise ComboBox4CREM's
            ' SelectedIndexChanged while SelectedValue is still a row view, so that handler runs
            ' and increments cuenta during this rebinding.
            With ComboBox4CREM
                .DataSource = dtT1
                .DisplayMember = "CLNOMBRE"
                .ValueMember = "CLCODIGO"
                ' The placeholder text is shown until the user picks a client.
                .Text = "Selecciona Cliente"
            End With
            CONn.Close()

        Catch ex As Exception
            ' The exception is rethrown unchanged; the Finally block still closes the connection
            ' and restores the cursor.
            Throw

        Finally
            CONn.Close()
            Me.Cursor = Cursors.Default
        End Try

    End Sub


    ''' <summary>
    ''' Validates the client, looks it up in SGMCLIENTES, and prints with one of four documents. A
    ''' client not found with CheckBox5CREM checked uses PrintDocument2, and not found with it
    ''' unchecked uses PrintDocument1, both landscape. A client found with the box checked uses
    ''' PrintDocument4, and found with it unchecked uses PrintDocument3, both portrait. The form
    ''' closes after printing.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1CREM.Click
        ' An empty code or the row-view type name is rejected only when cuenta is above 1; with
        ' cuenta at 0 or 1 the check passes.
        If (AsignacionVariables.Cli = "" Or AsignacionVariables.Cli = "System.Data.DataRowView") And cuenta > 1 Then
            MsgBox("Selecciona un cliente")
        Else
            'Comprobamos si el cliente esta activo en sistema nuevo
            Dim CONsg As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
            CONsg.Open()
            If CONsg.State = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            End If

            ' The database name is built by appending ModoSG2 to PRIVAVIA, so that value chooses
            ' which database holds SGMCLIENTES; only the client code is passed as a parameter.
            Dim cmdsg As New SqlCommand("SELECT * FROM CLIENTES WHERE  clcodigo = @cli 
        and exists (select id from PRIVAVIA" & AsignacionVariables.ModoSG2 & ".DBO.SGMCLIENTES where CLIENTES.clcodigo=SGMCLIENTES.IDCLIENTE)",
    CONsg)
            cmdsg.Parameters.AddWithValue("@cli", If(AsignacionVariables.Cli, ""))
            Dim dtsg As New DataTable
            Dim dapsg As New SqlDataAdapter(cmdsg)
            dapsg.Fill(dtsg)
            CONsg.Close()


            ' Zero rows means either the client has no SGMCLIENTES entry or the code matched no
            ' client at all.
            Dim TotReg As Integer = dtsg.Rows.Count
            If TotReg = 0 Then
                If CheckBox5CREM.Checked Then
                    ' Cli is read again from the combo box, so the check and the print use the
                    ' selection current at click time.
                    AsignacionVariables.Cli = ComboBox4CREM.SelectedValue.ToString
                    If (AsignacionVariables.Cli = "" Or AsignacionVariables.Cli = "System.Data.DataRowView") And cuenta > 1 Then
                        MsgBox("Selecciona un cliente")
                    Else
                        If CheckBox1CREM.Checked Then
                            ClienteASacar = Trim(AsignacionVariables.CliE)
                        Else
                            ' With CheckBox1CREM checked, only the client name is printed;
                            ' otherwise the trimmed name and sub-client are joined, e.g. "ALFA "
                            ' and " NORTE" give "ALFA / NORTE".
                            ClienteASacar = Trim(AsignacionVariables.CliE) & " / " & Trim(AsignacionVariables.CLIE2)
                        End If

                        ' Cancelling the print dialog restores the cursor and leaves the form open
                        ' without printing.
                        If PrintDialog1.ShowDialog() <> DialogResult.OK Then Me.Cursor = Cursors.Default : Exit Sub
                        'si el nombre de la impresora es cute pdf, lo sacaremos en pdf
                        If PrintDialog1.PrinterSettings.PrinterName = "CutePDF Writer" Then
                            ' For the PDF printer, a fresh PrinterSettings replaces the document's
                            ' settings with print-to-file turned on, and orientation is then set
                            ' on the document's default page settings.
                            Dim PrinterSettings = New PrinterSettings
                            PrinterSettings.PrinterName = "CutePDF Writer"
                            PrintDocument2.PrinterSettings = PrinterSettings
                            PrintDocument2.PrinterSettings.PrintToFile = True
                            PrintDocument2.DefaultPageSettings.Landscape = True
                            PrintDocument2.Print()
                        Else
                            PrintDocument2.DefaultPageSettings.Landscape = True
                            PrintDocument2.Print()
                        End If
                        ' Closing the form right after Print ends the flow, so each click prints
                        ' at most once.
                        Me.Close()
                    End If
                Else
                    AsignacionVariables.Cli = ComboBox4CREM.SelectedValue.ToString
                    ' In this branch the empty-selection check is the same as in the other
                    ' branches.
                    If (AsignacionVariables.Cli = "" Or AsignacionVariables.Cli = "System.Data.DataRowView") And cuenta > 1 Then
                        MsgBox("Selecciona un cliente")
                    Else
                        If CheckBox1CREM.Checked Then
                            ClienteASacar = Trim(AsignacionVariables.CliE)
                        Else
                            ClienteASacar = Trim(AsignacionVariables.CliE) & " / " & Trim(AsignacionVariables.CLIE2)
                        End If
                        If PrintDialog1.ShowDialog() <> DialogResult.OK Then Me.Cursor = Cursors.Default : Exit Sub
                        If PrintDialog1.PrinterSettings.PrinterName = "CutePDF Writer" Then
                            Dim PrinterSettings = New PrinterSettings
                            PrinterSettings.PrinterName = "CutePDF Writer"
                            PrintDocument1.PrinterSettings = PrinterSettings
                            PrintDocument1.PrinterSettings.PrintToFile = True
                            PrintDocument1.DefaultPageSettings.Landscape = True
                            PrintDocument1.Print()
                        Else
                            PrintDocument1.DefaultPageSettings.Landscape = True
                            PrintDocument1.Print()
                        End If
                        Me.Close()
                    End If
                End If
            Else
                ' For a client found in SGMCLIENTES, the same steps as above follow, but with
                ' portrait pages and the other two documents.
                If CheckBox5CREM.Checked Then
                    AsignacionVariables.Cli = ComboBox4CREM.SelectedValue.ToString
                    If (AsignacionVariables.Cli = "" Or AsignacionVariables.Cli = "System.Data.DataRowView") And cuenta > 1 Then
                        MsgBox("Selecciona un cliente")
                    Else
                        If CheckBox1CREM.Checked Then
                            ClienteASacar = Trim(AsignacionVariables.CliE)
                        Else
                            ClienteASacar = Trim(AsignacionVariables.CliE) & " / " & Trim(AsignacionVariables.CLIE2)
                        End If

                        If PrintDialog1.ShowDialog() <> DialogResult.OK Then Me.Cursor = Cursors.Default : Exit Sub
                        If PrintDialog1.PrinterSettings.PrinterName = "CutePDF Writer" Then
                            Dim PrinterSettings = New PrinterSettings
                            PrinterSettings.PrinterName = "CutePDF Writer"
                            PrintDocument4.PrinterSettings = PrinterSettings
                            PrintDocument4.PrinterSettings.PrintToFile = True
                            ' Portrait here, unlike the landscape output used for clients missing
                            ' from SGMCLIENTES.
                            PrintDocument4.DefaultPageSettings.Landscape = False
                            PrintDocument4.Print()
                        Else
                            PrintDocument4.DefaultPageSettings.Landscape = False
                            PrintDocument4.Print()
                        End If
                        Me.Close()
                    End If
                Else
                    AsignacionVariables.Cli = ComboBox4CREM.SelectedValue.ToString
                    If (AsignacionVariables.Cli = "" Or AsignacionVariables.Cli = "System.Data.DataRowView") And cuenta > 1 Then
                        MsgBox("Selecciona un cliente")
                    Else
                        If CheckBox1CREM.Checked Then
                            ClienteASacar = Trim(AsignacionVariables.CliE)
                        Else
                            ClienteASacar = Trim(AsignacionVariables.CliE) & " / " & Trim(AsignacionVariables.CLIE2)
                        End If
                        If PrintDialog1.ShowDialog() <> DialogResult.OK Then Me.Cursor = Cursors.Default : Exit Sub
                        If PrintDialog1.PrinterSettings.PrinterName = "CutePDF Writer" Then
                            Dim PrinterSettings = New PrinterSettings
                            PrinterSettings.PrinterName = "CutePDF Writer"
                            ' PrintDocument3 serves a client found in SGMCLIENTES when
                            ' CheckBox5CREM is unchecked.
                            PrintDocument3.PrinterSettings = PrinterSettings
                            PrintDocument3.PrinterSettings.PrintToFile = True
                            PrintDocument3.DefaultPageSettings.Landscape = False
                            PrintDocument3.Print()
                        Else
                            PrintDocument3.DefaultPageSettings.Landscape = False
                            PrintDocument3.Print()
                        End If
                        Me.Close()
                    End If
                End If
            End If
        End If

    End Sub
End Class
