Imports BelteLio
Imports System.Reflection

''' <summary>P1: clients' requests for staff (peticiones) and presences.</summary>
Public Class P1Tests
    Private Shared menu As MDIMenu
    Private Shared sembrado As Boolean

    Public Sub New()
        Entorno.Preparar()
        If Not sembrado Then
            sembrado = True
            ' What a working database always holds: a company, a centre of it, and one request.
            Entorno.Ejecutar("no3001", "INSERT INTO empres (epempresa, epnombre) VALUES ('1', 'EMPRESA P1')")
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO centro (ctrid, ctrcentro) VALUES ('901', 'HOTEL P1'); INSERT INTO DETALLECENTROS (DETCCENTRO, DETCEMPRESA) VALUES ('901', '1')")
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO Restauracion (ID, IDPADRE, NEXO, CLIENTE, RECIBIDOPOR, FECHARECEPCION) VALUES (100, 100, 100, 'SEMILLA P1', 'otro', GETDATE())")
        End If
        If menu Is Nothing OrElse menu.IsDisposed Then
            menu = New MDIMenu
            menu.Show()
        End If
    End Sub

    ''' <summary>Opens a screen from its MDIMenu item, as the user does, and returns it.</summary>
    Private Shared Function Abrir(Of T As Form)(item As String) As T
        Dim p = GetType(MDIMenu).GetProperty(item, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        CType(p.GetValue(menu), ToolStripMenuItem).PerformClick()
        Return menu.PanelContenedor.Controls.OfType(Of T)().Single()
    End Function

    Private Shared Sub Pulsar(c As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub NuevaPeticionGuardaUnaFilaPorUnidadEnRestauracion()
        Using m As New Mensajes
            Dim f = Abrir(Of NuevaPeticion)("NuevaPeticionToolStripMenuItem")
            Try
                f.TextBox11NPI.Text = "9101" : f.TextBox3NPI.Text = "9102" : f.TextBox15NPI.Text = "9103"
                f.ComboBox4NPI.Text = "EVENTUAL"
                f.MaskedTextBox1NPI.Text = "2200" : f.MaskedTextBox2NPI.Text = "0600"
                f.CantidadNPI.Text = "2"
                f.TextBox1NPI.Text = "SALON P1"
                Pulsar(f.PictureBox2NPI)
                Dim filas = Entorno.Ejecutar("PRIVAVIA", "SELECT ID, IDPADRE, horas, CONFIRMADO, SALON, RECIBIDOPOR FROM Restauracion WHERE IDCLIENTE = 9101 ORDER BY ID")
                Assert.Equal(2, filas.Rows.Count)
                Assert.Equal(filas.Rows(0)("IDPADRE"), filas.Rows(1)("IDPADRE"))
                Assert.Equal(8D, CDec(filas.Rows(0)("horas")))
                Assert.Equal("N", filas.Rows(0)("CONFIRMADO"))
                Assert.Equal("admin", filas.Rows(0)("RECIBIDOPOR"))
                Assert.Contains("Registro Añadido Correctamente", m.Textos)
                Assert.Equal(2, f.DataGridView1NPI.Rows.Count)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SalonesAnadeYRenombraUbicacionesDelCliente()
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO UBICACIONES (ID, UBICACION, IDCLIENTE, IDEMPRESA, IDCENTRO) VALUES (9201, 'TERRAZA', '9201', '1', '901')")
        Using m As New Mensajes
            Dim f = Abrir(Of Salones)("NuevaUbicacionToolStripMenuItem")
            Try
                f.TextBoxEmpresa.Text = "1" : f.TextBoxCentro.Text = "901" : f.TextBoxCliente.Text = "9201"
                f.ButtonBuscar.PerformClick()
                Dim dt = CType(f.DataGridView1.DataSource, DataTable)
                Assert.Equal(1, dt.Rows.Count)
                dt.Rows(0)("UBICACION") = "terraza norte"
                dt.Rows.Add(DBNull.Value, "salon azul")
                f.ButtonGuardar.PerformClick()
                Dim filas = Entorno.Ejecutar("PRIVAVIA", "SELECT UBICACION FROM UBICACIONES WHERE IDCLIENTE = '9201' AND IDEMPRESA = '1' AND IDCENTRO = '901' ORDER BY UBICACION")
                Assert.Equal({"SALON AZUL", "TERRAZA NORTE"}, filas.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray())
                Assert.Equal(2, CType(f.DataGridView1.DataSource, DataTable).Rows.Count)
                Assert.Equal({"Cambios guardados"}, m.Textos.ToArray())
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ExportarDallarenEscribeLasPeticionesConfirmadasDelDiaYLasMarcaImpresas()
        Dim dia = New Date(2031, 3, 14)
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO Restauracion (ID, IDPADRE, NEXO, DEPARTAMENTO, FECHAINICIO, CONFIRMADO, IDCLIENTE, IDCATEGORIA, TIPOCONTRATO, TRABAJADOR, HORAENTRADA, horas, NOVOSALON) VALUES " &
                         "(9301, 9301, 9301, 'Restauracion', @d, 'S', '267', '12', 'DIARIO DE CONTRATO', 'PEREZ P1', '09:00', 8, 'SALON P1'), " &
                         "(9302, 9302, 9302, 'Restauracion', @d, 'N', '267', '12', 'DIARIO DE CONTRATO', 'SIN CONFIRMAR P1', '09:00', 8, 'SALON P1')", "@d", dia)
        Dim carpeta = IO.Path.Combine(IO.Path.GetTempPath(), "p1-dallaren-" & Entorno.Puerto)
        AsignacionVariables.rutacapIP = carpeta.TrimStart("/"c)
        IO.Directory.CreateDirectory(IO.Path.Combine(carpeta, "datos", "shercocap", "restauracion", "@"))
        Using m As New Mensajes
            Dim f = Abrir(Of ExportarDallaren)("DallarenToolStripMenuItem1")
            f.ComboBox6.SelectedItem = "Restauracion"
            f.DateTimePicker1.Value = dia
            f.CheckBox1.Checked = True
            f.Button1.PerformClick()
            Assert.Equal({"Exportacion realizada con exito"}, m.Textos.ToArray())
        End Using
        Dim hoja = IO.File.ReadAllText(IO.Path.Combine(carpeta, "datos", "shercocap", "restauracion", "@", "PETICION PRIVAVIA RESTAURACION 14 03 2031.xlsx"))
        Assert.Contains("PEREZ P1", hoja)
        Assert.DoesNotContain("SIN CONFIRMAR P1", hoja)
        Dim impresas = Entorno.Ejecutar("PRIVAVIA", "SELECT ID FROM Restauracion WHERE impreso = '@'")
        Assert.Equal({9301}, impresas.Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))).ToArray())
    End Sub

    <Fact>
    Public Sub VerPeticionesETTListaLasPeticionesDelCentroYSoloConCanceladasLasCanceladas()
        Dim dia = New Date(2031, 4, 9)
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO Restauracion (ID, IDPADRE, NEXO, EMPRESA, CENTRO, FECHAINICIO, IDCLIENTE, CLIENTE, ESTADO, IDDPTO, TRABAJADOR, TIPOCONTRATO, FECHAFIN, CONFIRMADO, RESUELTA, MODIFICADA, CONTABILIZADA) VALUES " &
                         "(9401, 9401, 9401, '1', '1', @d, 9401, 'ABIERTA P1', NULL, '1', 'GARCIA P1', 'EVENTUAL', @d, 'N', 'N', 'N', 'N'), (9402, 9402, 9402, '1', '1', @d, 9401, 'CANCELADA P1', 'C', '1', 'GARCIA P1', 'EVENTUAL', @d, 'N', 'N', 'N', 'N'), " &
                         "(9403, 9403, 9403, '1', '19', @d, 9401, 'OTRO CENTRO P1', NULL, '1', 'GARCIA P1', 'EVENTUAL', @d, 'N', 'N', 'N', 'N')", "@d", dia)
        Using m As New Mensajes
            Dim f = Abrir(Of VerPeticionesETT)("ToolStripMenuItem1")
            Try
                f.ComboBox2VPETT.Text = "Madrid"
                f.DateTimePicker1VPETT.Value = dia : f.DateTimePicker2VPETT.Value = dia
                f.Button1VPETT.PerformClick()
                Dim ids = Function() f.DataGridView1VPETT.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CInt(r.Cells("id").Value)).ToArray()
                Assert.Equal({9401}, ids())
                f.CheckBoxcancel.Checked = True
                f.Button1VPETT.PerformClick()
                Assert.Equal({9401, 9402}, ids())
                Assert.Empty(m.Textos)
            Finally
                f.Close()
            End Try
        End Using
    End Sub
End Class
