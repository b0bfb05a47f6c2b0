''' <summary>
''' A search-and-assign form for a worker on one Restauracion request. Typing in TextBox1 lists
''' matching workers from the SYDANIA database in ListBox1, each as an eight-digit id, a space and
''' the name. Double-clicking an entry reads that worker's NIF, phone and social security number,
''' shows AlertaIncidencia when recorded incidents exist, asks for confirmation, warns about other
''' open requests in the date window held in Resfechaini, Reshorafin and Resfechafin, and then
''' writes the worker onto the row whose id is VatIDPC. Button1 instead clears the worker from the
''' row whose id is ResID.
''' </summary>
Public Class PonTrabajadorPC
    Dim dt As New Data.DataTable
    Dim dtW As New Data.DataTable
    Dim dt8 As New DataTable
    Dim dtX As New DataTable
    Dim dt4 As New DataTable
    Dim dt4b As New DataTable
    Dim dt4c As New DataTable
    Dim suma As Integer = 0
    Dim suma2 As Integer = 0
    Dim Confirma As New DataGridViewCheckBoxColumn
    Dim BotConfirma As New DataGridViewButtonColumn
    Dim BotASIGNAR As New DataGridViewButtonColumn
    Dim BotMODIFICAR As New DataGridViewButtonColumn
    Dim BotELIMINAR As New DataGridViewButtonColumn
    Dim TotalHoras As New DataGridViewTextBoxColumn
    Dim valorDoble = ""
    Dim dtLimpia As New DataTable
    Dim dtLimpia2 As New DataTable
    Dim dt8X As New DataTable
    Dim cadenita = ""
    Dim cadenita2 = ""
    Dim contaCOM3 As Integer = 0
    Public Property DataGridViewPetMad2
    Dim SePuedeMod As String
    Dim VERD
    Dim VERD2
    Dim contaCOM2 As Integer = 0
    Dim contaCOM2B As Integer = 0
    Dim contaCOM2C As Integer = 0
    Dim cell As DataGridViewCheckBoxCell
    Dim FECHAPETI As String
    Dim FechaSalida2 As String
    Dim totalMarca As Double = 0
    Dim totalConf As Double = 0
    Dim totalSin As Double = 0
    Dim totalLpz As Double = 0
    Dim CODI = ""

    ''' <summary>
    ''' Concatenating with an empty string turns Nothing into "" and any other value into its string
    ''' form, so every SQL parameter in this form is sent as a string.
    ''' </summary>
    Private Shared Function ValorSql(valor As Object) As String
        Return "" & valor
    End Function

    ''' <summary>
    ''' Runs a search on every keystroke once the text is longer than three characters, so "Juan"
    ''' searches but "Jua" does not.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        Me.TopMost = True
        If Len(TextBox1.Text) > 3 Then
            ' Clears the earlier results so the list shows only the matches for the current text.
            ListBox1.Items.Clear()
            Dim conection21 As SqlClient.SqlConnection = New SqlClient.SqlConnection(CadenaConexionSYDANIA)
            conection21.Open()
            If conection21.State = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            End If
            ' Pads the worker id with leading zeros to eight characters, so 123 becomes
            ' "00000123". It excludes structure rows, rows without an id and blocked workers, and
            ' keeps only company '1'. The name must contain the typed text, and any % or _ the
            ' user types acts as a LIKE wildcard.
            Dim conexTraba As New SqlClient.SqlCommand("SELECT replicate ('0',(8 - len(TRTRABAJADOR))) + 
        convert(varchar, TRTRABAJADOR) as TRTRABAJADOR,TRNOMBRECOMPLETO FROM TRABAJADOR WHERE (trestructura <> 'S' 
        or trestructura is null) AND (trTRABAJADOR is NOT null)  AND 
        (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trnombrecompleto like N'%' + @nombre + '%') 
        and trempresa = '1' ORDER BY TRNOMBRECOMPLETO", conection21)
            conexTraba.Parameters.AddWithValue("@nombre", ValorSql(TextBox1.Text))
            Dim dataTraba As New DataTable
            Dim adapTraba As New SqlClient.SqlDataAdapter(conexTraba)
            adapTraba.Fill(dataTraba)
            ' Each list entry is the padded id, one space and the full name, which is the layout
            ' ListBox1_DoubleClick takes apart by position.
            For i As Integer = 0 To dataTraba.Rows.Count - 1
                ListBox1.Items.Add(dataTraba.Rows(i)("TRTRABAJADOR") & " " & dataTraba.Rows(i)("TRNOMBRECOMPLETO"))
            Next
            conection21.Close()
            Me.Cursor = Cursors.Default

        End If
    End Sub

    Private Sub ListBox1_DoubleClick(sender As Object, e As EventArgs) Handles ListBox1.DoubleClick
        ' Relies on the eight-character id: "00000123 PEREZ, ANA" gives the id "00000123" and,
        ' through the next line, the name "PEREZ, ANA".
        ResTrabajadorSYDANIA = Mid(CType(ListBox1.SelectedItem, String), 1, 8)
        ' The name follows the separating space at character 9.
        ResTrabajador = Mid(CType(ListBox1.SelectedItem, String), 10)

        Dim conection21 As SqlClient.SqlConnection = New SqlClient.SqlConnection(CadenaConexionSYDANIA)
        conection21.Open()
        If conection21.State = ConnectionState.Open Then
            Me.Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Dim cmdTrabajador As New SqlClient.SqlCommand("SELECT TRNUMSS,TRNIF,trtelefmovil FROM dbo.Trabajador 
        WHERE TRTRABAJADOR = @idtrabajador  and trempresa = '1' ", conection21)
        cmdTrabajador.Parameters.AddWithValue("@idtrabajador", ValorSql(ResTrabajadorSYDANIA))
        Dim daTrabajador As New SqlClient.SqlDataAdapter(cmdTrabajador)
        Dim dtTrabajador As New DataTable
        daTrabajador.Fill(dtTrabajador)
        ' An id with no worker row for company '1' ends the handler with nothing assigned.
        If dtTrabajador.Rows.Count = 0 Then
            conection21.Close()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' DNI and the mobile number are set before the null check, so they are filled even for a
        ' worker with no social security number.
        DNI = Convert.ToString(dtTrabajador.Rows(0)("TRNIF"))
        VarTelefMovil = Convert.ToString(dtTrabajador.Rows(0)("trtelefmovil"))
        ' A worker without a social security number skips the incident lookup.
        If IsDBNull(dtTrabajador.Rows(0)("TRNUMSS")) Then
        Else
            DNI = Convert.ToString(dtTrabajador.Rows(0)("TRNIF"))
            NumSS = Convert.ToString(dtTrabajador.Rows(0)("TRNUMSS"))
            Dim cnTrabajadorSydaNia As SqlClient.SqlConnection = New SqlClient.SqlConnection(CadenaConexionSYDANIA)
            Dim cnTrabajadorPrivavia As SqlClient.SqlConnection = New SqlClient.SqlConnection(CadenaConexionPrivavia)
            cnTrabajadorSydaNia.Open()
            cnTrabajadorPrivavia.Open()
            If conection21.State = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            End If
            ' Incidents are stored in the Privavia database and keyed by social security number,
            ' not by worker id.
            Dim ComandoINC As New SqlClient.SqlCommand(" SELECT FECHA, TIPOINCIDENCIA, DEPARTAMENTO, OBSERVACIONES, CLIENTE, USUARIO
                                        FROM dbo.IncidenciasTrabajador
                                        WHERE SSTRABAJADOR = @numss", cnTrabajadorPrivavia)
            ComandoINC.Parameters.AddWithValue("@numss", ValorSql(NumSS))
            Dim daINC As New SqlClient.SqlDataAdapter(ComandoINC)
            Dim dtINC As New DataTable
            daINC.Fill(dtINC)
            cnTrabajadorPrivavia.Close()
            cnTrabajadorSydaNia.Close()
            ' Any incident row opens the alert modally; the assignment continues after the alert
            ' closes.
            If dtINC.Rows.Count() > 0 Then
                AlertaIncidencia.ShowDialog()
            End If
        End If
        ' The rest of the handler works only on the Privavia database through conection22.
        conection21.Close()
        Dim conection22 As SqlClient.SqlConnection = New SqlClient.SqlConnection(CadenaConexionPrivavia)
        conection22.Open()
        valorDoble = ""
        Dim respuuestaHOY As MsgBoxResult = MsgBox("SE VA A ASIGNAR A " & ResTrabajador & " A ESTA PETICION", MsgBoxStyle.YesNo, "ESTA SEGURO ?")
        ' Answering No closes the connection and leaves the request unchanged.
        If respuuestaHOY = MsgBoxResult.No Then conection22.Close() : Me.Cursor = Cursors.Default : Exit Sub
        If respuuestaHOY = MsgBoxResult.Yes Then
            ' Totals the hours per start date of this worker's open requests with contract type
            ' 'DIARIO DE CONTRATO'. Open means a state that is null or not C, F or P. A request
            ' overlaps when its start lies between @fechaini and @horafin, or its end lies between
            ' @fechaini and @fechafin.
            Dim conexTrabaPC As New SqlClient.SqlCommand("SELECT  idtrabajador, FECHAINICIO, sum(horas) as totalhoras FROM Restauracion WHERE 
                                        idtrabajador = @idtrabajador AND (ESTADO IS NULL OR ( ESTADO <> 'C' and ESTADO <> 'F' AND ESTADO <> 'P')) AND
                                        (tipocontrato = 'DIARIO DE CONTRATO') and  empresa = '1' and
                                         ((FECHAINICIO >= @fechaini and FECHAinicio <= @horafin) or (FECHAfin >= @fechaini and FECHAfin <= @fechafin))
                                        group by idtrabajador, FECHAINICIO,TIPOCONTRATO", conection22)
            conexTrabaPC.Parameters.AddWithValue("@idtrabajador", ValorSql(ResTrabajadorSYDANIA))
            conexTrabaPC.Parameters.AddWithValue("@fechaini", ValorSql(Resfechaini))
            conexTrabaPC.Parameters.AddWithValue("@horafin", ValorSql(Reshorafin))
            conexTrabaPC.Parameters.AddWithValue("@fechafin", ValorSql(Resfechafin))
            Dim dataTrabaPC As New DataTable
            Dim adapTrabaPC As New SqlClient.SqlDataAdapter(conexTrabaPC)
            adapTrabaPC.Fill(dataTrabaPC)

            ' Uses the same worker, state and date filters but any contract type, and returns one
            ' detailed row per request for the warning text and for DataGridView1.
            Dim conexTrabaPC3 As New SqlClient.SqlCommand("SELECT  idtrabajador, FECHAINICIO, id, cliente,categoria,TIPOCONTRATO, sum(horas) as totalhoras, horas, idcliente,idcategoria,horascontrato FROM Restauracion WHERE 
                                        idtrabajador = @idtrabajador AND (ESTADO IS NULL OR ( ESTADO <> 'C' and ESTADO <> 'F' AND ESTADO <> 'P' )) AND  empresa = '1' and
                                         ((FECHAINICIO >= @fechaini and FECHAinicio <= @horafin) or (FECHAfin >= @fechaini and FECHAfin <= @fechafin))
                                        group by idtrabajador, FECHAINICIO, id, cliente,categoria,TIPOCONTRATO, horas,idcliente,idcategoria,horascontrato", conection22)
            conexTrabaPC3.Parameters.AddWithValue("@idtrabajador", ValorSql(ResTrabajadorSYDANIA))
            conexTrabaPC3.Parameters.AddWithValue("@fechaini", ValorSql(Resfechaini))
            conexTrabaPC3.Parameters.AddWithValue("@horafin", ValorSql(Reshorafin))
            conexTrabaPC3.Parameters.AddWithValue("@fechafin", ValorSql(Resfechafin))
            Dim dataTrabaPC3 As New DataTable
            Dim adapTrabaPC3 As New SqlClient.SqlDataAdapter(conexTrabaPC3)
            adapTrabaPC3.Fill(dataTrabaPC3)

            ' Only a 'DIARIO DE CONTRATO' overlap triggers the warning. Because the second query's
            ' filter includes the first one's, its row 0 exists whenever this branch runs, though
            ' it may describe a request of another contract type.
            If dataTrabaPC.Rows.Count > 0 Then
                DataGridView1.DataSource = dataTrabaPC3
                ' Adds this request's hours to the first group's booked hours: 4 already booked
                ' plus HorasDia of 6 gives 10.
                Dim sumaHOY As Double = Convert.ToDouble(dataTrabaPC.Rows(0)("totalhoras"))
                sumaHOY = sumaHOY + Convert.ToDouble(HorasDia)
                ' Any failure while reading the detail row or asking the user ends the handler
                ' before the update, with the connection closed.
                Try
                    Dim valorHorComa = Convert.ToString(dataTrabaPC3.Rows(0)("horascontrato"))
                    Dim valorID = Convert.ToString(dataTrabaPC3.Rows(0)("ID"))
                    Dim valorCLI = Convert.ToString(dataTrabaPC3.Rows(0)("cliente"))
                    Dim valorCAT = Convert.ToString(dataTrabaPC3.Rows(0)("categoria"))
                    Dim valorIDCLI = Convert.ToString(dataTrabaPC3.Rows(0)("idcliente"))
                    Dim valorIDCAT = Convert.ToString(dataTrabaPC3.Rows(0)("idcategoria"))
                    Dim tipocontrato = Trim(Convert.ToString(dataTrabaPC3.Rows(0)("TIPOCONTRATO")))
                    Dim valorHOR = Convert.ToString(dataTrabaPC3.Rows(0)("HORAS"))
                    ' The user has to approve the double booking explicitly; No leaves the request
                    ' unassigned.
                    Dim respuuestaHOY3 As MsgBoxResult = MsgBox("EL TRABAJADOR " & ResTrabajador & " YA TIENE UNA PETICION ASIGNADA EL MISMO DIA DE " & valorCAT & " EN " & valorCLI & ", CON " & valorHOR & " HORAS ESTE DIA", MsgBoxStyle.YesNo, "¿SE LA ASIGNAMOS TAMBIEN?")
                    If respuuestaHOY3 = MsgBoxResult.No Then

                        conection22.Close()
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                    Dim iaa As Integer = 0
                Catch ex As Exception
                    MsgBox("Error al asignar el doblete a los otros registros")
                    conection22.Close()
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
            End If
        Else
            ' Reached for any answer other than Yes, and it exits without changes.
            conection22.Close()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        Try

            ' Writes the worker's name, id and DNI onto the request and resets resuelta and
            ' confirmado to 'N' with cantidad '1'. Filling the adapter is what executes the
            ' update, and dt3 receives no rows.
            Dim Comando3 As New SqlClient.SqlCommand("update Restauracion
                                       set trabajador = @trabajador, idtrabajador = @idtrabajador, 
                                       resuelta='N', confirmado='N', cantidad = '1',  DNI = @dni
                                       from Restauracion where id = @id ", conection22)
            Comando3.Parameters.AddWithValue("@trabajador", ValorSql(ResTrabajador))
            Comando3.Parameters.AddWithValue("@idtrabajador", ValorSql(ResTrabajadorSYDANIA))
            Comando3.Parameters.AddWithValue("@dni", ValorSql(DNI))
            Comando3.Parameters.AddWithValue("@id", ValorSql(VatIDPC))
            Dim da3 As New SqlClient.SqlDataAdapter(Comando3)
            Dim dt3 As New DataTable
            da3.Fill(dt3)
        Catch ex As Exception
            MsgBox("Error al asignar el trabajador a la peticion")
            conection22.Close()
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        conection22.Close()
        Me.Cursor = Cursors.Default
        ' Results are handed back through shared values. The caller reads SYDANIATraPC and NomTraPC
        ' once the form closes.
        CONTAA = 1
        POSICION = 4
        SYDANIATraPC = ResTrabajadorSYDANIA
        NomTraPC = ResTrabajador
        ' Clears the shared search values once they have been copied into SYDANIATraPC and
        ' NomTraPC, so the next use of the form does not find a stale selection.
        ResTrabajadorSYDANIA = ""
        ResTrabajador = ""
        Me.Close()
        ' Closing the form does not stop this method, so VarDeVuelta is still set to 1 after
        ' Me.Close().
        VarDeVuelta = 1

    End Sub

    ''' <summary>
    ''' Keeps the form above other windows and puts the cursor in the search box, so the user can
    ''' start typing at once.
    ''' </summary>
    Private Sub PonTrabajadorPC_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.TopMost = True

        Me.TextBox1.Select()
    End Sub

    ''' <summary>
    ''' Unassigns the request identified by ResID: the worker name and DNI become null, idtrabajador
    ''' becomes '0' and both flags become 'N'. Unlike a double-click assignment, it sets none of the
    ''' shared return values.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim cnTrabajadorPrivavia As SqlClient.SqlConnection = New SqlClient.SqlConnection(CadenaConexionPrivavia)
        cnTrabajadorPrivavia.Open()
        Try
            Dim trabaPCBIS As New SqlClient.SqlCommand("update Restauracion
                                                    set trabajador = null, idtrabajador = '0', resuelta='N', confirmado='N', 
                                                    DNI = null
                                                    from Restauracion
                                                    where id = @id ", cnTrabajadorPrivavia)
            trabaPCBIS.Parameters.AddWithValue("@id", ValorSql(ResID))
            Dim trabaPCBIS2 As New SqlClient.SqlDataAdapter(trabaPCBIS)
            Dim dataTrabaaPCBIS As New DataTable
            trabaPCBIS2.Fill(dataTrabaaPCBIS)
        Catch ex As Exception
            MsgBox("Error al asignar el trabajador a la peticion")
            Exit Sub
        Finally
            cnTrabajadorPrivavia.Close()
        End Try
        Me.Close()
    End Sub
End Class
