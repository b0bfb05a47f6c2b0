' Lets the user search workers by name, pick one, and assign that worker to the Restauracion
' request identified by ResID, or remove the worker from it. Typing in TextBox1 fills ListBox1
' with matching names from the SYDANIA database. Double-clicking a name resolves the worker id
' from that name, loads NIF, social security number and mobile, shows AlertaIncidencia if
' incidents exist, warns about overlapping requests in the same date window, and then writes the
' worker onto the request in the Privavia database. Shared module variables carry the input
' (ResID, Resfechaini, Reshorafin, Resfechafin, HorasDia) and the results (ResTrabajador,
' ResTrabajadorSYDANIA, DNI, NumSS, CONTAA, POSICION).
Imports System.Data.SqlClient

Public Class PonTrabajadorSinContrato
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
    Dim valorDoble = ""
    Dim dtLimpia As New DataTable
    Dim dtLimpia2 As New DataTable
    Dim dt8X As New DataTable
    Dim cadenita = ""
    Dim cadenita2 = ""
    Dim contaCOM3 As Integer = 0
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
    ''' Declared without an As clause, so the property is typed Object.
    ''' </summary>
    Public Property DataGridViewPetMad2

    ''' <summary>
    ''' A search runs only once the text is longer than 3 characters. "Juan" queries the database;
    ''' "Jua" leaves the list unchanged. Only company '1' workers are listed, and only those that
    ''' have an id and are neither structure staff nor blocked.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        TopMost = True
        If Len(TextBox1.Text) > 3 Then
            ' The list is cleared before querying so it shows only the matches for the current
            ' text.
            ListBox1.Items.Clear()
            Dim cn As New SqlConnection(CadenaConexionSYDANIA)
            cn.Open()
            If cn.State = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            End If
            Dim sqlTrab As New SqlCommand("SELECT TRNOMBRECOMPLETO, TRTRABAJADOR FROM TRABAJADOR WHERE (trestructura <> 'S' or trestructura is null) 
            AND (trTRABAJADOR is NOT null)  AND 
            (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trnombrecompleto like N'%' + @nombre + N'%') and trempresa = '1' 
            ORDER BY TRNOMBRECOMPLETO", cn)
            ' The SQL wraps the typed text in % signs, so any name that contains the text matches,
            ' not just names that start with it.
            sqlTrab.Parameters.AddWithValue("@nombre", TextBox1.Text)
            Dim dtTrab As New DataTable
            Dim daTrab As New SqlDataAdapter(sqlTrab)
            daTrab.Fill(dtTrab)
            Dim sCounter As Integer
            ' Only names go into the list, so the double-click handler has to find the worker id
            ' again by exact name.
            For sCounter = 0 To dtTrab.Rows.Count - 1
                ListBox1.Items.Add(dtTrab.Rows(sCounter).Item("TRNOMBRECOMPLETO"))
            Next
            cn.Close()
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Assigns the chosen worker. The list carries only names, so the worker is looked up by exact
    ''' full name. Two or more matches stop with an error, because the id would be ambiguous. No
    ''' match ends the handler without a message.
    ''' </summary>
    Private Sub ListBox1_DoubleClick(sender As Object, e As EventArgs) Handles ListBox1.DoubleClick
        ResTrabajador = ListBox1.SelectedItem

        Dim cn As New SqlConnection(CadenaConexionSYDANIA)
        cn.Open()
        If cn.State = ConnectionState.Open Then
            Me.Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Dim sqlTRA As New SqlCommand("SELECT TRTRABAJADOR FROM TRABAJADOR WHERE (trabajador.trnombrecompleto = @nombre)  
            and trempresa = '1' AND TRTRABAJADOR IS NOT NULL ", cn)
        sqlTRA.Parameters.AddWithValue("@nombre", If(ResTrabajador, ""))
        Dim dt6 As New DataTable
        Dim da6 As New SqlDataAdapter(sqlTRA)
        da6.Fill(dt6)
        If dt6.Rows.Count > 1 Then
            MsgBox("Hay mas trabajadores con el mismo nombre", MsgBoxStyle.Critical)
            cn.Close()
            Me.Cursor = Cursors.Default
            Exit Sub
        ElseIf dt6.Rows.Count = 0 Then
            cn.Close()
            Me.Cursor = Cursors.Default
            Exit Sub
        Else

            ' This id identifies the worker in the later conflict queries and in the UPDATE.
            ResTrabajadorSYDANIA = Convert.ToString(dt6.Rows(0).Item("TRTRABAJADOR"))

            ' Fills the shared DNI, VarTelefMovil and NumSS variables. Row 0 is read directly
            ' because this id was returned by the query just above.
            Dim sqlTRA2 As New SqlCommand("SELECT TRNUMSS,TRNIF,trtelefmovil FROM dbo.Trabajador WHERE TRTRABAJADOR = @idtrabajador  and trempresa = '1' ", cn)
            sqlTRA2.Parameters.AddWithValue("@idtrabajador", ResTrabajadorSYDANIA)
            Dim da7 As New SqlDataAdapter(sqlTRA2)
            Dim dt7 As New DataTable
            da7.Fill(dt7)
            DNI = Convert.ToString(dt7.Rows(0).Item("TRNIF"))
            VarTelefMovil = Convert.ToString(dt7.Rows(0).Item("trtelefmovil"))
            ' Incidents are keyed by social security number, so the incident check runs only when
            ' the worker has one.
            If Not dt7.Rows(0).Item("TRNUMSS") Is DBNull.Value Then
                DNI = Convert.ToString(dt7.Rows(0).Item("TRNIF"))
                NumSS = Convert.ToString(dt7.Rows(0).Item("TRNUMSS"))

                Dim cnTrabajadorSydaNia As New SqlConnection(CadenaConexionSYDANIA)
                Dim cnTrabajadorPrivavia As New SqlConnection(CadenaConexionPrivavia)

                cnTrabajadorPrivavia.Open()
                If cn.State = ConnectionState.Open Then
                    Me.Cursor = Cursors.WaitCursor
                Else
                    MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                End If

                Dim sqlTRA4 As SqlCommand = New SqlCommand(" SELECT FECHA, TIPOINCIDENCIA, DEPARTAMENTO, OBSERVACIONES, CLIENTE, USUARIO
                                        FROM dbo.IncidenciasTrabajador
                                        WHERE SSTRABAJADOR = @numss", cnTrabajadorPrivavia)
                sqlTRA4.Parameters.AddWithValue("@numss", NumSS)
                Dim da4 As SqlDataAdapter = New SqlDataAdapter(sqlTRA4)
                Dim dti As DataTable = New DataTable()
                da4.Fill(dti)
                cnTrabajadorPrivavia.Close()
                ' Any incident row opens the alert modally. When it closes, the assignment flow
                ' continues.
                If dti.Rows.Count > 0 Then
                    AlertaIncidencia.ShowDialog()
                End If
            End If

            ' The SYDANIA connection is done. Everything after this point uses the Privavia
            ' database.
            cn.Close()
            Dim cnV As New SqlConnection(CadenaConexionPrivavia)
            cnV.Open()
            valorDoble = ""

            ' Final confirmation. Answering No closes the connection, restores the cursor and
            ' leaves the request unchanged.
            Dim RESPU8 As MsgBoxResult = MsgBox("SE VA A ASIGNAR A " + ResTrabajador + " A ESTA PETICION", MsgBoxStyle.YesNo, "ESTA SEGURO ?")
            If RESPU8 = vbNo Then cnV.Close() : Me.Cursor = Cursors.Default : Exit Sub
            If RESPU8 = vbYes Then

                ' dt7b holds the worker's open "DIARIO DE CONTRATO" requests in the date window,
                ' with hours summed per start date. A null ESTADO counts as open; states C, F and
                ' P are excluded.
                Dim sqlTRA7 As New SqlCommand("SELECT  idtrabajador, FECHAINICIO, sum(horas) as totalhoras FROM Restauracion WHERE 
                                        idtrabajador = @idtrabajador AND (ESTADO IS NULL OR ( ESTADO <> 'C' and ESTADO <> 'F' AND ESTADO <> 'P')) AND
                                        (tipocontrato = 'DIARIO DE CONTRATO') and  empresa = '1' and
                                         ((FECHAINICIO >= @fechaini and FECHAinicio <= @horafin) or (FECHAfin >= @fechaini and FECHAfin <= @fechafin))
                                        group by idtrabajador, FECHAINICIO,TIPOCONTRATO", cnV)
                sqlTRA7.Parameters.AddWithValue("@idtrabajador", ResTrabajadorSYDANIA)
                sqlTRA7.Parameters.AddWithValue("@fechaini", If(Resfechaini, ""))
                sqlTRA7.Parameters.AddWithValue("@horafin", If(Reshorafin, ""))
                sqlTRA7.Parameters.AddWithValue("@fechafin", If(Resfechafin, ""))
                Dim da7b As New SqlDataAdapter(sqlTRA7)
                Dim dt7b As New DataTable
                da7b.Fill(dt7b)

                ' dt8 uses the same window and state filter but does not filter on contract type.
                ' It returns per-request details for the grid and for the warning message.
                Dim sqlTRA8 As New SqlCommand("SELECT  idtrabajador, FECHAINICIO, id, cliente,categoria,TIPOCONTRATO, sum(horas) as totalhoras, horas, idcliente,idcategoria,horascontrato FROM Restauracion WHERE 
                                        idtrabajador = @idtrabajador AND (ESTADO IS NULL OR ( ESTADO <> 'C' and ESTADO <> 'F' AND ESTADO <> 'P' )) AND  empresa = '1' and
                                         ((FECHAINICIO >= @fechaini and FECHAinicio <= @horafin) or (FECHAfin >= @fechaini and FECHAfin <= @fechafin))
                                        group by idtrabajador, FECHAINICIO, id, cliente,categoria,TIPOCONTRATO, horas,idcliente,idcategoria,horascontrato", cnV)
                sqlTRA8.Parameters.AddWithValue("@idtrabajador", ResTrabajadorSYDANIA)
                sqlTRA8.Parameters.AddWithValue("@fechaini", If(Resfechaini, ""))
                sqlTRA8.Parameters.AddWithValue("@horafin", If(Reshorafin, ""))
                sqlTRA8.Parameters.AddWithValue("@fechafin", If(Resfechafin, ""))
                Dim da8 As New SqlDataAdapter(sqlTRA8)
                Dim dt8 As New DataTable
                da8.Fill(dt8)
                ' A conflict is reported only when dt7b has rows. Overlaps that involve only other
                ' contract types pass with no warning.
                If dt7b.Rows.Count > 0 Then
                    DataGridView1.DataSource = dt8

                    ' Adds this request's HorasDia to the hours already booked that day. For
                    ' example, 4 booked plus 4 new gives 8.
                    Dim horas2 As Double
                    horas2 = Convert.ToDouble(dt7b.Rows(0).Item("totalhoras"))
                    horas2 = horas2 + Convert.ToDouble(HorasDia)
                    ' Any exception while reading row 0 of dt8 or showing the prompt aborts the
                    ' assignment with an error message.
                    Try
                        Dim horascontrato As String = Convert.ToString(dt8.Rows(0).Item("horascontrato"))
                        Dim idpeti As String = Convert.ToString(dt8.Rows(0).Item("ID"))
                        Dim delCli As String = Convert.ToString(dt8.Rows(0).Item("cliente"))
                        Dim delCat As String = Convert.ToString(dt8.Rows(0).Item("categoria"))
                        Dim idcliente As String = Convert.ToString(dt8.Rows(0).Item("idcliente"))
                        Dim idcategoria As String = Convert.ToString(dt8.Rows(0).Item("idcategoria"))
                        Dim tipocontrato As String = Trim(Convert.ToString(dt8.Rows(0).Item("TIPOCONTRATO")))
                        Dim horaspeti As String = Convert.ToString(dt8.Rows(0).Item("HORAS"))
                        ' The prompt shows the first overlapping request's category, client and
                        ' hours. Answering No aborts without updating.
                        Dim Respu9 As MsgBoxResult = MsgBox("EL TRABAJADOR " + ResTrabajador + " YA TIENE UNA PETICION ASIGNADA EL MISMO DIA DE " + delCat + " EN " + delCli + ", CON " + horaspeti + " HORAS ESTE DIA",
                                                       MsgBoxStyle.YesNo, "¿SE LA ASIGNAMOS TAMBIEN?")
                        If Respu9 = vbNo Then
                            cnV.Close()
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                    Catch eD As Exception
                        MsgBox("Error al asignar el doblete a los otros registros", MsgBoxStyle.OkOnly)
                        cnV.Close()
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try
                End If
            Else
                ' Reached when the first confirmation returned neither Yes nor No. The request is
                ' left unchanged.
                cnV.Close()
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            ' The UPDATE is executed through SqlDataAdapter.Fill. Fill runs the command, and dt5
            ' stays empty because the statement returns no rows. The request is reset to
            ' unresolved and unconfirmed, with quantity 1 and the worker's NIF.
            Try
                Dim sqlTRA5 As New SqlCommand("update Restauracion
                                                    set trabajador = @trabajador, 
                                                    idtrabajador = @idtrabajador, 
                                                    resuelta='N', confirmado='N', 
                                                    cantidad = '1',  DNI = @dni
                                                    from Restauracion
                                                    where id = @id ", cnV)
                sqlTRA5.Parameters.AddWithValue("@trabajador", If(ResTrabajador, ""))
                sqlTRA5.Parameters.AddWithValue("@idtrabajador", ResTrabajadorSYDANIA)
                sqlTRA5.Parameters.AddWithValue("@dni", DNI)
                ' ResID selects the single request row. A Nothing value is sent as an empty
                ' string.
                sqlTRA5.Parameters.AddWithValue("@id", If(ResID, ""))
                Dim da5 As New SqlDataAdapter(sqlTRA5)
                Dim dt5 As New DataTable
                da5.Fill(dt5)
            Catch ex As Exception
                MsgBox("Error al asignar el trabajador a la peticion", MsgBoxStyle.OkOnly)
                cnV.Close()
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            cnV.Close()
            Me.Cursor = Cursors.Default
            ' These shared flags are set only when the update succeeds, just before the form
            ' closes.
            CONTAA = 1

            POSICION = 4
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Keeps the form on top and puts focus in the search box so the user can type straight away.
    ''' </summary>
    Private Sub PonTrabajadorSinContrato_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TopMost = True
        TextBox1.Select()
    End Sub

    ''' <summary>
    ''' Removes the worker from request ResID. Worker name, id and DNI are set to null, and resuelta
    ''' and confirmado are set back to 'N'.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim cnV As New SqlConnection(CadenaConexionPrivavia)
        cnV.Open()
        Try
            Dim sqlTRA5 As New SqlCommand("update Restauracion
                                                    set trabajador = null, idtrabajador = null, resuelta='N', confirmado='N', 
                                                    DNI = null
                                                    from Restauracion
                                                    where id = @id ", cnV)
            sqlTRA5.Parameters.AddWithValue("@id", If(ResID, ""))
            Dim da5 As New SqlDataAdapter(sqlTRA5)
            Dim dt5 As New DataTable
            da5.Fill(dt5)

            ' Clears the shared worker name and id so later code does not see the previous
            ' selection.
            ResTrabajador = ""
            ResTrabajadorSYDANIA = ""

        Catch ex As Exception
            ' On failure the form stays open, so the user can try again or close it.
            MsgBox("Error al asignar el trabajador a la peticion", MsgBoxStyle.OkOnly)
            cnV.Close()
            Exit Sub
        End Try
        cnV.Close()
        Me.Close()
    End Sub
End Class
