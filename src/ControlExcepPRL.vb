' Maintains the EXCEPCIONESPRL table from a form. It lists existing exemptions joined to worker
' data, finds a worker by name or number, inserts an exemption with a cause, and deletes the
' selected rows. Before each query the company combo is mapped to a code in empex. The worker
' lookups store the worker's TRCODIGO in exCANDITRA, and the insert requires it. Name search fills
' a list box as the name box changes, while picking an item or pressing Enter in the number box
' fills both boxes. After each insert or delete the grid is refilled with the same join query and
' column layout used at load.
Imports System.Data.SqlClient

Public Class ControlExcepPRL
    ''' <summary>
    ''' Used only at load, to empty the rows of a table already bound to the grid.
    ''' </summary>
    Dim dtLimpia As New DataTable
    Private Sub ControlExcepPRL_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Cursor = Cursors.WaitCursor
        ' The grid's DataSource is read back as a DataTable. If the grid is still unbound it is
        ' Nothing and the clear is skipped.
        dtLimpia = DataGridViewexprl.DataSource
        If dtLimpia IsNot Nothing Then
            dtLimpia.Rows.Clear()
        End If

        Dim conn = New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        conn.Open()
        If conn.State = ConnectionState.Open Then
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End If

        ' The inner join matches an exemption to a worker by both code and company, so an
        ' exemption whose EXIDCANDIDATO and EXPEMPRESA pair has no worker row is not listed. The
        ' select order fixes the column indexes used below: 0 company, 1 worker number, 2 name, 3
        ' EXPID, 4 cause.
        Dim sSql As String = "SELECT EXPEMPRESA,trtrabajador,trnombrecompleto,EXPID,EXCAUSA
        FROM PRIVAVIA.dbo.EXCEPCIONESPRL
        inner join no3001.dbo.trabajador on trcodigo = EXIDCANDIDATO and EXPEMPRESA = trempresa
        order by trnombrecompleto"

        Dim command As New SqlCommand(sSql, conn)
        Dim adapter As New SqlDataAdapter(command)
        Dim table As New DataTable

        ' Allows the query 100 seconds, above SqlCommand's default of 30.
        command.CommandTimeout = 100

        Try
            adapter.Fill(table)
        Catch ex As Exception
            MsgBox("No se ha podido obtener los datos disponibles" + vbLf + ex.Message, MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try

        ' Unbinding first makes the grid build its columns afresh from the new table before the
        ' header, width and alignment settings are applied by index.
        DataGridViewexprl.DataSource = Nothing
        DataGridViewexprl.DataSource = table
        DataGridViewexprl.Columns(0).HeaderText = "EMP"
        DataGridViewexprl.Columns(0).Width = 30
        DataGridViewexprl.Columns(1).HeaderText = "SYDANIA"
        DataGridViewexprl.Columns(1).Width = 50
        DataGridViewexprl.Columns(2).HeaderText = "Trabajador"
        DataGridViewexprl.Columns(2).Width = 250
        ' EXPID stays in the grid but hidden, because the delete handler reads it by name from the
        ' selected rows.
        DataGridViewexprl.Columns(3).Visible = False
        DataGridViewexprl.Columns(4).HeaderText = "Observación"
        DataGridViewexprl.Columns(4).Width = 250
        DataGridViewexprl.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewexprl.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        conn.Close()
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' empex holds the company code for the last action. exCANDITRA holds TRCODIGO from the last
    ''' worker lookup, and is emptied whenever the number box changes, so the insert stores only
    ''' the worker found for the number shown.
    ''' </summary>
    Dim empex, exCANDITRA
    Private Sub TextBoxexttitra_TextChanged(sender As Object, e As EventArgs) Handles TextBoxexttitra.TextChanged
        exCANDITRA = ""
    End Sub
    ''' <summary>
    ''' Runs when a name in the search list is clicked. It looks up the chosen worker by number and
    ''' company and copies the name, number and code into the form.
    ''' </summary>
    Private Sub ListBox1VPETT_Click(sender As Object, e As EventArgs) Handles ListBoxexnomtra.Click
        Dim conn As SqlConnection
        Dim command As SqlCommand
        Dim adapter As SqlDataAdapter
        Dim table As DataTable

        ' Combo text outside these four cases leaves empex at its previous value. Before any
        ' mapping it is Nothing, and the & "" below then sends an empty string.
        Select Case ComboBoxemprat.Text
            Case "ETT"
                empex = "1"
            Case "OUTSOURCING"
                empex = "3"
            Case "ALDETALLE"
                empex = "5"
            Case "RIARYS"
                empex = "6"
        End Select

        conn = New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        conn.Open()
        If conn.State = ConnectionState.Open Then
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
        End If

        ' SelectedValue is the worker number because the name search sets ValueMember to
        ' TRTRABAJADOR. Assigning it fires the number box's TextChanged, which empties exCANDITRA.
        TextBoxexttitra.Text = ListBoxexnomtra.SelectedValue

        Cursor = Cursors.WaitCursor

        'TEXTO MUESTRA DATOS DEL TRABJADOR SELECCIONADO DESDE SU ID
        command = New SqlCommand("SELECT TRNUMSS,trtrabajador,TRNOMBRECOMPLETO,TRCODIGO FROM no3001.dbo.Trabajador 
        WHERE TRTRABAJADOR = @TRTRABAJADOR and trEMPRESA = @TREMPRESA", conn)
        command.Parameters.AddWithValue("@TRTRABAJADOR", TextBoxexttitra.Text.Trim)
        command.Parameters.AddWithValue("@TREMPRESA", empex & "")
        adapter = New SqlDataAdapter(command)
        table = New DataTable
        Try
            adapter.Fill(table)
        Catch ex As Exception
            MsgBox("No se ha podido obtener los datos del trabajador", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try

        ' With no match, exCANDITRA stays empty from the assignment above, so the insert button
        ' refuses to save.
        If table.Rows.Count = 0 Then
            Cursor = Cursors.Default
            conn.Close()
            Exit Sub
        End If

        ' Writing the name box fires its TextChanged, which reruns the search and shows the list
        ' again; that is why the list is hidden at the end. Writing the number box empties
        ' exCANDITRA again, so the code is stored only after both boxes are set.
        TextBoxexnomtra.Text = Convert.ToString(table.Rows(0).Item("TRNOMBRECOMPLETO"))
        TextBoxexttitra.Text = Convert.ToString(table.Rows(0).Item("trtrabajador"))
        exCANDITRA = Convert.ToString(table.Rows(0).Item("TRCODIGO"))

        ListBoxexnomtra.Visible = False
        Cursor = Cursors.Default
        conn.Close()
    End Sub

    ''' <summary>
    ''' Live search by name. Each change leaving more than three characters (for example "ABCD",
    ''' four) reruns the query for the chosen company. Shorter text leaves the list as it was.
    ''' </summary>
    Private Sub TextBox2VPETT_TextChanged(sender As Object, e As EventArgs) Handles TextBoxexnomtra.TextChanged
        Dim conn As SqlConnection
        Dim command As SqlCommand
        Dim adapter As SqlDataAdapter
        Dim table As DataTable

        TopMost = True

        If Len(TextBoxexnomtra.Text) > 3 Then
            ListBoxexnomtra.Visible = True

            Cursor = Cursors.WaitCursor
            conn = New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
            conn.Open()
            If conn.State = ConnectionState.Open Then
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            End If

            'CMBO DE BÚSQUEDA DE TRABAJADOR POR NOMBRE
            Select Case ComboBoxemprat.Text
                Case "ETT"
                    empex = "1"
                Case "OUTSOURCING"
                    empex = "3"
                Case "ALDETALLE"
                    empex = "5"
                Case "RIARYS"
                    empex = "6"
            End Select
            ' Leaves out workers whose trestructura is 'S', whose number is null, or whose
            ' trbloqueado is other than 'N'. A null trestructura or trbloqueado counts as allowed.
            command = New SqlCommand("SELECT TRNOMBRECOMPLETO, TRTRABAJADOR,TRCODIGO FROM no3001.dbo.TRABAJADOR WHERE (trestructura <> 'S' or trestructura is null) AND 
            (trTRABAJADOR is NOT null) AND (trbloqueado = 'N' or trbloqueado is null) and 
            (trabajador.trnombrecompleto like @NOMBRE) and trempresa = @TREMPRESA 
            ORDER BY TRNOMBRECOMPLETO", conn)
            ' Wrapping the text in % lets LIKE match anywhere in the name, so "ABCD" becomes
            ' "%ABCD%".
            command.Parameters.AddWithValue("@NOMBRE", "%" & TextBoxexnomtra.Text & "%")
            command.Parameters.AddWithValue("@TREMPRESA", empex & "")

            table = New DataTable
            adapter = New SqlDataAdapter(command)
            Try
                adapter.Fill(table)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End Try
            With ListBoxexnomtra
                ' The list shows names, and SelectedValue becomes the worker number that the click
                ' handler reads.
                .DataSource = table
                .DisplayMember = "TRNOMBRECOMPLETO"
                .ValueMember = "TRTRABAJADOR"
                .Text = "Selecciona Trabajador"
            End With

            conn.Close()
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Pressing Enter in the number box looks up that worker in the chosen company and fills the
    ''' name box and exCANDITRA.
    ''' </summary>
    Private Sub TextBoxAGTTINT_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBoxexttitra.KeyPress
        Dim conn As SqlConnection
        Dim command As SqlCommand
        Dim adapter As SqlDataAdapter
        Dim table As DataTable
        If e.KeyChar = Chr(13) Then
            ' The bounds compare as strings, character by character, not as numbers. For example
            ' "123" passes because it sorts after "0" and before "999999999".
            If (TextBoxexttitra.Text > "0") And (TextBoxexttitra.Text < "999999999") Then
                ListBoxexnomtra.Visible = False
                conn = New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
                conn.Open()
                If conn.State = ConnectionState.Open Then
                Else
                    MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                End If
                Select Case ComboBoxemprat.Text
                    Case "ETT"
                        empex = "1"
                    Case "OUTSOURCING"
                        empex = "3"
                    Case "ALDETALLE"
                        empex = "5"
                    Case "RIARYS"
                        empex = "6"
                End Select
                ' This applies the same structure and block filters as the name search, so a
                ' blocked worker is not found by number. The list-click lookup does not apply
                ' them.
                command = New SqlCommand("SELECT TRNOMBRECOMPLETO, trtrabajador,TRCODIGO FROM no3001.dbo.TRABAJADOR WHERE  (trestructura <> 'S' or trestructura is null) AND 
                                      (trabajador.TRtrabajador = @TRTRABAJADOR) AND (TRBLOQUEADO IS NULL OR TRBLOQUEADO = 'N')
                                      and trempresa = @TREMPRESA", conn)
                command.Parameters.AddWithValue("@TRTRABAJADOR", TextBoxexttitra.Text)
                command.Parameters.AddWithValue("@TREMPRESA", empex & "")
                table = New DataTable
                adapter = New SqlDataAdapter(command)
                adapter.Fill(table)
                Dim registros = table.Rows.Count
                If registros = 0 Then
                    MsgBox("No hay un trabajador con ese número")
                    Cursor = Cursors.Default
                    Exit Sub
                End If
                ' The name assignment fires the name search, so the list is hidden again below.
                ' The number box is not written here, so the code stored next survives.
                TextBoxexnomtra.Text = Convert.ToString(table.Rows(0).Item("TRNOMBRECOMPLETO"))
                exCANDITRA = Convert.ToString(table.Rows(0).Item("TRCODIGO"))
                conn.Close()
                Cursor = Cursors.Default
                ListBoxexnomtra.Visible = False
            Else
                MsgBox("Solo numeros", MsgBoxStyle.Critical)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves a new exemption for the looked-up worker and the chosen company, then reloads the grid
    ''' and empties the inputs.
    ''' </summary>
    Private Sub Button1u_Click(sender As Object, e As EventArgs) Handles Button1u.Click
        Dim conn As SqlConnection
        Dim command As SqlCommand
        Dim adapter As SqlDataAdapter
        Dim table As DataTable
        ' An exemption needs a worker found for the number shown and a cause.
        If TextBoxexttitra.Text = "" Or exCANDITRA & "" = "" Then
            MsgBox("Tienes que seleccionar un trabajador")
            Exit Sub
        End If
        If TextBoxCausaEX.Text = "" Then
            MsgBox("Tienes que poner la causa")
            Exit Sub
        End If

        conn = New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
        conn.Open()
        If conn.State = ConnectionState.Open Then
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
        End If

        Select Case ComboBoxemprat.Text
            Case "ETT"
                empex = "1"
            Case "OUTSOURCING"
                empex = "3"
            Case "ALDETALLE"
                empex = "5"
            Case "RIARYS"
                empex = "6"
        End Select
        ' Fill executes the insert, which returns no rows. If it fails a message is shown and the
        ' grid reload still runs.
        command = New SqlCommand("insert into EXCEPCIONESPRL (EXPEMPRESA,EXIDCANDIDATO,EXCAUSA,EXFECHA,EXEMPLEADO)
        values (@EXPEMPRESA,@EXIDCANDIDATO,@EXCAUSA,@EXFECHA,@EXEMPLEADO)", conn)
        command.Parameters.AddWithValue("@EXPEMPRESA", empex & "")
        command.Parameters.AddWithValue("@EXIDCANDIDATO", exCANDITRA & "")
        command.Parameters.AddWithValue("@EXCAUSA", TextBoxCausaEX.Text.Trim)
        ' The timestamp is sent as text in the current culture's date format.
        command.Parameters.AddWithValue("@EXFECHA", CStr(DateTime.Now))
        ' The & "" turns a Nothing employee id into an empty string.
        command.Parameters.AddWithValue("@EXEMPLEADO", AsignacionVariables.IDEmpleado & "")
        table = New DataTable
        adapter = New SqlDataAdapter(command)
        Try
            adapter.Fill(table)
        Catch ex As Exception
            MsgBox("Error al insertar EL TRABAJADOR" + vbLf + ex.Message)
        End Try

        ' This reload uses the same query and column layout as at load, so the new row appears in
        ' name order.
        Dim sSql As String = "SELECT EXPEMPRESA,trtrabajador,trnombrecompleto,EXPID,EXCAUSA
        FROM PRIVAVIA.dbo.EXCEPCIONESPRL
        inner join no3001.dbo.trabajador on trcodigo = EXIDCANDIDATO and EXPEMPRESA = trempresa
        order by trnombrecompleto"

        Dim commands As New SqlCommand(sSql, conn)
        Dim adapters As New SqlDataAdapter(commands)
        Dim tables As New DataTable

        commands.CommandTimeout = 100

        Try
            adapters.Fill(tables)
        Catch ex As Exception
            MsgBox("No se ha podido obtener los datos disponibles" + vbLf + ex.Message, MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End Try

        DataGridViewexprl.DataSource = Nothing
        DataGridViewexprl.DataSource = tables
        DataGridViewexprl.Columns(0).HeaderText = "EMP"
        DataGridViewexprl.Columns(0).Width = 30
        DataGridViewexprl.Columns(1).HeaderText = "SYDANIA"
        DataGridViewexprl.Columns(1).Width = 50
        DataGridViewexprl.Columns(2).HeaderText = "Trabajador"
        DataGridViewexprl.Columns(2).Width = 250
        DataGridViewexprl.Columns(3).Visible = False
        DataGridViewexprl.Columns(4).HeaderText = "Observación"
        DataGridViewexprl.Columns(4).Width = 250
        DataGridViewexprl.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewexprl.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        conn.Close()
        ' Emptying the number box fires its TextChanged and empties exCANDITRA, so the next insert
        ' needs a fresh lookup. The name box at zero characters starts no search.
        TextBoxexttitra.Text = ""
        TextBoxCausaEX.Text = ""
        TextBoxexnomtra.Text = ""
    End Sub

    ''' <summary>
    ''' After a yes to the confirmation, deletes every selected grid row by its EXPID and then
    ''' reloads the grid. With no row selected the loop deletes nothing and only the reload happens.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim conteoFilas As Integer = 0

        For Each filadelGrid As DataGridViewRow In DataGridViewexprl.SelectedRows
            conteoFilas += 1
        Next
        Dim result = MsgBox("¿Estas seguro de eliminar los trabajadores seleccionados?", vbYesNo)
        If result = MsgBoxResult.Yes Then
            Dim conn As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
            conn.Open()
            If conn.State = ConnectionState.Open Then
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            End If

            Select Case ComboBoxemprat.Text
                Case "ETT"
                    empex = "1"
                Case "OUTSOURCING"
                    empex = "3"
                Case "ALDETALLE"
                    empex = "5"
                Case "RIARYS"
                    empex = "6"
            End Select
            For Each fila As DataGridViewRow In DataGridViewexprl.SelectedRows
                ' The id comes from the hidden EXPID column by name, and & "" passes it as a
                ' string.
                Dim idex = fila.Cells("EXPID").Value
                Dim commandBorrar = New SqlCommand("delete from EXCEPCIONESPRL where EXPID = @EXPID", conn)
                commandBorrar.Parameters.AddWithValue("@EXPID", idex & "")
                Dim tableBorrar = New DataTable
                Dim adapterBorrar = New SqlDataAdapter(commandBorrar)
                ' Each row is deleted by its own command. A failure shows a message and the loop
                ' goes on with the next row.
                Try
                    adapterBorrar.Fill(tableBorrar)
                Catch ex As Exception
                    MsgBox("Error al eliminar EL TRABAJADOR" + vbLf + ex.Message)
                End Try
            Next

            ' The reload drops the deleted rows and keeps the load-time column layout.
            Dim sSql As String = "SELECT EXPEMPRESA,trtrabajador,trnombrecompleto,EXPID,EXCAUSA
        FROM PRIVAVIA.dbo.EXCEPCIONESPRL
        inner join no3001.dbo.trabajador on trcodigo = EXIDCANDIDATO and EXPEMPRESA = trempresa
        order by trnombrecompleto"

            Dim command As New SqlCommand(sSql, conn)
            Dim adapter As New SqlDataAdapter(command)
            Dim table As New DataTable
            command.CommandTimeout = 100

            Try
                adapter.Fill(table)
            Catch ex As Exception
                MsgBox("No se ha podido obtener los datos disponibles" + vbLf + ex.Message, MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End Try

            DataGridViewexprl.DataSource = Nothing
            DataGridViewexprl.DataSource = table
            DataGridViewexprl.Columns(0).HeaderText = "EMP"
            DataGridViewexprl.Columns(0).Width = 30
            DataGridViewexprl.Columns(1).HeaderText = "SYDANIA"
            DataGridViewexprl.Columns(1).Width = 50
            DataGridViewexprl.Columns(2).HeaderText = "Trabajador"
            DataGridViewexprl.Columns(2).Width = 250
            DataGridViewexprl.Columns(3).Visible = False
            DataGridViewexprl.Columns(4).HeaderText = "Observación"
            DataGridViewexprl.Columns(4).Width = 250
            DataGridViewexprl.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewexprl.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            conn.Close()
        End If
    End Sub
End Class
