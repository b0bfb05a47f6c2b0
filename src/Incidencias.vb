' A Windows Forms screen that lists, records and deletes incidents for one worker, identified by
' the module-level NumSS, in the IncidenciasTrabajador table. The company combo decides which
' branches are offered. The company and branch selections become the codes empresaIncidencia and
' centroIncidencia, which scope the client search by name (TextBox8NPII with ListBox3NPII) and by
' code (TextBox11NPII). The checkboxes set the TIPO and DEP fields that the save button reads
' after checking every field is filled in. Save and delete both finish by reloading the worker's
' incidents into DataGridViewInci, so the grid always reflects the database after each change.
Imports System.Data.SqlClient

Public Class Incidencias

    ''' <summary>
    ''' Department of the incident. It holds the value of the department checkbox clicked last and
    ''' is only set by the CheckBox4I and CheckBox5I handlers.
    ''' </summary>
    Dim DEP As String
    Dim CLI As String
    Dim CLIID As String
    Dim FECHAIN As Date
    Dim FECHAMOD As Date
    Dim CATEGO As String
    ''' <summary>
    ''' Incident type written on save. Load sets it to "Comentarío", and after that each type
    ''' checkbox handler overwrites it with its own value.
    ''' </summary>
    Dim TIPO As String
    Dim OBSER As String
    Dim SSTRA As String

    Dim dt2 As New DataTable
    Dim dt3 As New DataTable

    ''' <summary>
    ''' Untyped (Object) numeric codes kept as strings, such as "1" or "48". Convert.ToString and
    ''' Trim turn Nothing into an empty string when no case has matched yet.
    ''' </summary>
    Dim empresaIncidencia
    Dim centroIncidencia
    ''' <summary>
    ''' Shows the delete button only for access level "10", fills the branch list for the current
    ''' company, and loads the worker's incidents into the grid. It also resets TIPO to "Comentarío"
    ''' so that a save made without clicking a type checkbox still has a type.
    ''' </summary>
    Private Sub Incidencias_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If VarAcceso = "10" Then
            Button2.Visible = True
        End If


        ' Each company has its own fixed branch list. For example, "HORECA" offers Barcelona and
        ' Bilbao and preselects Barcelona. A company with no case here leaves the branch list
        ' unchanged.
        Select Case ComboBox4empcuI.Text
            Case "ETT"
                ComboBoxcentcuI.Items.Clear()
                ComboBoxcentcuI.Items.Add("Madrid")
                ComboBoxcentcuI.Items.Add("Malaga")
                ComboBoxcentcuI.Items.Add("Sevilla")
                ComboBoxcentcuI.Items.Add("Barcelona")
                ComboBoxcentcuI.Items.Add("Valencia")
                ComboBoxcentcuI.Items.Add("Bilbao")
                ComboBoxcentcuI.Text = "Madrid"
            Case "OUTSOURCING"
                ComboBoxcentcuI.Items.Clear()
                ComboBoxcentcuI.Items.Add("Madrid")
                ComboBoxcentcuI.Text = "Madrid"
            Case "RIARYS"
                ComboBoxcentcuI.Items.Clear()
                ComboBoxcentcuI.Items.Add("Madrid")
                ComboBoxcentcuI.Text = "Madrid"
            Case "HORECA"
                ComboBoxcentcuI.Items.Clear()
                ComboBoxcentcuI.Items.Add("Barcelona")
                ComboBoxcentcuI.Items.Add("Bilbao")
                ComboBoxcentcuI.Text = "Barcelona"
            Case "ALDETALLE"
                ComboBoxcentcuI.Items.Clear()
                ComboBoxcentcuI.Items.Add("Malaga")
                ComboBoxcentcuI.Items.Add("Sevilla")
                ComboBoxcentcuI.Items.Add("Valencia")
                ComboBoxcentcuI.Text = "Malaga"
        End Select

        ' Maps the company name to the code stored with the incident and used in client lookups,
        ' for example "RIARYS" becomes "6". The company-change handler does not update this value;
        ' only Load and the save button do.
        Select Case ComboBox4empcuI.Text
            Case "ETT"
                empresaIncidencia = "1"
            Case "OUTSOURCING"
                empresaIncidencia = "3"
            Case "ALDETALLE"
                empresaIncidencia = "5"
            Case "RIARYS"
                empresaIncidencia = "6"
            Case "HORECA"
                empresaIncidencia = "9"
        End Select

        LabelNomTrab.Text = NombreTrabIncid

        Me.Cursor = Cursors.WaitCursor
        ' Main connection for reading and writing incidents. It is opened here and closed at the
        ' end of Load, after the grid has been filled or the error has been shown.
        Dim cnnEmp As New SqlConnection(CadenaConexionPrivavia)
        cnnEmp.Open()

        '------------------------------------------------------------------------
        '-----CARGAR LAS INCIDENCIAS DEL TRABAJADOR-------
        Dim scmdNotinf As New SqlCommand(" SELECT FECHA, TIPOINCIDENCIA, DEPARTAMENTO, OBSERVACIONES, CLIENTE, USUARIO,IDIncidencia,empresa,centro
                                        FROM dbo.IncidenciasTrabajador
                                        WHERE SSTRABAJADOR = @numss  ORDER BY FECHA DESC", cnnEmp)
        ' If NumSS is Nothing, the query is given an empty string instead, so the command always
        ' gets a usable parameter value.
        scmdNotinf.Parameters.AddWithValue("@numss", If(NumSS, ""))
        Dim sdatinf As New SqlDataAdapter(scmdNotinf)

        ' Rellenamos el DataAdapter con los datos obtenidos de la consulta
        Dim dtinf As New DataTable

        Try
            sdatinf.Fill(dtinf)


            ' Asignamos los datos obtenidos al DataGridView
            DataGridViewInci.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            ' Binding creates one column per SELECT column in query order, so the indexes 0 to 8
            ' below depend on that column list staying the same.
            DataGridViewInci.DataSource = dtinf
            DataGridViewInci.Columns(0).HeaderText = "Fecha"
            DataGridViewInci.Columns(0).Width = 100
            DataGridViewInci.Columns(1).HeaderText = "Tipo"
            DataGridViewInci.Columns(1).Width = 80
            DataGridViewInci.Columns(2).HeaderText = "Departamento"
            DataGridViewInci.Columns(2).Width = 100
            DataGridViewInci.Columns(3).HeaderText = "Observaciones"
            DataGridViewInci.Columns(3).Width = 560
            DataGridViewInci.Columns(4).HeaderText = "Cliente"
            DataGridViewInci.Columns(4).Width = 80
            DataGridViewInci.Columns(5).HeaderText = "USUARIO"
            DataGridViewInci.Columns(5).Width = 80
            ' IDIncidencia is hidden but stays in the grid, because the delete button reads it
            ' from each selected row to know which record to remove.
            DataGridViewInci.Columns(6).Visible = (False)
            DataGridViewInci.Columns(7).HeaderText = "EMP"
            DataGridViewInci.Columns(7).Width = 35
            DataGridViewInci.Columns(8).HeaderText = "CEN"
            DataGridViewInci.Columns(8).Width = 35
            LabelCantInci.Text = DataGridViewInci.Rows.Count.ToString

            '-----aqui empieza la coloreacion de incidencias----
            For Each row As DataGridViewRow In DataGridViewInci.Rows
                ' Paints the visible text columns red for rows whose type is "VETADO". The hidden
                ' ID column and the EMP and CEN columns are left uncoloured.
                If row.Cells("TIPOINCIDENCIA").Value = "VETADO" Then
                    row.Cells("TIPOINCIDENCIA").Style.BackColor = Color.Red
                    row.Cells("DEPARTAMENTO").Style.BackColor = Color.Red
                    row.Cells("CLIENTE").Style.BackColor = Color.Red
                    row.Cells("OBSERVACIONES").Style.BackColor = Color.Red
                    row.Cells("USUARIO").Style.BackColor = Color.Red
                    row.Cells("fecha").Style.BackColor = Color.Red
                End If
            Next
            '----------aqui termina la coloreacion-----

        Catch ex As Exception
            ' Si no se ha obtenido la informacion se muestra un mensaje de error.
            MsgBox("Error al intentar encontrar las incidencias", MsgBoxStyle.Critical)
        End Try
        '----------------------------------------------------------------------------
        TIPO = "Comentarío"

        ' Restores the cursor whether or not the query failed, because the Catch above does not
        ' exit the method.
        Me.Cursor = Cursors.Default ' reestablece el cursor
        cnnEmp.Close()

    End Sub

    ''' <summary>
    ''' Saves a new incident. It works out the branch and company codes, checks the inputs in a
    ''' fixed order, computes the next ID, inserts the row, blocks the worker when the type is
    ''' "NTS", and then reloads the grid.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles ButtonGuaI.Click

        ' The branch code is recomputed here instead of trusting the stored value. Any unlisted
        ' name falls to Case Else, so, for example, "Bilbao" gives "48" and an empty text gives
        ' "1".
        Select Case ComboBoxcentcuI.Text
            Case "Madrid"
                centroIncidencia = "1"
            Case "Guadalajara"
                centroIncidencia = "19"
            Case "Malaga"
                centroIncidencia = "2"
            Case "Sevilla"
                centroIncidencia = "3"
            Case "Servicios internos"
                centroIncidencia = "99"
            Case "Barcelona"
                centroIncidencia = "8"
            Case "Bilbao"
                centroIncidencia = "48"
            Case "Valencia"
                centroIncidencia = "46"
            Case Else
                centroIncidencia = "1"
        End Select

        Select Case ComboBox4empcuI.Text
            Case "ETT"
                empresaIncidencia = "1"
            Case "OUTSOURCING"
                empresaIncidencia = "3"
            Case "ALDETALLE"
                empresaIncidencia = "5"
            Case "RIARYS"
                empresaIncidencia = "6"
            Case "HORECA"
                empresaIncidencia = "9"
        End Select


        ' Checks run in a fixed order: type, then department, then client code, then observations.
        ' Only the first missing item is reported, and nothing is written to the database until
        ' all four pass.
        If CheckBox2.Checked = False And CheckBox1.Checked = False And CheckBox3.Checked = False And CheckBox6.Checked = False And CheckBox7.Checked = False Then
            MsgBox("FALTA EL TIPO DE INCIDENCIA POR SELECCIONAR")
        Else

            If CheckBox5I.Checked = False And CheckBox4I.Checked = False Then
                MsgBox("FALTA EL DEPARTAMENTO POR SELECCIONAR")
            Else
                ' The client is required through its code box, not the name box. The name is
                ' copied as it is, even if it is empty.
                If TextBox11NPII.Text = "" Then
                    MsgBox("FALTA EL CLIENTE POR RELLENAR")
                Else
                    CLI = TextBox8NPII.Text
                    CLIID = TextBox11NPII.Text
                    If TextBoxoBSERVAI.Text = "" Then
                        MsgBox("FALTA LAS OBSERVACIONES POR RELLENAR")
                    Else
                        OBSER = TextBoxoBSERVAI.Text
                        ' The incident date comes from the picker and is not checked against the
                        ' current date.
                        FECHAIN = DateTimePicker1I.Value

                        Me.Cursor = Cursors.WaitCursor
                        Dim cnnEmpSYDANIA As New SqlConnection(CadenaConexionSYDANIA)
                        Dim cnnEmp As New SqlConnection(CadenaConexionPrivavia)

                        ' Any exception from opening the connection, reading the maximum ID,
                        ' inserting, or blocking the worker lands in the single Catch below. That
                        ' Catch shows one message and leaves without reloading the grid.
                        Try
                        cnnEmpSYDANIA.Open()
                        ' The rest of the save only runs once the cnnEmpSYDANIA connection has
                        ' opened, even though every command below runs on cnnEmp.
                        If cnnEmpSYDANIA.State = ConnectionState.Open Then

                            ' cnnEmp is not opened explicitly in this method. SqlDataAdapter.Fill
                            ' opens a closed connection for the duration of the call and closes it
                            ' again afterwards.
                            Dim scmd As New SqlCommand(" SELECT MAX(IDIncidencia) IDIncidencia FROM IncidenciasTrabajador", cnnEmp)
                            Dim sdat As New SqlDataAdapter(scmd)
                            Dim dtNUM As New DataTable

                            sdat.Fill(dtNUM)
                            Dim INICID As Integer
                            ' MAX returns one row. On an empty table its value is DBNull,
                            ' Convert.ToString turns that into an empty string, and assigning that
                            ' to an Integer throws, which ends in the Catch below.
                            INICID = Convert.ToString(dtNUM.Rows(0)("IDIncidencia"))
                            ' The new ID is one more than the highest ID already stored, for
                            ' example a maximum of 41 gives 42.
                            INICID = INICID + 1

                            ' The insert is executed through Fill. The command returns no rows, so
                            ' dtidtrab stays empty and only the side effect on the database
                            ' matters.
                            Dim scmdINSERT As New SqlCommand("INSERT INTO [PRIVAVIA].[dbo].[IncidenciasTrabajador] (IDIncidencia, FECHA,  SSTRABAJADOR, TIPOINCIDENCIA, DEPARTAMENTO, OBSERVACIONES, CLIENTE,USUARIO,IDCLIENTE,centro,empresa) 
                VALUES(@id,@fecha,@numss,@tipo,@dep,@obser,@cli,@usuario 
                ,@idcliente,@centro,@empresa)", cnnEmp)
                            scmdINSERT.Parameters.AddWithValue("@id", INICID)
                            ' The date is sent as text made by CStr, so its format follows the
                            ' culture of the current thread.
                            scmdINSERT.Parameters.AddWithValue("@fecha", CStr(FECHAIN))
                            scmdINSERT.Parameters.AddWithValue("@numss", Trim(NumSS))
                            scmdINSERT.Parameters.AddWithValue("@tipo", Trim(TIPO))
                            scmdINSERT.Parameters.AddWithValue("@dep", Trim(DEP))
                            scmdINSERT.Parameters.AddWithValue("@obser", Trim(OBSER))
                            scmdINSERT.Parameters.AddWithValue("@cli", Trim(CLI))
                            ' The user column records NOMBREACCESO, the name of whoever is logged
                            ' in, not the worker.
                            scmdINSERT.Parameters.AddWithValue("@usuario", Trim(NOMBREACCESO))
                            scmdINSERT.Parameters.AddWithValue("@idcliente", Trim(CLIID))
                            scmdINSERT.Parameters.AddWithValue("@centro", Trim(centroIncidencia))
                            scmdINSERT.Parameters.AddWithValue("@empresa", Trim(empresaIncidencia))

                            Dim sdatINSERT As New SqlDataAdapter(scmdINSERT)

                            Dim dtidtrab As New DataTable

                            sdatINSERT.Fill(dtidtrab)

                            '-------------si el tipo de la incidencia es NTS se bloquea al trabajador------------------
                            If TIPO = "NTS" Then
                                ' Marks the worker record with the same NumSS as blocked and
                                ' overwrites its observations. This runs only for type "NTS" and
                                ' only after the incident itself has been inserted.
                                Dim scmdTRAB As New SqlCommand("update no3001.dbo.trabajador set trbloqueado = 'S', trobserva = 'VETADO, NO TRABAJA MAS EN PRIVAVIA' where trnumss= @numss", cnnEmp)
                                scmdTRAB.Parameters.AddWithValue("@numss", Trim(NumSS))

                                Dim sdattrab As New SqlDataAdapter(scmdTRAB)

                                ' dt3 only receives the result of an UPDATE, so no rows are added
                                ' to it.
                                sdattrab.Fill(dt3)

                            End If
                            '-------------------------------------

                        Else

                            ' Reached only when the connection opened without an exception but is
                            ' not in the Open state. The method then exits without reloading the
                            ' grid.
                            MsgBox("No se podido añadir la incidencia nueva", MsgBoxStyle.Critical)
                            Exit Sub
                        End If
                        Catch ex As Exception
                            ' The cursor is restored here because Exit Sub skips the restore at
                            ' the end of the method.
                            MsgBox("No se podido añadir la incidencia nueva", MsgBoxStyle.Critical)
                            Me.Cursor = Cursors.Default ' reestablece el cursor
                            cnnEmpSYDANIA.Close()
                            Exit Sub
                        End Try


                        '------------------------------------------------------------------------
                        '-----CARGAR LAS INCIDENCIAS DEL TRABAJADOR---------
                        Dim scmdNotinf As New SqlCommand(" SELECT FECHA, TIPOINCIDENCIA, DEPARTAMENTO, OBSERVACIONES, CLIENTE, USUARIO,IDIncidencia,empresa,centro
                                        FROM [PRIVAVIA].[dbo].[IncidenciasTrabajador]
                                        WHERE SSTRABAJADOR = @numss  ORDER BY FECHA DESC", cnnEmp)
                        ' The reload uses Trim(NumSS), while Load and the delete button use
                        ' If(NumSS, ""), so surrounding spaces are removed only here.
                        scmdNotinf.Parameters.AddWithValue("@numss", Trim(NumSS))
                        Dim sdatinf As New SqlDataAdapter(scmdNotinf)

                        ' Rellenamos el DataAdapter con los datos obtenidos de la consulta
                        Dim dtinf As New DataTable
                        Try
                            sdatinf.Fill(dtinf)

                            ' Asignamos los datos obtenidos al DataGridView
                            DataGridViewInci.DefaultCellStyle.WrapMode = DataGridViewTriState.True
                            ' Rebinding to a new DataTable recreates the columns, which is why the
                            ' headers, widths and hidden ID column are all set again.
                            DataGridViewInci.DataSource = dtinf
                            DataGridViewInci.Columns(0).HeaderText = "Fecha"
                            DataGridViewInci.Columns(0).Width = 100
                            DataGridViewInci.Columns(1).HeaderText = "Tipo"
                            DataGridViewInci.Columns(1).Width = 80
                            DataGridViewInci.Columns(2).HeaderText = "Departamento"
                            DataGridViewInci.Columns(2).Width = 100
                            DataGridViewInci.Columns(3).HeaderText = "Observaciones"
                            DataGridViewInci.Columns(3).Width = 560
                            DataGridViewInci.Columns(4).HeaderText = "Cliente"
                            DataGridViewInci.Columns(4).Width = 80
                            DataGridViewInci.Columns(5).HeaderText = "USUARIO"
                            DataGridViewInci.Columns(5).Width = 80
                            DataGridViewInci.Columns(6).Visible = (False)
                            DataGridViewInci.Columns(7).HeaderText = "EMP"
                            DataGridViewInci.Columns(7).Width = 35
                            DataGridViewInci.Columns(8).HeaderText = "CEN"
                            DataGridViewInci.Columns(8).Width = 35
                            LabelCantInci.Text = DataGridViewInci.Rows.Count.ToString


                            '-----aqui empieza la coloreacion de incidencias del trabajador----
                            For Each row As DataGridViewRow In DataGridViewInci.Rows
                                If row.Cells("TIPOINCIDENCIA").Value = "VETADO" Then
                                    row.Cells("TIPOINCIDENCIA").Style.BackColor = Color.Red
                                    row.Cells("DEPARTAMENTO").Style.BackColor = Color.Red
                                    row.Cells("CLIENTE").Style.BackColor = Color.Red
                                    row.Cells("OBSERVACIONES").Style.BackColor = Color.Red
                                    row.Cells("USUARIO").Style.BackColor = Color.Red
                                    row.Cells("fecha").Style.BackColor = Color.Red
                                End If
                            Next
                            '----------aqui termina la coloreacion-----
                        Catch ex As Exception
                            ' Si no se ha obtenido la informacion se muestra un mensaje de error.
                            MsgBox("Error al intentar encontrar las incidencias", MsgBoxStyle.Critical)
                        End Try
                        ' Only cnnEmpSYDANIA is closed here. cnnEmp was only used through Fill,
                        ' which closes the connection itself when it had to open it.
                        Me.Cursor = Cursors.Default ' reestablece el cursor
                        cnnEmpSYDANIA.Close()

                    End If
                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' Type checkboxes behave like radio buttons: clicking one sets TIPO and unchecks the other
    ''' four. Click also fires when the user unchecks a box, so TIPO keeps "GRAVE" even after this
    ''' box is cleared.
    ''' </summary>
    Private Sub CheckBox1_Click(sender As Object, e As EventArgs) Handles CheckBox1.Click
        TIPO = "GRAVE"
        ' Setting CheckBox6 or CheckBox7 to False raises their CheckedChanged handlers. Those
        ' handlers exit at once when the box is unchecked, so TIPO set here is not overwritten.
        CheckBox2.Checked = False
        CheckBox3.Checked = False
        CheckBox6.Checked = False
        CheckBox7.Checked = False
    End Sub
    Private Sub CheckBox2_Click(sender As Object, e As EventArgs) Handles CheckBox2.Click
        TIPO = "LEVE"
        CheckBox1.Checked = False
        CheckBox3.Checked = False
        CheckBox6.Checked = False
        CheckBox7.Checked = False
    End Sub
    Private Sub CheckBox3_Click(sender As Object, e As EventArgs) Handles CheckBox3.Click
        TIPO = "Comentarío"
        CheckBox2.Checked = False
        CheckBox1.Checked = False
        CheckBox6.Checked = False
        CheckBox7.Checked = False
    End Sub
    ''' <summary>
    ''' Department checkboxes are mutually exclusive: clicking one sets DEP and clears the other.
    ''' </summary>
    Private Sub CheckBox4_Click(sender As Object, e As EventArgs) Handles CheckBox4I.Click
        DEP = "RESTAURACION"
        CheckBox5I.Checked = False

    End Sub

    Private Sub CheckBox5_Click(sender As Object, e As EventArgs) Handles CheckBox5I.Click
        DEP = "PISOS"
        CheckBox4I.Checked = False
    End Sub

    ''' <summary>
    ''' Unlike the first three type boxes, this handler runs on CheckedChanged, so it fires for
    ''' programmatic changes as well as user clicks.
    ''' </summary>
    Private Sub CheckBox6_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox6.CheckedChanged
        ' Without this guard, another type handler unchecking this box would reset TIPO to
        ' "VETADO" after that handler had set its own value.
        If Not CheckBox6.Checked Then Exit Sub
        TIPO = "VETADO"
        CheckBox2.Checked = False
        CheckBox1.Checked = False
        CheckBox3.Checked = False
        CheckBox7.Checked = False
    End Sub
    ''' <summary>
    ''' A type of "NTS" also makes the save button block the worker record.
    ''' </summary>
    Private Sub CheckBox7_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox7.CheckedChanged
        If Not CheckBox7.Checked Then Exit Sub
        TIPO = "NTS"
        CheckBox2.Checked = False
        CheckBox1.Checked = False
        CheckBox6.Checked = False
        CheckBox3.Checked = False
    End Sub

    ''' <summary>
    ''' Deletes every selected incident by its hidden ID and then reloads the grid. The button is
    ''' only made visible in Load for access level "10".
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Cursor = Cursors.Default
        Dim cnnEmpSYDANIA As New SqlConnection(CadenaConexionSYDANIA)
        Dim cnnEmp As New SqlConnection(CadenaConexionPrivavia)
        ' This connection is opened explicitly and stays open for the delete commands and the
        ' reload query that follow.
        cnnEmp.Open()
        ' The grid is not changed while the loop runs, because rows are removed only in the
        ' database, so the row indexes stay valid until the reload below.
        For fila As Integer = 0 To DataGridViewInci.Rows.Count() - 1

            If DataGridViewInci.Rows(fila).Selected = True Then
                ' The ID is read from the hidden IDIncidencia column and trimmed before being
                ' passed as the parameter.
                Dim IDINCI = Trim(DataGridViewInci.Rows(fila).Cells("IDIncidencia").Value)
                Dim scmd3 As New SqlCommand("delete from [PRIVAVIA].[dbo].[IncidenciasTrabajador]  WHERE IDIncidencia = @id", cnnEmp)
                scmd3.Parameters.AddWithValue("@id", IDINCI)

                Dim sdat3 As New SqlDataAdapter(scmd3)

                Dim dt6 As New DataTable
                Try
                    ' Each successful delete shows its own message, so selecting three rows shows
                    ' three confirmations.
                    sdat3.Fill(dt6)
                    MsgBox("Incidencia eliminada con exito", MsgBoxStyle.Information)
                Catch ex As Exception
                    MsgBox("No se ha podido eliminar la incidencia", MsgBoxStyle.Critical)
                    ' The first failed delete ends the method. Rows deleted before it stay
                    ' deleted, but the grid is not reloaded to show that.
                    Exit Sub
                End Try
            End If
        Next

        '------------------------------------------------------------------------
        '-----CARGAR LAS INCIDENCIAS DEL TRABAJADOR-------
        Dim scmdNotinf As New SqlCommand(" SELECT FECHA, TIPOINCIDENCIA, DEPARTAMENTO, OBSERVACIONES, CLIENTE, USUARIO,IDIncidencia,empresa,centro
                                        FROM [PRIVAVIA].[dbo].[IncidenciasTrabajador]
                                        WHERE SSTRABAJADOR = @numss  ORDER BY FECHA DESC", cnnEmp)
        ' Same reload as in Load, so the grid and LabelCantInci show the rows left after the
        ' deletions.
        scmdNotinf.Parameters.AddWithValue("@numss", If(NumSS, ""))
        Dim sdatinf As New SqlDataAdapter(scmdNotinf)

        ' Rellenamos el DataAdapter con los datos obtenidos de la consulta
        Dim dtinf As New DataTable
        Try
            sdatinf.Fill(dtinf)

            ' Asignamos los datos obtenidos al DataGridView
            DataGridViewInci.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            DataGridViewInci.DataSource = dtinf
            DataGridViewInci.Columns(0).HeaderText = "Fecha"
            DataGridViewInci.Columns(0).Width = 100
            DataGridViewInci.Columns(1).HeaderText = "Tipo"
            DataGridViewInci.Columns(1).Width = 80
            DataGridViewInci.Columns(2).HeaderText = "Departamento"
            DataGridViewInci.Columns(2).Width = 100
            DataGridViewInci.Columns(3).HeaderText = "Observaciones"
            DataGridViewInci.Columns(3).Width = 560
            DataGridViewInci.Columns(4).HeaderText = "Cliente"
            DataGridViewInci.Columns(4).Width = 80
            DataGridViewInci.Columns(5).HeaderText = "USUARIO"
            DataGridViewInci.Columns(5).Width = 80
            DataGridViewInci.Columns(6).Visible = (False)
            DataGridViewInci.Columns(7).HeaderText = "EMP"
            DataGridViewInci.Columns(7).Width = 35
            DataGridViewInci.Columns(8).HeaderText = "CEN"
            DataGridViewInci.Columns(8).Width = 35
            LabelCantInci.Text = DataGridViewInci.Rows.Count.ToString

            '-----aqui empieza la coloreacion de incidencias----
            For Each row As DataGridViewRow In DataGridViewInci.Rows
                If row.Cells("TIPOINCIDENCIA").Value = "VETADO" Then
                    row.Cells("TIPOINCIDENCIA").Style.BackColor = Color.Red
                    row.Cells("DEPARTAMENTO").Style.BackColor = Color.Red
                    row.Cells("CLIENTE").Style.BackColor = Color.Red
                    row.Cells("OBSERVACIONES").Style.BackColor = Color.Red
                    row.Cells("USUARIO").Style.BackColor = Color.Red
                    row.Cells("fecha").Style.BackColor = Color.Red
                End If
            Next
            '-----aqui termina la coloreacion-----

        Catch ex As Exception
            ' Si no se ha obtenido la informacion se muestra un mensaje de error.
            MsgBox("Error al intentar encontrar las incidencias", MsgBoxStyle.Critical)
        End Try
        '----------------------------------------------------------------------------
        Me.Cursor = Cursors.Default ' reestablece el cursor

        cnnEmp.Close()



    End Sub

    ''' <summary>
    ''' Rebuilds the branch list for the chosen company. Setting Text to one of the new items
    ''' selects it, which runs the branch handler below and updates centroIncidencia.
    ''' </summary>
    Private Sub ComboBox4empcu_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4empcuI.SelectedIndexChanged

        Select Case ComboBox4empcuI.Text
            Case "ETT"
                ComboBoxcentcuI.Items.Clear()
                ComboBoxcentcuI.Items.Add("Madrid")
                ComboBoxcentcuI.Items.Add("Malaga")
                ComboBoxcentcuI.Items.Add("Sevilla")
                ComboBoxcentcuI.Items.Add("Barcelona")
                ComboBoxcentcuI.Items.Add("Valencia")
                ComboBoxcentcuI.Items.Add("Bilbao")
                ComboBoxcentcuI.Text = "Madrid"
            Case "OUTSOURCING"
                ComboBoxcentcuI.Items.Clear()
                ComboBoxcentcuI.Items.Add("Madrid")
                ComboBoxcentcuI.Text = "Madrid"
            Case "RIARYS"
                ComboBoxcentcuI.Items.Clear()
                ComboBoxcentcuI.Items.Add("Madrid")
                ComboBoxcentcuI.Text = "Madrid"
            Case "HORECA"
                ComboBoxcentcuI.Items.Clear()
                ComboBoxcentcuI.Items.Add("Barcelona")
                ComboBoxcentcuI.Items.Add("Bilbao")
                ComboBoxcentcuI.Text = "Barcelona"
            Case "ALDETALLE"
                ComboBoxcentcuI.Items.Clear()
                ComboBoxcentcuI.Items.Add("Malaga")
                ComboBoxcentcuI.Items.Add("Sevilla")
                ComboBoxcentcuI.Items.Add("Valencia")
                ComboBoxcentcuI.Text = "Malaga"
        End Select
    End Sub
    ''' <summary>
    ''' Keeps centroIncidencia in step with the branch combo, so the client searches filter on the
    ''' branch on screen. Any name not listed gives "1", for example an empty text after the list
    ''' has been cleared.
    ''' </summary>
    Private Sub ComboBoxcentcu_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxcentcuI.SelectedIndexChanged

        Select Case ComboBoxcentcuI.Text
            Case "Madrid"
                centroIncidencia = "1"
            Case "Guadalajara"
                centroIncidencia = "19"
            Case "Malaga"
                centroIncidencia = "2"
            Case "Sevilla"
                centroIncidencia = "3"
            Case "Servicios internos"
                centroIncidencia = "99"
            Case "Barcelona"
                centroIncidencia = "8"
            Case "Bilbao"
                centroIncidencia = "48"
            Case "Valencia"
                centroIncidencia = "46"
            Case Else
                centroIncidencia = "1"
        End Select
    End Sub

    ''' <summary>
    ''' Fills the client name and code from the client picked in the suggestion list. The lookup
    ''' matches the selected code within the current company and branch codes.
    ''' </summary>
    Private Sub ListBox3NPI_Click(sender As Object, e As EventArgs) Handles ListBox3NPII.Click

        Dim cnnEmpSYDANIA As New SqlConnection(CadenaConexionSYDANIA)
        Dim cnnEmp As New SqlConnection(CadenaConexionPrivavia)
        cnnEmp.Open()
        Me.Cursor = Cursors.WaitCursor ' cambiar cursor

        ' SelectedValue is CLCODIGO, because the name search sets ValueMember to that column when
        ' it binds the list.
        Dim codigoCliente = ListBox3NPII.SelectedValue

        ' The query returns CLCENTRO twice, but only CLNOMBRE and CLCODIGO are read from the
        ' result.
        Dim scmd5 As New SqlCommand("select clcodigo,clcentro, CLNOMBRE,CLEMPRESA,CLCENTRO from no3001.dbo.clientes
               where  clcodigo = @codigo and CLEMPRESA = @empresa AND CLCENTRO = @centro", cnnEmp)
        scmd5.Parameters.AddWithValue("@codigo", Convert.ToString(codigoCliente))
        scmd5.Parameters.AddWithValue("@empresa", Convert.ToString(empresaIncidencia))
        scmd5.Parameters.AddWithValue("@centro", Convert.ToString(centroIncidencia))

        Dim sdat5 As New SqlDataAdapter(scmd5)

        ' Rellenamos el DataAdapter con los datos obtenidos de la consulta
        Dim dt7 As New DataTable
        Try
            sdat5.Fill(dt7)
        Catch ex As Exception
            MsgBox("Error al asignar el cliente", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default ' eestablecer el cursor
            cnnEmp.Close()
            Exit Sub
        End Try

        ' Row 0 is read only when the lookup returns a row. The code picked from the list must
        ' still match the current company and branch.
        If dt7.Rows.Count = 0 Then
            Me.Cursor = Cursors.Default ' eestablecer el cursor
            cnnEmp.Close()
            Exit Sub
        End If
        ' Changing this text raises TextBox8NPI_TextChanged, which for names longer than two
        ' characters searches again and makes the list visible.
        TextBox8NPII.Text = Convert.ToString(dt7.Rows(0)("CLNOMBRE"))
        TextBox11NPII.Text = Convert.ToString(dt7.Rows(0)("CLCODIGO"))
        ' The list is hidden after the name is set, so it stays hidden even though the search
        ' raised by the line above showed it again.
        ListBox3NPII.Visible = False
        Me.Cursor = Cursors.Default ' eestablecer el cursor
        cnnEmp.Close()
    End Sub
    ''' <summary>
    ''' Pressing Enter in the client-code box looks up that code among unblocked clients of the
    ''' current company and branch and fills in the name. Any other key is left to the text box.
    ''' </summary>
    Private Sub TextBox11NPI_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11NPII.KeyPress
        If e.KeyChar = ChrW(13) Then
            Me.Cursor = Cursors.WaitCursor
            ' An empty code just moves focus to the name box. Setting Handled stops the Enter key
            ' from being processed further.
            If TextBox11NPII.Text = "" Then
                e.Handled = True
                Me.ActiveControl = TextBox8NPII
            Else
                Dim natcNAI As Integer = 0
                Try
                    Dim cnnEmpSYDANIA As New SqlConnection(CadenaConexionSYDANIA)
                    Dim cnnEmp As New SqlConnection(CadenaConexionPrivavia)
                    ' A failure to open this connection is caught by the outer Try, which shows
                    ' the message about a blocked or unknown client.
                    cnnEmp.Open()


                    ' Only clients with CLBLOQUEADO = 'N' are found, so a blocked client's code
                    ' gives the same "not found" message as an unknown one.
                    Dim scmd As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM no3001.dbo.CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLCODIGO = @codigo ", cnnEmp)
                    scmd.Parameters.AddWithValue("@empresa", Convert.ToString(empresaIncidencia))
                    scmd.Parameters.AddWithValue("@centro", Convert.ToString(centroIncidencia))
                    scmd.Parameters.AddWithValue("@codigo", TextBox11NPII.Text)
                    Dim Dt As New DataTable
                    Dim da As New SqlDataAdapter(scmd)

                    Try
                        da.Fill(Dt)

                    Catch ex As Exception
                        MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                        Me.Cursor = Cursors.Default
                        cnnEmp.Close()
                        Exit Sub

                    End Try

                    Try
                        ' Setting the name here also runs the name search in TextChanged. Because
                        ' focus is on the code box, that handler moves focus to the save button.
                        If Dt.Rows.Count > 0 Then
                            TextBox8NPII.Text = Convert.ToString(Dt.Rows(0)("CLNOMBRE"))
                        Else
                            MsgBox("error al buscar el cliente", MsgBoxStyle.Information)
                            Me.Cursor = Cursors.Default ' reestablecer el cursor
                            cnnEmp.Close()
                            Exit Sub
                        End If
                    Catch ex As Exception
                        MsgBox("error al buscar el cliente", MsgBoxStyle.Information)
                        Me.Cursor = Cursors.Default ' reestablecer el cursor
                        cnnEmp.Close()
                        Exit Sub
                    End Try


                    ' This line is only reached after a successful lookup, because every failure
                    ' path above closes the connection and exits.
                    cnnEmp.Close()



                Catch ex As Exception
                    ' Reached only for errors outside the inner Try blocks, mainly a failed Open,
                    ' so this message does not mean the client check was actually made.
                    MsgBox("Cliente bloqueado o no existe", MsgBoxStyle.Information)
                    Me.Cursor = Cursors.Default ' reestablecer el cursor
                    Exit Sub
                End Try

                Me.Cursor = Cursors.Default ' reestablecer el cursor
                e.Handled = True

                ' After a valid code, focus goes to the save button so the next Enter can save.
                Me.ActiveControl = ButtonGuaI
            End If
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Live client search by name. From the third character on, each change queries unblocked
    ''' clients of the current company and branch and binds the matches to the suggestion list.
    ''' </summary>
    Private Sub TextBox8NPI_TextChanged(sender As Object, e As EventArgs) Handles TextBox8NPII.TextChanged

        ' Shorter text is ignored, for example "Ho" runs no query while "Hot" searches for names
        ' containing "Hot".
        If Len(TextBox8NPII.Text) > 2 Then
            Try
                Dim cnnEmpSYDANIA As New SqlConnection(CadenaConexionSYDANIA)
                Dim cnnEmp As New SqlConnection(CadenaConexionPrivavia)
                cnnEmp.Open()

                'rellenamos la lista desplegable con los clientes cuyo nombre contiene las letras que estamos poniendo en la casilla----nombre cliente
                Dim scmd As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM no3001.dbo.CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLnombre like '%' + @nombre + '%' ", cnnEmp)
                scmd.Parameters.AddWithValue("@empresa", Convert.ToString(empresaIncidencia))
                scmd.Parameters.AddWithValue("@centro", Convert.ToString(centroIncidencia))
                ' The typed text is passed as a parameter and wrapped in % in SQL, so it matches
                ' anywhere in CLNOMBRE, and %, _ and [ inside the text act as LIKE wildcards.
                scmd.Parameters.AddWithValue("@nombre", TextBox8NPII.Text)
                Dim Dt As New DataTable
                Dim da As New SqlDataAdapter(scmd)

                Try
                    da.Fill(Dt)
                Catch ex As Exception
                    MsgBox("Error al buscar el cliente", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default ' reestablecer el cursor
                    cnnEmp.Close()
                    Exit Sub
                End Try

                Try
                    ' The list is bound with CLCODIGO as its value, which the list click handler
                    ' reads back as SelectedValue.
                    If Dt.Rows.Count > 0 Then
                        ListBox3NPII.Visible = True
                        With ListBox3NPII
                            .DataSource = Dt
                            .DisplayMember = "CLNOMBRE"
                            .ValueMember = "CLCODIGO"
                        End With
                    Else
                        ' Because this runs on every change, each keystroke that leaves no match
                        ' shows this message again.
                        MsgBox("Cliente no encontrado", MsgBoxStyle.Information)
                        Me.Cursor = Cursors.Default ' reestablecer el cursor
                        cnnEmp.Close()
                        Exit Sub
                    End If
                Catch ex As Exception
                    MsgBox("error al buscar el cliente", MsgBoxStyle.Information)
                    Me.Cursor = Cursors.Default ' reestablecer el cursor
                    cnnEmp.Close()
                    Exit Sub
                End Try


                cnnEmp.Close()

            Catch ex As Exception
                MsgBox("Cliente bloqueado o no existe", MsgBoxStyle.Information)
                Me.Cursor = Cursors.Default ' reestablecer el cursor
                Exit Sub
            End Try

            Me.Cursor = Cursors.Default ' reestablecer el cursor

            ' When the text was set by code, not typed, focus is not on this box, so it moves to
            ' the save button. While the user is typing, focus stays here.
            If Not TextBox8NPII.Focused Then Me.ActiveControl = ButtonGuaI
        End If
    End Sub

End Class
