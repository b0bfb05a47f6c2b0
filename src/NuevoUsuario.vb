' Collects a full name, user name, password and email, then inserts one EMPLEADO row as an
' unauthorised ('N') user tied to the client, company and centre held in Cli, valorEmpresa and
' valorCentro. Load clears the fields, Button1 validates and inserts, and Button2 closes without
' saving.
Imports System.Data.SqlClient

''' <summary>
''' A new client user (level 20) for the client, company and centre chosen in
''' GestionUsuariosCliente, which lists the users of that client.
''' </summary>
Public Class NuevoUsuario

    Private Sub NuevoUsuario_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The label shows CliE, while the insert stores Cli.
        Label6.Text = "Cliente: " & Trim(CliE)
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = ""
    End Sub

    ''' <summary>
    ''' Checks the four fields in order and stops at the first empty one, then adds the user with
    ''' the next free ID, as ControlDeUsuarios does.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Only exactly empty text is rejected, so a field holding spaces passes.
        If TextBox1.Text = "" Then
            MsgBox("Falta el nombre completo")
            Exit Sub
        End If
        If TextBox2.Text = "" Then
            MsgBox("Falta el nombre de usuario")
            Exit Sub
        End If
        If TextBox3.Text = "" Then
            MsgBox("Falta la contraseña")
            Exit Sub
        End If
        If TextBox4.Text = "" Then
            MsgBox("Falta el correo")
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
        Dim cmd14 As New SqlCommand(" SELECT MAX(ID) ID FROM EMPLEADO", ConexionPrivavia)
        Dim sda14 As New SqlDataAdapter(cmd14)
        Dim dt14 As New DataTable
        sda14.Fill(dt14)
        ' When EMPLEADO has no rows, MAX returns NULL and the ID stays 1; otherwise it is the
        ' highest ID plus one, so 41 gives 42.
        Dim idEmpleadoNuevo As Integer = 1
        If dt14.Rows.Count > 0 AndAlso dt14.Rows(0).Item("ID") IsNot DBNull.Value Then
            idEmpleadoNuevo = Convert.ToInt32(dt14.Rows(0).Item("ID")) + 1
        End If

        Dim cmd11 As New SqlCommand("INSERT INTO EMPLEADO (ID, NombreCompleto, NOMBRE, PASS, NivelAcceso, correo, autorizado, idcliente, empresa, centro) 
        VALUES(@id, @nombrecompleto, @nombre, @pass, '20', @correo, 'N', @cliente, @empresa, @centro)", ConexionPrivavia)
        cmd11.Parameters.AddWithValue("@id", idEmpleadoNuevo.ToString())
        cmd11.Parameters.AddWithValue("@nombrecompleto", TextBox1.Text)
        cmd11.Parameters.AddWithValue("@nombre", TextBox2.Text)
        cmd11.Parameters.AddWithValue("@pass", TextBox3.Text)
        cmd11.Parameters.AddWithValue("@correo", TextBox4.Text)
        ' A Nothing value in Cli, valorEmpresa or valorCentro is stored as empty text rather than
        ' NULL.
        cmd11.Parameters.AddWithValue("@cliente", If(Cli, ""))
        cmd11.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
        cmd11.Parameters.AddWithValue("@centro", If(valorCentro, ""))
        Dim SDE As New SqlDataAdapter(cmd11)
        Dim TABEL As New DataTable
        Try
            ' Fill runs the INSERT, and the table stays empty.
            SDE.Fill(TABEL)
            MsgBox("Usuario añadido con exito", vbInformation)
        Catch ex As Exception
            ' On failure the form stays open with its entries kept, so the user can correct them
            ' and retry.
            MsgBox("No se ha podido añadir el usuario nuevo" & vbLf & ex.Message, vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        Me.Cursor = Cursors.Default
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
