Imports System.Data.SqlClient

''' <summary>
''' Sign-in: checks the name and password against EMPLEADO of PRIVAVIA, keeps the user's values in
''' AsignacionVariables and builds the connection strings from the ServidorSQL setting.
''' </summary>
Public Class Acceso

    Private Sub ButtonEntrar_Click(sender As Object, e As EventArgs) Handles ButtonEntrar.Click
        If Trim(TextBoxUsuario.Text) = "" Then
            MsgBox("Escribe tu usuario", vbCritical)
            TextBoxUsuario.Select()
            Exit Sub
        End If

        ' Same form of connection string as CambiarBBDD, on the server the setting names.
        CadenaConexionPrivavia = "Data Source=" & My.Settings.ServidorSQL & ";User ID=sa; password=<password>;initial catalog=PRIVAVIA" & ModoSG2 & ";Integrated Security=false;Connection Timeout=100"
        CadenaConexionSYDANIA = "Data Source=" & My.Settings.ServidorSQL & ";User ID=sa; password=<password>;initial catalog=no3" & ModoSG & ";Integrated Security=false;Connection Timeout=100"
        CadenaConexionSMS = "Data Source=" & My.Settings.ServidorSQL & ";User ID=sa; password=<password>;initial catalog=BELTELIOHOTEL;Integrated Security=false;Connection Timeout=100"
        TipoConexion = "Conectado a " & My.Settings.ServidorSQL
        ' The file server of the share \\rutacapIP\datos\..., the network folder closed with the main window.
        rutacapIP = My.Settings.ServidorFicheros
        rutaCompartida = "\\" & rutacapIP & "\datos"
        VERSIONsgt = My.Application.Info.Version.ToString

        Dim comando As New SqlCommand("SELECT Id, Nombre, Correo, Pass, NivelAcceso, DPTO, Autorizado, OKCONDICIONES, GRADO, empresa, centro FROM EMPLEADO WHERE Nombre = @Nombre", New SqlConnection(CadenaConexionPrivavia))
        comando.Parameters.AddWithValue("@Nombre", Trim(TextBoxUsuario.Text))
        Dim Datos As New DataTable
        Try
            Dim adaptador As New SqlDataAdapter(comando)
            adaptador.Fill(Datos)
        Catch ex As Exception
            MsgBox("No se ha podido conectar con la base de datos" & vbLf & ex.Message, vbCritical)
            Exit Sub
        End Try

        ' The stored password is trimmed, as ConfirmaClave compares it.
        If Datos.Rows.Count = 0 OrElse Trim(Convert.ToString(Datos.Rows(0)("Pass"))) <> TextBoxPass.Text Then
            MsgBox("Usuario o contraseña incorrecta", vbCritical)
            TextBoxPass.Text = ""
            TextBoxPass.Select()
            Exit Sub
        End If

        Dim fila As DataRow = Datos.Rows(0)
        IDEmpleado = Trim(Convert.ToString(fila("Id")))
        NOMBREACCESO = Trim(Convert.ToString(fila("Nombre")))
        CorreoUsuario = Trim(Convert.ToString(fila("Correo")))
        valorpass = Trim(Convert.ToString(fila("Pass")))
        VarAcceso = Trim(Convert.ToString(fila("NivelAcceso")))
        VarIDDPTOUsuario = Trim(Convert.ToString(fila("DPTO")))
        varAutorizado = Trim(Convert.ToString(fila("Autorizado")))
        VarGrado = Val(Convert.ToString(fila("GRADO")))
        valorEmpresa = Trim(Convert.ToString(fila("empresa")))
        valorCentro = Trim(Convert.ToString(fila("centro")))

        ' A user who has not accepted the legal conditions accepts them first; condicioneslegales
        ' mails a new password, with which the user signs in again.
        If Trim(Convert.ToString(fila("OKCONDICIONES"))) <> "S" Then
            condicioneslegales.ShowDialog()
            TextBoxPass.Text = ""
            Exit Sub
        End If

        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub ButtonSalir_Click(sender As Object, e As EventArgs) Handles ButtonSalir.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub TextBoxPass_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBoxPass.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            ButtonEntrar.PerformClick()
        End If
    End Sub
End Class
