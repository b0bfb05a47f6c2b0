' Drives the sign-in and the main window through their real forms against a database that Entorno
' prepares, then checks what they leave in AsignacionVariables, in the controls and in the texts
' gathered by Mensajes. Each class's constructor calls Entorno.Preparar, and xUnit builds a new
' instance for every case, so each case starts from Preparar's state. MDIMenu is always opened
' with Mensajes in scope, often with Respuesta set so any question it asks gets an answer. A case
' that changes the shared access level saves it first and puts it back in a Finally, so later
' cases see the level Preparar left.
Imports BelteLio

''' <summary>P0: the start, sign-in against EMPLEADO and the main window.</summary>
Public Class InicioTests
    Public Sub New()
        ' xUnit creates a fresh InicioTests for every Fact, so Preparar runs before each case. The
        ' first case below reads AsignacionVariables straight after it, with no Entrar of its own.
        Entorno.Preparar()
    End Sub

    <Fact>
    Public Sub AccesoConLaClaveDeEmpleadoGuardaElUsuarioYLasCadenas()
        ' No EMPLEADO row is inserted in this case, so these values come from Preparar's sign-in
        ' alone: employee 1, access level 10, department INFORMATICA.
        Assert.Equal("1", AsignacionVariables.IDEmpleado)
        Assert.Equal("10", AsignacionVariables.VarAcceso)
        Assert.Equal("INFORMATICA", AsignacionVariables.VarIDDPTOUsuario)
        ' The PRIVAVIA connection string must point at the local server on Entorno's port. The
        ' other string must name the no3001 catalog, which other cases also query through
        ' Entorno.Ejecutar.
        Assert.Contains("127.0.0.1," & Entorno.Puerto, AsignacionVariables.CadenaConexionPrivavia)
        Assert.Contains("initial catalog=no3001", AsignacionVariables.CadenaConexionSYDANIA)
    End Sub

    <Fact>
    Public Sub AccesoTomaEmpresaYCentroDelEmpleadoYLosValoresDelInicio()
        ' A second employee, with Autorizado and OKCONDICIONES both 'S', company 3 and centre 71.
        ' Entrar then signs in with its name and password instead of Preparar's user.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO EMPLEADO (Id, Nombre, Pass, NivelAcceso, Autorizado, OKCONDICIONES, empresa, centro) VALUES (2, 'delegacion', 'c2', '10', 'S', 'S', 3, 71)")
        Entorno.Entrar("delegacion", "c2")
        ' Company and centre are read from the signed-in user's EMPLEADO row and kept as strings.
        Assert.Equal({"3", "71"}, {AsignacionVariables.valorEmpresa, AsignacionVariables.valorCentro})
        ' TrimStart removes every leading '/', so a shared path such as "//srv/x" is expected here
        ' as "srv/x".
        Assert.Equal(Entorno.Compartida.TrimStart("/"c), AsignacionVariables.rutacapIP)
        Assert.Contains("initial catalog=BELTELIOHOTEL", AsignacionVariables.CadenaConexionSMS)
        ' The window is shown inside Mensajes with Respuesta Yes, so any question it asks while
        ' loading gets Yes.
        Using mensajes As New Mensajes With {.Respuesta = DialogResult.Yes}, m As New MDIMenu
            m.Show()
            ' The status bar must show the BelteLio assembly's own version string, so it changes
            ' whenever the assembly version does.
            Assert.Equal(GetType(MDIMenu).Assembly.GetName().Version.ToString(), m.ToolStripStatusLabel1.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AccesoRechazaClaveErroneaYNombreVacio()
        ' Acceso is shown directly rather than through Entrar, so its DialogResult tells whether
        ' the button accepted the user.
        Using f As New Acceso, m As New Mensajes
            f.Show()
            f.TextBoxUsuario.Text = "admin"
            f.TextBoxPass.Text = "otra"
            f.ButtonEntrar.PerformClick()
            ' A wrong password leaves DialogResult short of OK, so the form stays open for another
            ' try.
            Assert.NotEqual(DialogResult.OK, f.DialogResult)
            ' A name of a single space counts as empty.
            f.TextBoxUsuario.Text = " "
            f.ButtonEntrar.PerformClick()
            Assert.NotEqual(DialogResult.OK, f.DialogResult)
            ' Both rejections together produced exactly these two texts, in this order, so neither
            ' attempt showed any other message.
            Assert.Equal({"Usuario o contraseña incorrecta", "Escribe tu usuario"}, m.Textos.ToArray())
        End Using
    End Sub
End Class

''' <summary>P0: MDIMenu after the sign-in: menus by access level, status-bar counts from the database.</summary>
Public Class MenuPrincipalTests
    Public Sub New()
        Entorno.Preparar()
    End Sub

    ''' <summary>
    ''' Opens a window of its own and returns it shown. The caller disposes it, and each counter is
    ''' read after Show has run the load.
    ''' </summary>
    Private Function Abrir() As MDIMenu
        Dim m As New MDIMenu
        m.Show()
        Return m
    End Function

    <Fact>
    Public Sub MenuMuestraLosMenusDelNivelYLosContadores()
        ' Rows 900001 to 900003 are today's and confirmed. Against 900001 the others change one
        ' value each: 900002 is company 3, 900003 is contract type PRESENCIA SIN, and 900004 in
        ' the next insert is yesterday's with ESTADO 'P'. Each counter checked below reads 1 from
        ' this set.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO Restauracion (ID, FECHAINICIO, CONFIRMADO, empresa, TIPOCONTRATO) VALUES (900001, @f, 'S', '1', 'CAMARERO'), (900002, @f, 'S', '3', 'CAMARERO'), (900003, @f, 'S', '1', 'PRESENCIA SIN')", "@f", Date.Today)
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO Restauracion (ID, FECHAINICIO, CONFIRMADO, ESTADO, empresa, TIPOCONTRATO) VALUES (900004, @f, 'S', 'P', '1', 'CAMARERO')", "@f", Date.Today.AddDays(-1))
        Using mensajes As New Mensajes With {.Respuesta = DialogResult.Yes}
            Dim m = Abrir()
            ' Preparar's level 10 shows both the administration and EDUCA menus.
            Assert.True(m.AdministraciónToolStripMenuItem.Available)
            Assert.True(m.EDUCAToolStripMenuItem.Available)
            Assert.Equal("1", m.ToolStripStatusLabel5.Text)
            Assert.Equal("1", m.nhTool1.Text)
            Assert.Equal("1", m.ToolStripStatusLabel12.Text)
            ' The user label carries the name Preparar signed in with.
            Assert.Equal("admin", m.ToolStripUsuario.Text)
            m.Dispose()
            ' A machine that writes dates month first counts the same rows.
            Dim cultura = Threading.Thread.CurrentThread.CurrentCulture
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
            Try
                m = Abrir()
                Assert.Equal({"1", "1", "1"}, {m.ToolStripStatusLabel5.Text, m.nhTool1.Text, m.ToolStripStatusLabel12.Text})
                m.Dispose()
            Finally
                ' The culture is put back in Finally, so a failing assert cannot leave en-US in
                ' force for whatever runs next on this thread.
                Threading.Thread.CurrentThread.CurrentCulture = cultura
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub MenuOcultaLoQueElNivelNoPermite()
        ' VarAcceso is shared by every case, so it is saved here and restored in Finally even when
        ' an assert fails.
        Dim nivel = AsignacionVariables.VarAcceso
        AsignacionVariables.VarAcceso = "8"
        Try
            Using mensajes As New Mensajes With {.Respuesta = DialogResult.Yes}
                Dim m = Abrir()
                ' Level 8 hides Outsourcing and Administración but still shows SGM.
                Assert.False(m.OutsourcingToolStripMenuItem.Available)
                Assert.False(m.AdministraciónToolStripMenuItem.Available)
                Assert.True(m.SGMToolStripMenuItem1.Available)
                m.Dispose()
            End Using
        Finally
            AsignacionVariables.VarAcceso = nivel
        End Try
    End Sub
    <Fact>
    Public Sub ActualizarMuestraLaVersionYNoActualizaSinInstalacionDeRed()
        ' Respuesta OK answers the message shown when the update is refused.
        Using mensajes As New Mensajes With {.Respuesta = DialogResult.OK}
            Dim m = Abrir()
            m.ActualizarToolStripMenuItem.PerformClick()
            ' The update screen must open inside PanelContenedor. Single fails if it is missing
            ' there or was opened twice.
            Dim f = m.PanelContenedor.Controls.OfType(Of ActualizacionForm)().Single()
            Assert.Equal(GetType(MDIMenu).Assembly.GetName().Version.ToString(), f.Label2.Text)
            f.Button1.PerformClick()
            ' Exactly one message: the program was not installed from the network, so Button1
            ' updates nothing.
            Assert.Equal({"Este programa no se ha instalado desde la red, no se puede actualizar desde aqui"}, mensajes.Textos.ToArray())
            m.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub BuscarEnElMenuMuestraElMenuDeLaEntradaEncontrada()
        Using mensajes As New Mensajes
            Dim m = Abrir()
            ' Setting Text alone, with no key or click, filters the menus. The search text is used
            ' exactly as written.
            m.TextBoxBusMenu.Text = "diaponibilidad"
            ' The menu holding the match stays available and a menu with no match is hidden.
            Assert.True(m.RestauraciónToolStripMenuItem.Available)
            Assert.False(m.InformacionToolStripMenuItem.Available)
            Assert.Empty(mensajes.Textos)
            m.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub CerrarConNivel8CuentaLasDeHoyYUnNoNoVuelveAPreguntar()
        Dim nivel = AsignacionVariables.VarAcceso
        AsignacionVariables.VarAcceso = "8"
        ' An unconfirmed ('N') request for today, department 1. The Finally deletes it by ID so
        ' later counts of today's requests do not include it.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO Restauracion (ID, FECHAINICIO, CONFIRMADO, empresa, TIPOCONTRATO, IDDPTO) VALUES (38100, @f, 'N', '1', 'CAMARERO', 1)", "@f", Date.Today)
        Try
            ' Respuesta No answers the question about today's unconfirmed requests. With that
            ' answer the close is cancelled.
            Using mensajes As New Mensajes With {.Respuesta = DialogResult.No}
                Dim m = Abrir()
                ' The close event's handler, run once: closing the window here also calls mpr.dll.
                Dim cierre As New ComponentModel.CancelEventArgs
                ' The handler is invoked with the window as sender and a CancelEventArgs the case
                ' keeps. Record.Exception captures anything thrown after Cancel is set and the
                ' message shown, so only those two effects are checked.
                Record.Exception(Sub() GetType(MDIMenu).GetMethod("MDIMenu_Closing", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(m, {m, cierre}))
                Assert.True(cierre.Cancel)
                Assert.Single(mensajes.Textos)
                Assert.Contains("peticiones por confirmar hoy", mensajes.Textos(0))
                m.Dispose()
            End Using
        Finally
            AsignacionVariables.VarAcceso = nivel
            Entorno.Ejecutar("PRIVAVIA", "DELETE FROM Restauracion WHERE ID = 38100")
        End Try
    End Sub
End Class
