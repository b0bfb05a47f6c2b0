Imports BelteLio

''' <summary>P0: the start, sign-in against EMPLEADO and the main window.</summary>
Public Class InicioTests
    Public Sub New()
        Entorno.Preparar()
    End Sub

    <Fact>
    Public Sub AccesoConLaClaveDeEmpleadoGuardaElUsuarioYLasCadenas()
        Assert.Equal("1", AsignacionVariables.IDEmpleado)
        Assert.Equal("10", AsignacionVariables.VarAcceso)
        Assert.Equal("INFORMATICA", AsignacionVariables.VarIDDPTOUsuario)
        Assert.Contains("127.0.0.1," & Entorno.Puerto, AsignacionVariables.CadenaConexionPrivavia)
        Assert.Contains("initial catalog=no3001", AsignacionVariables.CadenaConexionSYDANIA)
    End Sub

    <Fact>
    Public Sub AccesoRechazaClaveErroneaYNombreVacio()
        Using f As New Acceso, m As New Mensajes
            f.Show()
            f.TextBoxUsuario.Text = "admin"
            f.TextBoxPass.Text = "otra"
            f.ButtonEntrar.PerformClick()
            Assert.NotEqual(DialogResult.OK, f.DialogResult)
            f.TextBoxUsuario.Text = " "
            f.ButtonEntrar.PerformClick()
            Assert.NotEqual(DialogResult.OK, f.DialogResult)
            Assert.Equal({"Usuario o contraseña incorrecta", "Escribe tu usuario"}, m.Textos.ToArray())
        End Using
    End Sub
End Class
