' Lists, adds, edits and deletes the responsables of one company, centre and client through a grid
' bound to dtLista. A search stores the trimmed keys and reloads dtLista, and saving needs a
' search first. Saving walks dtLista by row state, sends one SQL statement per changed row and
' then searches again.
Imports System.Data.SqlClient

''' <summary>
''' People who place the requests of a client (RESPONSABLES: ID, RESPONSABLE, IDCLIENTE, IDEMPRESA, IDCENTRO), the list that
''' NuevaPeticion and RecepcionNuevaPeticion search. BUSCAR lists them; rows are added, changed
''' or deleted in the grid and written with GUARDAR.
''' </summary>
Public Class Responsables
    Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
    Dim dtLista As New DataTable
    ''' <summary>
    ''' These hold the keys of the last search and are set before its query runs. GUARDAR files new
    ''' rows under them, not under whatever the text boxes hold now.
    ''' </summary>
    Dim empresaLista As String = ""
    Dim centroLista As String = ""
    Dim clienteLista As String = ""

    Private Sub ButtonBuscar_Click(sender As Object, e As EventArgs) Handles ButtonBuscar.Click
        ' A box holding only spaces passes this check and is trimmed to an empty key below.
        If TextBoxEmpresa.Text = "" Or TextBoxCentro.Text = "" Or TextBoxCliente.Text = "" Then
            MsgBox("Falta la empresa, el centro o el cliente")
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        empresaLista = Trim(TextBoxEmpresa.Text)
        centroLista = Trim(TextBoxCentro.Text)
        clienteLista = Trim(TextBoxCliente.Text)
        Dim cmd As New SqlCommand("SELECT ID, RESPONSABLE FROM RESPONSABLES WHERE IDCLIENTE = @cliente AND IDEMPRESA = @empresa AND IDCENTRO = @centro ORDER BY RESPONSABLE", ConexionPrivavia)
        cmd.Parameters.AddWithValue("@cliente", clienteLista)
        cmd.Parameters.AddWithValue("@empresa", empresaLista)
        cmd.Parameters.AddWithValue("@centro", centroLista)
        Dim da As New SqlDataAdapter(cmd)
        ' A fresh table for each search keeps rows and row states from an earlier search out of
        ' the grid.
        dtLista = New DataTable
        Try
            da.Fill(dtLista)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        LlenarLista(DataGridView1, dtLista, "RESPONSABLE")
        DataGridView1.Columns("ID").ReadOnly = True
        DataGridView1.Columns("RESPONSABLE").Width = 400
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Writes the grid's new, changed and deleted rows. New rows take MAX(ID) + 1.
    ''' </summary>
    Private Sub ButtonGuardar_Click(sender As Object, e As EventArgs) Handles ButtonGuardar.Click
        ' clienteLista stays empty until a search has run, so this blocks saving before any list
        ' is loaded.
        If clienteLista = "" Then
            MsgBox("Busca primero el cliente")
            Exit Sub
        End If
        VolcarLista(DataGridView1, dtLista, "RESPONSABLE")
        Try
            For Each fila As DataRow In dtLista.Rows
                Select Case fila.RowState
                    Case DataRowState.Added
                        ' The ID is read again for each added row, so each one sees the insert
                        ' before it. With IDs 3 and 7 the next is 8, and an empty table gives
                        ' ISNULL(NULL,0) + 1 = 1.
                        Dim cmdId As New SqlCommand("SELECT ISNULL(MAX(ID),0) + 1 AS ID FROM RESPONSABLES", ConexionPrivavia)
                        Dim dtId As New DataTable
                        Dim daId As New SqlDataAdapter(cmdId)
                        daId.Fill(dtId)
                        Dim cmd As New SqlCommand("INSERT INTO RESPONSABLES (ID, RESPONSABLE, IDCLIENTE, IDEMPRESA, IDCENTRO) VALUES (@id, @texto, @cliente, @empresa, @centro)", ConexionPrivavia)
                        cmd.Parameters.AddWithValue("@id", dtId.Rows(0)("ID"))
                        ' Names are stored trimmed and upper-cased, so " ana " is saved as "ANA".
                        cmd.Parameters.AddWithValue("@texto", Trim(Convert.ToString(fila("RESPONSABLE"))).ToUpper)
                        cmd.Parameters.AddWithValue("@cliente", clienteLista)
                        cmd.Parameters.AddWithValue("@empresa", empresaLista)
                        cmd.Parameters.AddWithValue("@centro", centroLista)
                        Dim da As New SqlDataAdapter(cmd)
                        da.Fill(New DataTable)
                    Case DataRowState.Modified
                        Dim cmd As New SqlCommand("UPDATE RESPONSABLES SET RESPONSABLE = @texto WHERE ID = @id", ConexionPrivavia)
                        cmd.Parameters.AddWithValue("@texto", Trim(Convert.ToString(fila("RESPONSABLE"))).ToUpper)
                        cmd.Parameters.AddWithValue("@id", fila("ID"))
                        Dim da As New SqlDataAdapter(cmd)
                        da.Fill(New DataTable)
                    Case DataRowState.Deleted
                        Dim cmd As New SqlCommand("DELETE FROM RESPONSABLES WHERE ID = @id", ConexionPrivavia)
                        ' A deleted row's current values can't be read, so its ID comes from the
                        ' original version.
                        cmd.Parameters.AddWithValue("@id", fila("ID", DataRowVersion.Original))
                        Dim da As New SqlDataAdapter(cmd)
                        da.Fill(New DataTable)
                End Select
            Next
        Catch ex As Exception
            ' Rows written before the failure stay in the database, and the grid keeps its unsaved
            ' state.
            MsgBox("No se han podido guardar los cambios" & vbLf & ex.Message, MsgBoxStyle.Critical)
            Exit Sub
        End Try
        ' Searching again reloads dtLista, which clears the row states and shows the new IDs. It
        ' reads the text boxes again, so boxes changed since the last search list a different
        ' client.
        ButtonBuscar_Click(ButtonBuscar, EventArgs.Empty)
        MsgBox("Cambios guardados")
    End Sub

    Private Sub ButtonSalir_Click(sender As Object, e As EventArgs) Handles ButtonSalir.Click
        Me.Close()
    End Sub
End Class
