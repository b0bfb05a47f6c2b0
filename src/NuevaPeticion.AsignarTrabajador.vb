' Handlers on the new-request form that record how the request came in and which department it is
' for, suggest locations and responsible persons as the user types, and assign a worker picked
' from a list. Picking a worker runs several queries in order: a monthly-contract check on the
' Sydania connection, then the worker's record, then incidents by social security number and the
' daily-contract hours already booked in the request's date range on the Privavia connection. The
' shared fields ValorEmpresaNP, CliNP, valorCentroNP, USUARIOTXT and USUARIOTXT2 supply the query
' parameters and must be set before these handlers run. The location and responsible lookups stop
' with a message until a client has been chosen.
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Security.Cryptography
Imports System.Text.RegularExpressions
Partial Public Class NuevaPeticion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only "Telefono" and "Email" are handled. Any other item leaves FORMAPEDIDO at its previous
    ''' value.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3NPI.SelectedIndexChanged

        Select Case ComboBox3NPI.SelectedItem
            Case "Telefono"
                FORMAPEDIDO = "Telefono"

            Case "Email"
                FORMAPEDIDO = "Email"

        End Select

    End Sub
    ''' <summary>
    ''' Sets Dpto to the chosen name. VarHABITAOHORAS becomes "H" for Restauracion, Cocina and RRHH
    ''' and "A" for the Pisos entries. CantidadNPI is disabled for PisosAD, RRHH, PisosPP and
    ''' PisosNH and enabled only for PisosETT. Restauracion and Cocina leave it as it was, so
    ''' choosing PisosAD and then Cocina keeps it disabled.
    ''' </summary>
    Private Sub ComboBox6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox6NPI.SelectedIndexChanged

        Select Case ComboBox6NPI.SelectedItem
            Case "Restauracion"
                Dpto = "Restauracion"
                VarHABITAOHORAS = "H"

            Case "Cocina"
                Dpto = "Cocina"
                VarHABITAOHORAS = "H"

            Case "PisosAD"
                Dpto = "PisosAD"
                VarHABITAOHORAS = "A"
                CantidadNPI.Enabled = False
            Case "RRHH"
                Dpto = "RRHH"
                CantidadNPI.Enabled = False
                VarHABITAOHORAS = "H"
            Case "PisosPP"
                Dpto = "PisosPP"
                CantidadNPI.Enabled = False
                VarHABITAOHORAS = "A"
            Case "PisosNH"
                Dpto = "PisosNH"
                CantidadNPI.Enabled = False
                VarHABITAOHORAS = "A"
            Case "PisosETT"
                Dpto = "PisosETT"
                VarHABITAOHORAS = "A"
                CantidadNPI.Enabled = True

        End Select


    End Sub

    ''' <summary>
    ''' The selected worker code drives every query below. A Yes to both confirmations keeps the
    ''' worker in the form's fields. A No clears them, and the second No also resets other inputs.
    ''' </summary>
    Private Sub ListBox1_Click(sender As Object, e As EventArgs) Handles ListBox1NPI.Click
        TextBox16NPI.Text = ListBox1NPI.SelectedValue
        ResTrabajadorTTINP = ListBox1NPI.SelectedValue

        ' Finds open monthly contracts that span both request dates. It excludes daily and
        ' presence contract types, cttipcon 75 and 76, states F and C, and contracts that already
        ' have a real end date. The date parameters are passed as text and converted by SQL
        ' Server.
        Dim sqlconsultactpd2 As SqlCommand = New SqlCommand("SELECT distinct ctcpd, ctcontrato, IDPADRE, nexo,cliente,ctfechaini,ctfechafinprev
                    FROM PRIVAVIA.DBO.RESTAURACION inner join contra on IDTRABAJADOR = cttrabajador and ctempresa = empresa 
            		and ctcontrato = contrato AND IDCLIENTE = ctcliente
                    WHERE ctempresa = @empresa and cttrabajador = @trabajador 
            		and ((@fechaini BETWEEN ctfechaini AND ctfechafinprev) 
                    and (@fechafin BETWEEN ctfechaini AND ctfechafinprev)) 
                    AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)
                    and (tipocontrato <> 'DIARIO DE CONTRATO' AND tipocontrato <> 'PRESENCIA SIN')
                    AND (cttipcon <> '76' AND cttipcon <> '75') and ctfechafinreal is null
                    group by ctcpd, ctcontrato, IDPADRE, nexo,cliente, TIPOCONTRATO,ctfechaini,ctfechafinprev", ConexionSYDANIA)
        ' Concatenating with "" turns a field that was never set into an empty string before it is
        ' passed as a parameter.
        sqlconsultactpd2.Parameters.AddWithValue("@empresa", ValorEmpresaNP & "")
        sqlconsultactpd2.Parameters.AddWithValue("@trabajador", ResTrabajadorTTINP & "")
        sqlconsultactpd2.Parameters.AddWithValue("@fechaini", USUARIOTXT & "")
        sqlconsultactpd2.Parameters.AddWithValue("@fechafin", USUARIOTXT2 & "")
        Dim dtTectpd2 As New DataTable()
        Dim TectpdSDA2 As New SqlDataAdapter(sqlconsultactpd2)
        ' This fill is not wrapped in a Try, unlike the later ones, so a query error here leaves
        ' the handler as an exception.
        TectpdSDA2.Fill(dtTectpd2)
        If dtTectpd2.Rows.Count > 0 Then
            ' This is only a warning, and assignment still continues. Only the first row is shown.
            ' Mid(...,1,10) keeps the first ten characters of each date's text, which drops the
            ' time part in a day/month/year culture.
            MsgBox("Tiene contrato mensual en el centro " & Convert.ToString(dtTectpd2.Rows(0)("cliente")) & " desde " & Mid(Convert.ToString(dtTectpd2.Rows(0)("ctfechaini")), 1, 10) & " hasta " & Mid(Convert.ToString(dtTectpd2.Rows(0)("ctfechafinprev")), 1, 10) & "", MsgBoxStyle.Critical)
        End If

        Dim sqlSTTI = New SqlCommand("SELECT TRNUMSS,TRNOMBRECOMPLETO,TRNIF,trtrabajador FROM dbo.Trabajador WHERE TRTRABAJADOR = @trabajador and 
        trempresa = @empresa", ConexionSYDANIA)
        sqlSTTI.Parameters.AddWithValue("@trabajador", TextBox16NPI.Text)
        sqlSTTI.Parameters.AddWithValue("@empresa", ValorEmpresaNP & "")
        Dim SSDATTI = New SqlDataAdapter(sqlSTTI)
        Dim dBTTI = New DataTable
        Try
            SSDATTI.Fill(dBTTI)

        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' If there is no worker row or no social security number, the name, NIF and incident check
        ' are skipped. ResTrabajadorNP then keeps whatever value it had before, and the
        ' confirmation below shows that value.
        If dBTTI.Rows.Count = 0 OrElse IsDBNull(dBTTI.Rows(0)("TRNUMSS")) Then

        Else


            NumSS = Convert.ToString(dBTTI.Rows(0)("TRNUMSS"))

            Label23.Text = Convert.ToString(dBTTI.Rows(0)("TRNOMBRECOMPLETO"))


            TextBox7NPI.Text = Convert.ToString(dBTTI.Rows(0)("TRNOMBRECOMPLETO"))
            ResTrabajadorNP = Convert.ToString(dBTTI.Rows(0)("TRNOMBRECOMPLETO"))

            DNI = Convert.ToString(dBTTI.Rows(0)("TRNIF"))
            ' Replaces the typed code with the code as stored in the database.
            TextBox16NPI.Text = Convert.ToString(dBTTI.Rows(0)("trtrabajador"))

            ' Incidents are matched by social security number on the Privavia connection, not by
            ' worker code.
            Dim SSIN = New SqlCommand(" SELECT FECHA, TIPOINCIDENCIA, DEPARTAMENTO, OBSERVACIONES, CLIENTE, USUARIO
                                        FROM dbo.IncidenciasTrabajador
                                        WHERE SSTRABAJADOR = @numss", ConexionPrivavia)
            SSIN.Parameters.AddWithValue("@numss", NumSS & "")
            Dim DAIN = New SqlDataAdapter(SSIN)
            Dim DTIN = New DataTable

            Try
                DAIN.Fill(DTIN)

            Catch ex As Exception
                MsgBox("No se ha podido incidencias", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub

            End Try
            If DTIN.Rows.Count > 0 Then

                ' Show is modeless, so the incident alert stays open while the assignment prompt
                ' below appears.
                AlertaIncidencia.Show()
            Else
            End If

        End If

        Dim MIDEMANDANP As MsgBoxResult
        ' Answering No goes to the Else branch at the end, which clears only the worker fields.
        MIDEMANDANP = MsgBox("SE VA A ASIGNAR A " & ResTrabajadorNP & " A ESTA PETICION", MsgBoxStyle.YesNo, "ESTA SEGURO ?")
        If MIDEMANDANP = vbYes Then

            ' Sums the hours of non-closed daily contracts (states C, F and P excluded) per start
            ' date. A booking counts if its start or its end falls inside the request range.
            Dim SSCNP = New SqlCommand("SELECT  idtrabajador, FECHAINICIO, sum(horas) as totalhoras FROM Restauracion WHERE 
                                        idtrabajador = @trabajador AND (ESTADO IS NULL OR ( ESTADO <> 'C' and ESTADO <> 'F' AND ESTADO <> 'P')) AND
                                        (tipocontrato = 'DIARIO DE CONTRATO' ) and empresa = @empresa and
                                         ((FECHAINICIO >= @fechaini and FECHAinicio <= @fechafin) or (FECHAfin >= @fechaini and FECHAfin <= @fechafin))
                                        group by idtrabajador, FECHAINICIO,TIPOCONTRATO", ConexionPrivavia)
            SSCNP.Parameters.AddWithValue("@trabajador", ResTrabajadorTTINP & "")
            SSCNP.Parameters.AddWithValue("@empresa", ValorEmpresaNP & "")
            SSCNP.Parameters.AddWithValue("@fechaini", USUARIOTXT & "")
            SSCNP.Parameters.AddWithValue("@fechafin", USUARIOTXT2 & "")
            Dim SDACNP = New SqlDataAdapter(SSCNP)
            Dim DTCNP = New DataTable
            Try
                SDACNP.Fill(DTCNP)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            ' Applies the same filter without the contract-type condition. Every row returned by
            ' the query above therefore also matches here, so DTDNP has a row whenever DTCNP does.
            Dim SSDNP = New SqlCommand("SELECT  idtrabajador, FECHAINICIO, id, cliente,categoria,TIPOCONTRATO, horas, idcliente,idcategoria,HORASCONTRATO, sum(horas) as totalhoras FROM Restauracion WHERE 
                                        idtrabajador = @trabajador AND (ESTADO IS NULL OR ( ESTADO <> 'C' and ESTADO <> 'F' AND ESTADO <> 'P' )) and empresa = @empresa AND
                                        ((FECHAINICIO >= @fechaini and FECHAinicio <= @fechafin) or (FECHAfin >= @fechaini and FECHAfin <= @fechafin))
                                        group by idtrabajador, FECHAINICIO, id, cliente,categoria,TIPOCONTRATO, horas,idcliente,idcategoria,horascontrato", ConexionPrivavia)
            SSDNP.Parameters.AddWithValue("@trabajador", ResTrabajadorTTINP & "")
            SSDNP.Parameters.AddWithValue("@empresa", ValorEmpresaNP & "")
            SSDNP.Parameters.AddWithValue("@fechaini", USUARIOTXT & "")
            SSDNP.Parameters.AddWithValue("@fechafin", USUARIOTXT2 & "")
            Dim SDADNP = New SqlDataAdapter(SSDNP)
            Dim DTDNP = New DataTable
            Try
                SDADNP.Fill(DTDNP)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            ' The hour limit and the second prompt apply only when the worker already has
            ' daily-contract hours in the range. Other contract types alone let the assignment
            ' through.
            If DTCNP.Rows.Count > 0 Then
                Dim VHORASN As Double = 0
                ' Only the first grouped row is used, which covers one start date when the range
                ' holds several.
                VHORASN = Convert.ToDouble(DTCNP.Rows(0)("totalhoras"))

                Dim VHORASP As Double
                If Not Double.TryParse(TextBox2NPI.Text, VHORASP) Then
                    MsgBox("Introduce un numero de horas valido", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                ' For example, 5 booked hours plus 4 requested gives 9. That is over 8, so the
                ' assignment is rejected and the message reports 9 - 8 = 1.
                VHORASN = VHORASN + VHORASP
                ' The Double is compared with the string "8", which VB converts to a number. The
                ' limit is skipped when CliNP is "531" or VarAcceso is "5", "8" or "10".
                If VHORASN > "8" And Not CliNP = "531" And (Not VarAcceso = "5" And Not VarAcceso = "10" And Not VarAcceso = "8") Then
                    Dim VHORASF As Double = 0
                    VHORASF = VHORASN - 8
                    MsgBox("EL TRABAJADOR " & ResTrabajadorNP & " YA TIENE UNA PETICION ASIGNADA EL MISMO DIA Y LA SUMA DE TODO ES DE MAS DE 8 HORAS, SELECCIONA OTRO TRABAJADOR, LE QUEDAN " & VHORASF & " HORAS", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

                Dim VIDC As String
                Dim VNOMCLI As String
                Dim VCAT As String
                Dim VNCC As String
                Dim VNCF As String
                Dim VCPD As String
                Dim VCVS As String
                Dim VDVS As String

                ' These details come from the first row of the broader query. That row may
                ' describe a different booking from the one whose hours were summed.
                VIDC = Convert.ToString(DTDNP.Rows(0)("ID"))
                VNOMCLI = Convert.ToString(DTDNP.Rows(0)("cliente"))
                VCAT = Convert.ToString(DTDNP.Rows(0)("categoria"))
                VNCC = Convert.ToString(DTDNP.Rows(0)("idcliente"))
                VNCF = Convert.ToString(DTDNP.Rows(0)("idcategoria"))
                VCPD = Trim(Convert.ToString(DTDNP.Rows(0)("TIPOCONTRATO")))
                VCVS = Convert.ToString(DTDNP.Rows(0)("HORAS"))
                VDVS = Convert.ToString(DTDNP.Rows(0)("HORASCONTRATO"))

                Dim MIDEMANDA2NP As MsgBoxResult

                ' Yes keeps the worker assigned. No resets the form below.
                MIDEMANDA2NP = MsgBox("EL TRABAJADOR " & ResTrabajadorNP & " YA TIENE UNA PETICION ASIGNADA EL MISMO DIA DE " & VCAT & " EN " & VNOMCLI & ",
                CON " & VCVS & " HORAS ESTE DIA, CON UN CONTRATO DE " & VDVS & " HORAS", MsgBoxStyle.YesNo, "¿SE LA ASIGNAMOS TAMBIEN?")
                If MIDEMANDA2NP = vbNo Then

                    ' Besides the worker fields, this reset sets CantidadNPI to 1, the contract
                    ' type to FIJO/DISCONTINUO and clears both time masks, valorDoble and
                    ' HorasContrato. The early exit leaves ListBox1NPI visible.
                    TextBox7NPI.Text = ""
                    TextBox16NPI.Text = ""
                    Label23.Text = ""
                    ResTrabajadorNP = ""
                    ResTrabajadorTTINP = ""
                    CantidadNPI.Select()
                    ComboBox4NPI.SelectedItem = "FIJO/DISCONTINUO"
                    CantidadNPI.Text = "1"
                    MaskedTextBox2NPI.Text = ""
                    MaskedTextBox1NPI.Text = ""
                    valorDoble = ""
                    HorasContrato = "0"
                    valorDoble = ""
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
            End If

        Else
            ' Declining the first confirmation clears only the worker identity, not the other
            ' inputs.
            TextBox7NPI.Text = ""
            TextBox16NPI.Text = ""
            Label23.Text = ""
            ResTrabajadorNP = ""
            ResTrabajadorTTINP = ""

        End If
        Me.Cursor = Cursors.Default
        ListBox1NPI.Visible = False
    End Sub
    ''' <summary>
    ''' On Enter, the text is upper-cased and the key is consumed. Focus then moves to TextBox4NPI.
    ''' Setting Text fires TextChanged, which can re-run the search and show ListBox2NPI, so it has
    ''' to be hidden after that.
    ''' </summary>
    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1NPI.KeyPress
        If e.KeyChar = Chr(13) Then
            TextBox1NPI.Text = TextBox1NPI.Text.ToUpper
            e.Handled = True
            ActiveControl = TextBox4NPI
            TextBox4NPI.Select()
            ListBox2NPI.Visible = False

        End If
    End Sub
    ''' <summary>
    ''' The search runs on every change once the text has more than 3 characters. It matches any
    ''' location containing the text, and % or _ typed by the user act as SQL wildcards.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1NPI.TextChanged
        TopMost = True
        ' Without a client this message appears on every keystroke.
        If CliNP = "" Then : MsgBox("Selecciona primero un cliente") : Exit Sub : End If
        If Len(TextBox1NPI.Text) > 3 Then
            ListBox2NPI.Visible = True
            Dim sqldirectNP = New SqlCommand("SELECT ID, UBICACION FROM UBICACIONES 
                                        WHERE IDCLIENTE = @cliente AND IDEMPRESA = @empresa AND IDCENTRO = @centro and 
            ubicacion like '%' + @texto + '%'", ConexionPrivavia)
            sqldirectNP.Parameters.AddWithValue("@cliente", CliNP & "")
            sqldirectNP.Parameters.AddWithValue("@empresa", ValorEmpresaNP & "")
            sqldirectNP.Parameters.AddWithValue("@centro", valorCentroNP & "")
            sqldirectNP.Parameters.AddWithValue("@texto", TextBox1NPI.Text)

            Dim dtdirectNP As New DataTable()
            Dim oDAdirectNP As New SqlDataAdapter(sqldirectNP)

            Try
                oDAdirectNP.Fill(dtdirectNP)
            Catch z As Exception
                MsgBox("No se ha podido encontrar la ubicacion", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            ' ValueMember is the location text itself, so SelectedValue gives ListBox2_Click the
            ' name to look up again.
            With ListBox2NPI
                .DataSource = dtdirectNP
                .DisplayMember = "UBICACION"
                .ValueMember = "UBICACION"

                .Text = "SELECCIONA UBICACION"
            End With
            Me.Cursor = Cursors.Default
        End If
        ' The worker list is hidden on any change to the location text, whatever its length.
        ListBox1NPI.Visible = False
    End Sub
    ''' <summary>
    ''' Follows the same pattern as the location search, but it also hides the suggestion list when
    ''' the text is 3 characters or fewer.
    ''' </summary>
    Private Sub TextBox5_TextChanged(sender As Object, e As EventArgs) Handles TextBox5NPI.TextChanged
        TopMost = True
        If CliNP = "" Then : MsgBox("Selecciona primero un cliente") : Exit Sub : End If
        If Len(TextBox5NPI.Text) > 3 Then
            ListBox6NPI.Visible = True
            Dim SQLRESPONSABLE = New SqlCommand("SELECT ID, RESPONSABLE FROM RESPONSABLES 
                                        WHERE IDCLIENTE = @cliente AND IDEMPRESA = @empresa AND IDCENTRO = @centro  and 
            RESPONSABLE like '%' + @texto + '%'", ConexionPrivavia)
            SQLRESPONSABLE.Parameters.AddWithValue("@cliente", CliNP & "")
            SQLRESPONSABLE.Parameters.AddWithValue("@empresa", ValorEmpresaNP & "")
            SQLRESPONSABLE.Parameters.AddWithValue("@centro", valorCentroNP & "")
            SQLRESPONSABLE.Parameters.AddWithValue("@texto", TextBox5NPI.Text)

            Dim dtRESPONSABLE As New DataTable()
            Dim oDARESPONSABLE As New SqlDataAdapter(SQLRESPONSABLE)

            Try
                oDARESPONSABLE.Fill(dtRESPONSABLE)
            Catch z As Exception
                MsgBox("No se ha podido encontrar al responsable", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            With ListBox6NPI
                .DataSource = dtRESPONSABLE
                .DisplayMember = "RESPONSABLE"
                .ValueMember = "RESPONSABLE"

                .Text = "SELECCIONA RESPONSABLE"
            End With
            Me.Cursor = Cursors.Default
        Else
            ListBox6NPI.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Looks up the clicked location again for the current client, company and centre, then stores
    ''' its trimmed name. Writing TextBox1NPI.Text fires its TextChanged search, which shows
    ''' ListBox2NPI again, so the list is hidden last.
    ''' </summary>
    Private Sub ListBox2_Click(sender As Object, e As EventArgs) Handles ListBox2NPI.Click

        ' ResSalon gets the raw selection first. It is replaced by the trimmed value only when the
        ' lookup finds the location, so on a miss it keeps the raw text.
        ResSalon = ListBox2NPI.SelectedValue
        Dim sqldirectSH = New SqlCommand("SELECT UBICACION FROM UBICACIONES WHERE IDCLIENTE = @cliente AND IDEMPRESA = @empresa AND IDCENTRO = @centro AND 
        UBICACION = @ubicacion", ConexionPrivavia)
        sqldirectSH.Parameters.AddWithValue("@cliente", CliNP & "")
        sqldirectSH.Parameters.AddWithValue("@empresa", ValorEmpresaNP & "")
        sqldirectSH.Parameters.AddWithValue("@centro", valorCentroNP & "")
        sqldirectSH.Parameters.AddWithValue("@ubicacion", ListBox2NPI.SelectedValue & "")
        Dim dADISHNP = New SqlDataAdapter(sqldirectSH)
        Dim dtDISHNP = New DataTable
        Try
            dADISHNP.Fill(dtDISHNP)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar la ubicacion", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' A missing row or a NULL name is treated as no locations: a message appears, the list is
        ' hidden and the text box is left unchanged.
        If dtDISHNP.Rows.Count = 0 OrElse IsDBNull(dtDISHNP.Rows(0)("UBICACION")) Then
            MsgBox("ESte cliente no tiene ubicaciones")
            ListBox2NPI.Visible = False
            Me.Cursor = Cursors.Default
            Exit Sub
        Else
            ResSalon = Trim(Convert.ToString(dtDISHNP.Rows(0)("UBICACION")))
            TextBox1NPI.Text = Trim(Convert.ToString(dtDISHNP.Rows(0)("UBICACION")))

        End If

        Me.Cursor = Cursors.Default
        ListBox2NPI.Visible = False
    End Sub

End Class
