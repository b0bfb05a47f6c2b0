' Lets a user edit the title and second body text of document-type templates kept in the
' TIPOSDOCUMENTOS table. On load, the combo box is filled with the types whose TIACTIVO and
' TIINTERNO are both 0. Picking a type stores its TIID in TipoDocSelec2 and loads its TITITULO and
' TICUERPO2 into the two rich text boxes. The modify button writes both boxes back with an UPDATE
' keyed on that same stored TIID, so a type must be picked before saving. The remaining buttons
' drop fixed placeholder tokens into the body text through the clipboard.
Imports System.Data.SqlClient
Public Class ControlPlantillas
    ''' <summary>
    ''' Set to True only while Load binds the combo box, so that the SelectedIndexChanged handler
    ''' ignores the selection changes that binding raises.
    ''' </summary>
    Private isInitializing As Boolean = False ' Flag to track initialization
    ''' <summary>
    ''' Declared without a type, so this field holds an Object. It stays 0 until a type is picked,
    ''' and it is the TIID used by both the SELECT and the UPDATE.
    ''' </summary>
    Dim TipoDocSelec2 = 0

    ' Evento SelectedIndexChanged de ComboBoxTipoDoc2
    Private Sub ComboBoxTipoDoc2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxTipoDoc2.SelectedIndexChanged
        ' If we are initializing, do not process the SelectedIndexChanged event
        If isInitializing Then Exit Sub
        ' Verificar si el ComboBoxTipoDoc2 tiene un elemento seleccionado
        If ComboBoxTipoDoc2.SelectedItem Is Nothing OrElse ComboBoxTipoDoc2.Text = "" Then
            ' Also reached when the selection is cleared outside of Load, because only the
            ' initialization flag suppresses this handler.
            MsgBox("Selecciona un tipo de documento valido")
        Else
            ' Obtener los datos del tipo de documento seleccionado
            TipoDocSelec2 = ComboBoxTipoDoc2.SelectedValue
            Dim conn As New SqlConnection(CadenaConexionPrivavia)
            conn.Open()
            Dim cmd = New SqlCommand("SELECT TIID,TINOMBRE,TITEXTOFIJO,TICUERPO2,TITITULO      
        FROM PRIVAVIA.dbo.TIPOSDOCUMENTOS
        where TIID = @tiid 
        order by TINOMBRE ", conn)
            ' The binary If sends DBNull when the stored value is Nothing. Otherwise the TIID from
            ' SelectedValue goes in as a parameter rather than being spliced into the SQL text.
            cmd.Parameters.AddWithValue("@tiid", If(TipoDocSelec2, DBNull.Value))
            Dim adaptador As New SqlDataAdapter(cmd)
            Dim tabladatos As New DataTable
            Try
                adaptador.Fill(tabladatos)
            Catch ex As Exception
                ' Closes the connection and resets the cursor before leaving, so the boxes keep
                ' whatever text they showed before.
                conn.Close()
                MsgBox("No se ha podido obtener los datos del trabajador. Operación cancelada", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            conn.Close()

            ' Verificar si hay datos en el DataTable
            If tabladatos.Rows.Count > 0 Then
                ' Mostrar el resultado en el TextBox
                RichTextBoxcuerpo2.Text = Convert.ToString(tabladatos.Rows(0)("TICUERPO2"))
                RichTextBoxtitulo2.Text = Convert.ToString(tabladatos.Rows(0)("TITITULO"))
            Else
                ' Si no hay datos, limpiar el TextBox
                RichTextBoxcuerpo2.Text = ""
                RichTextBoxtitulo2.Text = ""
            End If
        End If
    End Sub
    Private Sub Buttonvisualiza_Click(sender As Object, e As EventArgs) Handles Buttonvisualiza.Click

        ' Asks for confirmation first. Answering No stops before any connection is opened.
        Dim MSGConfirm As MsgBoxResult = MsgBox("¿Seguro que quieres modificar esta plantilla?", vbYesNo, "¿Estas seguro?")
        If MSGConfirm = vbNo Then
            MsgBox("Modificación cancelada.")
        Else


            Dim conn As New SqlConnection(CadenaConexionPrivavia)
            conn.Open()
            ' Saves whatever the boxes currently hold to the row whose TIID is in TipoDocSelec2.
            ' Before any selection, that value is still 0.
            Dim cmd = New SqlCommand("UPDATE PRIVAVIA.dbo.TIPOSDOCUMENTOS SET TICUERPO2 = @cuerpo,TITITULO = @titulo where TIID = @tiid", conn)
            cmd.Parameters.AddWithValue("@cuerpo", RichTextBoxcuerpo2.Text)
            cmd.Parameters.AddWithValue("@titulo", RichTextBoxtitulo2.Text)
            cmd.Parameters.AddWithValue("@tiid", If(TipoDocSelec2, DBNull.Value))
            Dim adaptador As New SqlDataAdapter(cmd)
            Dim tabladatos As New DataTable
            Dim filasAfectadas As Integer = 0
            Try
                ' ExecuteNonQuery runs the UPDATE and returns the count of changed rows, which
                ' decides whether the success message is shown.
                filasAfectadas = cmd.ExecuteNonQuery()
            Catch ex As Exception
                conn.Close()
                MsgBox("No se ha podido actualizar la plantill. Operación cancelada", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            conn.Close()
            ' Zero changed rows means no row had the stored TIID, for example when the value is
            ' still 0 and no row uses that id.
            If filasAfectadas = 0 Then
                MsgBox("No se ha actualizado ninguna plantilla. Selecciona un tipo de documento valido", MsgBoxStyle.Exclamation)
            Else
                MsgBox("Plantilla actualizada con exito")
            End If
        End If

    End Sub
    ' Evento Load del formulario
    Private Sub ControlPlantillas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Configuración para llenar el ComboBox
        Dim conn As New SqlConnection(CadenaConexionPrivavia)
        conn.Open()
        Dim SqlTipodocumento = "SELECT TIID,TINOMBRE,TITEXTOFIJO      
        FROM PRIVAVIA.dbo.TIPOSDOCUMENTOS
        where TIACTIVO = 0 and TIINTERNO = 0
        order by TINOMBRE"
        Dim cmd = New SqlCommand(SqlTipodocumento, conn)
        Dim tabladatos As New DataTable
        Dim adaptador As New SqlDataAdapter(cmd)
        Try
            adaptador.Fill(tabladatos)
        Catch ex As Exception
            conn.Close()
            MsgBox("No se ha podido OBTENER LOS TIPOS DE DOCUMENTOS", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        conn.Close()
        ' Establecer el flag de inicialización antes de llenar el ComboBox
        isInitializing = True
        ' Setting DataSource selects the first row and raises SelectedIndexChanged, which the flag
        ' makes the handler ignore. SelectedIndex -1 then leaves the box empty, so the user has to
        ' choose a type themselves.
        With ComboBoxTipoDoc2
            .DataSource = tabladatos
            .DisplayMember = "TINOMBRE"
            .ValueMember = "tiid"
            .SelectedIndex = -1
        End With

        ' Asegúrate de desactivar el flag de inicialización después de llenar el ComboBox
        isInitializing = False
    End Sub


    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Each token button replaces the clipboard contents with its token and pastes it at the
        ' caret of the body box, overwriting any selected text. It then gives focus back to that
        ' box, and whatever the user had on the clipboard is lost.
        Clipboard.SetText("#Nombre")
        RichTextBoxcuerpo2.Paste()
        RichTextBoxcuerpo2.Select()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Clipboard.SetText("#Completo")
        RichTextBoxcuerpo2.Paste()
        RichTextBoxcuerpo2.Select()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Clipboard.SetText("#DNI")
        RichTextBoxcuerpo2.Paste()
        RichTextBoxcuerpo2.Select()
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Clipboard.SetText("#Empresa")
        RichTextBoxcuerpo2.Paste()
        RichTextBoxcuerpo2.Select()
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Clipboard.SetText("#Fecha")
        RichTextBoxcuerpo2.Paste()
        RichTextBoxcuerpo2.Select()
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        Clipboard.SetText("#finicio")
        RichTextBoxcuerpo2.Paste()
        RichTextBoxcuerpo2.Select()
    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        Clipboard.SetText("#ffin")
        RichTextBoxcuerpo2.Paste()
        RichTextBoxcuerpo2.Select()
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        Clipboard.SetText("#fregreso")
        RichTextBoxcuerpo2.Paste()
        RichTextBoxcuerpo2.Select()
    End Sub

    ''' <summary>
    ''' Same clipboard-and-paste pattern as the other token buttons, here with #Cantidad as the
    ''' token.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Clipboard.SetText("#Cantidad")
        RichTextBoxcuerpo2.Paste()
        RichTextBoxcuerpo2.Select()
    End Sub
End Class
