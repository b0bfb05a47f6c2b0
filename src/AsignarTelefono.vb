Imports System.Data.SqlClient

''' <summary>
''' Assigns a user of EMPLEADO the phone and short number kept in TelefonoEmp and TelefonoEmpCorto.
''' </summary>
Public Class AsignarTelefono

    Private Sub AsignarTelefono_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim cm As New SqlCommand("SELECT Id, Nombre, TelefonoEmp, TelefonoEmpCorto FROM EMPLEADO order by Nombre", New SqlConnection(CadenaConexionPrivavia))
        Dim dt As New DataTable
        Try
            Call New SqlDataAdapter(cm).Fill(dt)
        Catch ex As Exception
            MsgBox("No se ha podido obtener los usuarios" & vbLf & ex.Message, MsgBoxStyle.Critical)
            Exit Sub
        End Try
        ComboBoxUsuario.DisplayMember = "Nombre"
        ComboBoxUsuario.ValueMember = "Id"
        ComboBoxUsuario.DataSource = dt
        ' Binding selects the first user; the screen starts with none chosen.
        ComboBoxUsuario.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Choosing a user shows the numbers saved for them, so saving changes only what is edited.
    ''' </summary>
    Private Sub ComboBoxUsuario_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxUsuario.SelectedIndexChanged
        Dim fila = TryCast(ComboBoxUsuario.SelectedItem, DataRowView)
        TextBoxTelefono.Text = If(fila Is Nothing, "", Convert.ToString(fila("TelefonoEmp")))
        TextBoxCorto.Text = If(fila Is Nothing, "", Convert.ToString(fila("TelefonoEmpCorto")))
    End Sub

    Private Sub ButtonGuardar_Click(sender As Object, e As EventArgs) Handles ButtonGuardar.Click
        If ComboBoxUsuario.SelectedIndex = -1 Then
            MsgBox("Debe indicar el usuario", vbInformation)
            ComboBoxUsuario.BackColor = Color.LightBlue
            ComboBoxUsuario.Focus()
            Return
        Else
            ComboBoxUsuario.BackColor = Color.White
        End If

        Dim cn As New SqlConnection(CadenaConexionPrivavia)
        Dim cm As New SqlCommand("UPDATE EMPLEADO SET TelefonoEmp = @telefono, TelefonoEmpCorto = @corto WHERE Id = @id", cn)
        cm.Parameters.AddWithValue("@telefono", TextBoxTelefono.Text)
        cm.Parameters.AddWithValue("@corto", TextBoxCorto.Text)
        cm.Parameters.AddWithValue("@id", CInt(ComboBoxUsuario.SelectedValue))
        Try
            cn.Open()
            cm.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("No se ha podido guardar el telefono" & vbLf & ex.Message, MsgBoxStyle.Critical)
            Exit Sub
        Finally
            cn.Close()
        End Try
        ' The list keeps the numbers just saved, so choosing the user again shows them.
        Dim guardada = DirectCast(ComboBoxUsuario.SelectedItem, DataRowView)
        guardada("TelefonoEmp") = TextBoxTelefono.Text
        guardada("TelefonoEmpCorto") = TextBoxCorto.Text
        MsgBox("Telefono asignado", vbInformation)
    End Sub

End Class
