' Searches active workers of company '1' by name and assigns the one picked to every Restauracion
' row that shares the parent id in ResIDPadre. Typing fills ListBox1 with matching names.
' Double-clicking a name resolves it to a single worker code and reads the worker's NIF and social
' security number. It then shows AlertaIncidencia if incidences exist, warns if the worker already
' has open hours in the same period, and writes the worker onto the rows. CheckBox1 does the
' reverse and clears the worker from those rows. Data flows through variables such as ResIDPadre,
' Resfechaini, Reshorafin, Resfechafin, HorasDia, ResTrabajador and DNI rather than parameters, so
' the request values must be set before the form is used.
Imports System.Data.SqlClient

Public Class PonTrabajador

    Dim dt As New DataTable
    Dim dtW As New DataTable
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
    ''' <summary>
    ''' Sent as the DOBLA value when rows are assigned; ListBox1_DoubleClick resets it just before
    ''' asking for confirmation, so no earlier value carries over.
    ''' </summary>
    Dim valorDoble As Object = ""
    Dim dtLimpia As New DataTable
    Dim dtLimpia2 As New DataTable
    Dim dt8X As New DataTable

    Dim cadenita As Object = ""
    Dim cadenita2 As Object = ""

    Dim contaCOM3 As Integer = 0

    Dim SePuedeMod As String
    Dim VERD As Object
    Dim VERD2 As Object
    Dim contaCOM2 As Integer = 0
    Dim contaCOM2B As Integer = 0
    Dim contaCOM2C As Integer = 0
    Dim cell As DataGridViewCheckBoxCell
    Public Property DataGridViewPetMad2

    Dim FECHAPETI As String
    Dim FechaSalida2 As String
    Dim totalMarca As Double = 0
    Dim totalConf As Double = 0
    Dim totalSin As Double = 0
    Dim totalLpz As Double = 0
    Dim CODI As Object = ""

    ''' <summary>
    ''' The search runs only when the text is longer than three characters: "Garc" (4) queries the
    ''' database, while "Gar" (3) does nothing and leaves the previous list showing. The LIKE with
    ''' wildcards on both sides matches the text anywhere in the full name. Workers flagged as
    ''' structure ('S'), blocked workers and rows without a worker code are excluded, and results
    ''' are sorted by name.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        Me.TopMost = True
        If Len(Me.TextBox1.Text) > 3 Then
            ListBox1.Items.Clear()
            Dim objConexionVT As SqlConnection = New SqlConnection(CadenaConexionSYDANIA)
            objConexionVT.Open()
            If objConexionVT.State() = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            End If

            Dim Comando As SqlCommand = New SqlCommand("SELECT TRNOMBRECOMPLETO, TRTRABAJADOR FROM TRABAJADOR WHERE (trestructura <> 'S' or trestructura is null) AND (trTRABAJADOR is NOT null)  AND 
                                      (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trnombrecompleto like N'%' + @nombre + N'%') and trempresa = '1' ORDER BY TRNOMBRECOMPLETO", objConexionVT)
            Comando.Parameters.AddWithValue("@nombre", Me.TextBox1.Text)
            ' This local table shadows the field of the same name, so each search starts from an
            ' empty table.
            Dim dt As New DataTable
            Dim da As New SqlDataAdapter(Comando)
            da.Fill(dt)
            Dim i As Integer
            For i = 0 To dt.Rows.Count - 1
                ListBox1.Items.Add(dt.Rows(i).Item("TRNOMBRECOMPLETO"))
            Next
            objConexionVT.Close()
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' The list holds only names, so the selected name has to be turned back into a worker code
    ''' before anything is written. Every later step depends on ResTrabajador and
    ''' ResTrabajadorSYDANIA set here.
    ''' </summary>
    Private Sub ListBox1_DoubleClick(sender As Object, e As EventArgs) Handles ListBox1.DoubleClick
        ResTrabajador = CStr(ListBox1.SelectedItem)
        Dim objConexionVT As SqlConnection = New SqlConnection(CadenaConexionSYDANIA)
        objConexionVT.Open()
        If objConexionVT.State() = ConnectionState.Open Then
            Me.Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If

        Dim Comando As SqlCommand = New SqlCommand("SELECT TRTRABAJADOR FROM TRABAJADOR WHERE (trabajador.trnombrecompleto = @nombre) " &
                                                    " and trempresa = '1' AND TRTRABAJADOR IS NOT NULL ", objConexionVT)
        Comando.Parameters.AddWithValue("@nombre", If(ResTrabajador, ""))
        Dim dt As New DataTable
        Dim da As New SqlDataAdapter(Comando)
        da.Fill(dt)
        ' Names are not unique. With two or more matches the worker cannot be identified, so the
        ' assignment stops. With no match it ends silently and the form stays open.
        If dt.Rows.Count > 1 Then
            MsgBox("Hay mas trabajadores con el mismo nombre", MsgBoxStyle.Critical)
            objConexionVT.Close()
            Me.Cursor = Cursors.Default
            Exit Sub
        ElseIf dt.Rows.Count = 0 Then
            objConexionVT.Close()
            Me.Cursor = Cursors.Default
            Exit Sub
        Else
            ResTrabajadorSYDANIA = Convert.ToString(dt.Rows(0).Item("TRTRABAJADOR"))

            ' The worker code comes from the query just above with the same company filter, so
            ' Rows(0) is expected to exist here.
            Dim Comando2 As SqlCommand = New SqlCommand("SELECT TRNUMSS,TRNIF FROM dbo.Trabajador WHERE TRTRABAJADOR = @trabajador " &
                                                        " and trempresa = '1' ", objConexionVT)
            Comando2.Parameters.AddWithValue("@trabajador", ResTrabajadorSYDANIA)
            Dim da2 As New SqlDataAdapter(Comando2)
            Dim dt2 As New DataTable
            da2.Fill(dt2)
            DNI = Convert.ToString(dt2.Rows(0).Item("TRNIF"))
            ' IncidenciasTrabajador is keyed by social security number, so the incidence check is
            ' only made when one is stored. Without it, the flow goes straight to confirmation and
            ' DNI still holds the NIF.
            If Not IsDBNull(dt2.Rows(0).Item("TRNUMSS")) Then
                DNI = Convert.ToString(dt2.Rows(0).Item("TRNIF"))
                NumSS = Convert.ToString(dt2.Rows(0).Item("TRNUMSS"))

                Dim objConexionVT01 As SqlConnection = New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
                Dim objConexionVT02 As SqlConnection = New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
                objConexionVT01.Open()
                objConexionVT02.Open()
                If objConexionVT.State() = ConnectionState.Open Then
                    Me.Cursor = Cursors.WaitCursor
                Else
                    MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                End If

                Dim ComandoINC As New SqlCommand(" SELECT FECHA, TIPOINCIDENCIA, DEPARTAMENTO, OBSERVACIONES, CLIENTE, USUARIO
                                        FROM dbo.IncidenciasTrabajador
                                        WHERE SSTRABAJADOR = @numss", objConexionVT02)
                ComandoINC.Parameters.AddWithValue("@numss", NumSS)
                Dim daINC As New SqlDataAdapter(ComandoINC)
                Dim dtINC As New DataTable
                daINC.Fill(dtINC)
                objConexionVT02.Close()
                objConexionVT01.Close()

                If dtINC.Rows.Count > 0 Then
                    ' The alert is modal and only informs the user. When it closes, the assignment
                    ' continues whatever was chosen in it.
                    AlertaIncidencia.ShowDialog()
                End If
            End If

            objConexionVT.Close()
            Dim objConexionVTX As SqlConnection = New SqlConnection(CadenaConexionPrivavia)
            objConexionVTX.Open()
            valorDoble = ""
            ' Answering No takes the Else branch further down, which closes the connection and
            ' leaves the form open without changing any row.
            Dim RESPU As MsgBoxResult = MsgBox("SE VA A ASIGNAR A " & ResTrabajador & " A ESTA PETICION", MsgBoxStyle.YesNo, "ESTA SEGURO ?")
            Dim RESPUB As MsgBoxResult
            If RESPU = MsgBoxResult.Yes Then
                ' Sums the worker's hours on open rows, meaning ESTADO is null or not C, F or P,
                ' whose contract type is 'DIARIO DE CONTRATO'. A row overlaps when its start lies
                ' between @fechaini and @horafin or its end lies between @fechaini and @fechafin.
                ' The sum is grouped by start date.
                Dim Comando7 As New SqlCommand("SELECT  idtrabajador, FECHAINICIO, sum(horas) as totalhoras FROM Restauracion WHERE 
                                        idtrabajador = @idtrabajador AND (ESTADO IS NULL OR ( ESTADO <> 'C' and ESTADO <> 'F' AND ESTADO <> 'P')) AND
                                        (tipocontrato = 'DIARIO DE CONTRATO') and  empresa = '1' and
                                         ((FECHAINICIO >= @fechaini and FECHAinicio <= @horafin) or (FECHAfin >= @fechaini and FECHAfin <= @fechafin))
                                        group by idtrabajador, FECHAINICIO,TIPOCONTRATO", objConexionVTX)
                Comando7.Parameters.AddWithValue("@idtrabajador", ResTrabajadorSYDANIA)
                Comando7.Parameters.AddWithValue("@fechaini", If(Resfechaini, ""))
                Comando7.Parameters.AddWithValue("@horafin", If(Reshorafin, ""))
                Comando7.Parameters.AddWithValue("@fechafin", If(Resfechafin, ""))
                Dim da7 As New SqlDataAdapter(Comando7)
                Dim dtDIAR As New DataTable
                da7.Fill(dtDIAR)

                ' Uses the same overlap and state filter as Comando7 but without the contract-type
                ' condition. It returns one row per request with client, category and hours, so
                ' its rows are a superset of the ones counted above.
                Dim Comando8 As New SqlCommand("SELECT  idtrabajador, FECHAINICIO, id, cliente,categoria,TIPOCONTRATO, sum(horas) as totalhoras, horas, idcliente,idcategoria,horascontrato FROM Restauracion WHERE 
                                        idtrabajador = @idtrabajador AND (ESTADO IS NULL OR ( ESTADO <> 'C' and ESTADO <> 'F' AND ESTADO <> 'P' )) AND  empresa = '1' and
                                         ((FECHAINICIO >= @fechaini and FECHAinicio <= @horafin) or (FECHAfin >= @fechaini and FECHAfin <= @fechafin))
                                        group by idtrabajador, FECHAINICIO, id, cliente,categoria,TIPOCONTRATO, horas,idcliente,idcategoria,horascontrato", objConexionVTX)
                Comando8.Parameters.AddWithValue("@idtrabajador", ResTrabajadorSYDANIA)
                Comando8.Parameters.AddWithValue("@fechaini", If(Resfechaini, ""))
                Comando8.Parameters.AddWithValue("@horafin", If(Reshorafin, ""))
                Comando8.Parameters.AddWithValue("@fechafin", If(Resfechafin, ""))
                Dim da8 As New SqlDataAdapter(Comando8)
                Dim dtDOBLE As New DataTable
                da8.Fill(dtDOBLE)

                ' Only an overlap with a daily-contract row triggers the double-booking question.
                ' The detailed overlaps are shown in DataGridView1 so the user can see them.
                If dtDIAR.Rows.Count > 0 Then
                    DataGridView1.DataSource = dtDOBLE
                    Dim HORAS11 As Double = Convert.ToDouble(dtDIAR.Rows(0).Item("totalhoras"))
                    HORAS11 = HORAS11 + Convert.ToDouble(HorasDia)
                    ' The details come from the first overlapping row. For example, a worker
                    ' already holding 4 hours as waiter at another client gets a message naming
                    ' that category, client and "4 HORAS". Answering No closes the connection and
                    ' stops. Any failure while reading the row also aborts before the update.
                    Try
                        Dim hh As String = Convert.ToString(dtDOBLE.Rows(0).Item("horascontrato"))
                        Dim id As String = Convert.ToString(dtDOBLE.Rows(0).Item("ID"))
                        Dim cliente As String = Convert.ToString(dtDOBLE.Rows(0).Item("cliente"))
                        Dim categoria As String = Convert.ToString(dtDOBLE.Rows(0).Item("categoria"))
                        Dim idcliente As String = Convert.ToString(dtDOBLE.Rows(0).Item("idcliente"))
                        Dim idcategoria As String = Convert.ToString(dtDOBLE.Rows(0).Item("idcategoria"))
                        Dim tipocontrato As String = Trim(Convert.ToString(dtDOBLE.Rows(0).Item("TIPOCONTRATO")))
                        Dim horas As String = Convert.ToString(dtDOBLE.Rows(0).Item("HORAS"))
                        RESPUB = MsgBox("EL TRABAJADOR " & ResTrabajador & " YA TIENE UNA PETICION ASIGNADA EL MISMO DIA DE " & categoria & " EN " & cliente & ", CON " & horas & " HORAS ESTE DIA", MsgBoxStyle.YesNo, "¿SE LA ASIGNAMOS TAMBIEN?")
                        If RESPUB = MsgBoxResult.No Then
                            objConexionVTX.Close()
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                    Catch ex As Exception
                        MsgBox("Error al asignar el doblete a los otros registros")
                        objConexionVTX.Close()
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try


                End If
            Else
                objConexionVTX.Close()
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            ' Every row sharing the parent id gets the same worker, code and DNI. The update also
            ' sets resuelta and confirmado back to 'N' and cantidad to '1', so a reassignment must
            ' be confirmed again. Fill on the adapter simply executes the statement.
            Try
                Dim Comando3 As New SqlCommand("update Restauracion
                                                    set trabajador = @trabajador, idtrabajador = @idtrabajador, resuelta='N', confirmado='N', 
                                                    cantidad = '1', DOBLA = @dobla, DNI = @dni
                                                    from Restauracion
                                                    where idPADRE = @idpadre ", objConexionVTX)
                Comando3.Parameters.AddWithValue("@trabajador", ResTrabajador)
                Comando3.Parameters.AddWithValue("@idtrabajador", ResTrabajadorSYDANIA)
                Comando3.Parameters.AddWithValue("@dobla", valorDoble)
                Comando3.Parameters.AddWithValue("@dni", DNI)
                Comando3.Parameters.AddWithValue("@idpadre", If(ResIDPadre, ""))
                Dim da3 As New SqlDataAdapter(Comando3)
                Dim dt3 As New DataTable
                da3.Fill(dt3)
            Catch ex As Exception
                ' On failure no row is changed and the form stays open, so the user can pick the
                ' same or another name again.
                MsgBox("Error al asignar el trabajador a la peticion")
                objConexionVTX.Close()
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            objConexionVTX.Close()
            Me.Cursor = Cursors.Default
            ' CONTAA and POSICION are set only after a successful update, so the caller can tell
            ' this path from a cancelled one. The worker variables are cleared so a later opening
            ' of the form starts without a selected worker.
            CONTAA = 1
            POSICION = 4
            ResTrabajadorSYDANIA = ""
            ResTrabajador = ""
            DNI = "0"
            Me.Close()
        End If


    End Sub


    ''' <summary>
    ''' Staying on top keeps the form above the calling window. Focus goes to the search box so
    ''' typing starts the name search at once.
    ''' </summary>
    Private Sub PonTrabajador_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.TopMost = True
        Me.TextBox1.Select()
    End Sub

    ''' <summary>
    ''' Runs on any change of the check state, whether checking or unchecking. It removes the
    ''' worker, worker code and DNI from all rows of the parent id and sets resuelta and confirmado
    ''' to 'N'.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        Dim objConexionVTX As SqlConnection = New SqlConnection(CadenaConexionPrivavia)
        objConexionVTX.Open()
        Try
            Dim Comando3 As New SqlCommand("update Restauracion
                                                    set trabajador = null, idtrabajador = null, resuelta='N', confirmado='N', 
                                                    DNI = null
                                                    from Restauracion
                                                    where idPADRE = @idpadre ", objConexionVTX)
            Comando3.Parameters.AddWithValue("@idpadre", If(ResIDPadre, ""))
            Dim da3 As New SqlDataAdapter(Comando3)
            Dim dt3 As New DataTable
            da3.Fill(dt3)
        Catch ex As Exception
            MsgBox("Error al asignar el trabajador a la peticion")
            Exit Sub
        Finally
            objConexionVTX.Close()
        End Try
        Me.Close()

    End Sub
End Class
