Imports BelteLio
Imports System.Reflection

''' <summary>P2: time marking (punteo), conciliation, rosters, ratios, partes and the hotel system.</summary>
Public Class P2Tests
    Private Shared menu As MDIMenu

    Public Sub New()
        Entorno.Preparar()
        If menu Is Nothing OrElse menu.IsDisposed Then
            menu = New MDIMenu
            menu.Show()
        End If
    End Sub

    ''' <summary>Opens a screen from its MDIMenu item and returns it from PanelContenedor.</summary>
    Private Shared Function Abrir(Of T As Form)(item As String) As T
        For Each f In menu.PanelContenedor.Controls.OfType(Of T)().ToList()
            f.Close()
        Next
        CType(GetType(MDIMenu).GetProperty(item, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).GetValue(menu), ToolStripItem).PerformClick()
        ' Lets the screen finish loading (Mono may run Load from the message loop) before the test fills it.
        Application.DoEvents()
        Return menu.PanelContenedor.Controls.OfType(Of T)().First()
    End Function

    ''' <summary>Raises Click on a control whose handler is private (PictureBox, Label).</summary>
    Private Shared Sub Clic(c As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {EventArgs.Empty})
    End Sub

    Private Shared Function Valor(catalogo As String, sql As String, ParamArray p() As Object) As Object
        Dim t = Entorno.Ejecutar(catalogo, sql, p)
        Return If(t.Rows.Count = 0, Nothing, t.Rows(0)(0))
    End Function

    <Fact>
    Public Sub PunteoETTBuscaCierraFacturaYReabreElMes()
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clcodigo, clcentro, clempresa, CLNOMBRE) VALUES (7101, '1', '1', 'CLIENTE P2 ETT')")
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclcodigo, cclcentro, cclempresa, cclcentrocliente, CCLNOMBRE) VALUES ('7101', '1', 1, 1, 'SUB P2')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (empresa, centro, idcliente, idsubcliente, CONTRATO, fechainicio, TIPOCONTRATO, OKENTRADA, OKSALIDA, cliente) VALUES ('1', '1', 7101, '1', 71011, @f, 'DIARIO DE CONTRATO', 'S', 'S', 'CLIENTE P2 ETT')", "@f", New Date(2030, 3, 5))
        Dim f = Abrir(Of PuntearETT)("PunteoToolStripMenuItem")
        Using m As New Mensajes With {.Respuesta = DialogResult.OK}
            f.ComboBox2PETT.Text = "Madrid"
            f.ComboBox5PETT.Text = "2030"
            f.ComboBox7PETT.Text = "MARZO"
            Clic(f.PictureBox1PETT)
            Assert.Equal({"7101"}, f.DataGridPETT1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("IDCLIENTE").Value)).ToArray())
            f.DataGridPETT1.Rows(0).Cells("Sel").Value = True
            Clic(f.PictureBox3PREP)
            Assert.Equal(1, CInt(Valor("PRIVAVIA", "SELECT COUNT(*) FROM CLIENTESCERRADOS WHERE CCIDCLIENTE = '7101' AND ccmes = '3' AND ccyear = 2030")))
            Assert.Equal(0, f.DataGridPETT1.Rows.Count)
            Assert.Equal(1, f.DataGridViewpisfac1.Rows.Count)
            f.DataGridViewpisfac1.Rows(0).Cells("Selff").Value = True
            Clic(f.PictureBoxacf)
            Assert.Equal("1", CStr(Valor("PRIVAVIA", "SELECT CCFIDSUBCLIENTE FROM CLIENTESFACTURADOS WHERE CCFIDCLIENTE = '7101' AND CCFMES = '3' AND CCFYEAR = '2030'")))
            Assert.Equal(1, f.DataGridView1facE.Rows.Count)
            f.DataGridViewpisfac1.Rows(0).Cells("Selff").Value = True
            Clic(f.PictureBox4PREP)
            Assert.Equal(0, CInt(Valor("PRIVAVIA", "SELECT COUNT(*) FROM CLIENTESCERRADOS WHERE CCIDCLIENTE = '7101'")))
            Assert.Equal(1, f.DataGridPETT1.Rows.Count)
            Assert.Equal({"¡¡Completado!!", "Añadido con exito"}, m.Textos.ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub ConciliacionConciliaYDeshaceLosPisosDelDia()
        Entorno.Ejecutar("no3001", "INSERT INTO empres (epempresa, epnombre) VALUES ('3', 'OUTSOURCING')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO centro (ctrid, ctrcentro) VALUES ('71', 'CENTRO P2'); INSERT INTO DETALLECENTROS (DETCCENTRO, DETCEMPRESA) VALUES ('71', '3')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, empresa, centro, idcliente, idsubcliente, fechainicio, TIPOCONTRATO) VALUES (7201, '3', '71', 712, '1', @f, 'DIARIO DE CONTRATO')", "@f", New Date(2030, 4, 9))
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO PISOS (IDPETICION, IDLABOR, CONCILIADO) VALUES (7201, 72, 'N'); INSERT INTO MODIFPETICIONES (IDMODIFICACION) VALUES (1)")
        Entorno.Ejecutar("no3001", "INSERT INTO valuni (vucodigo, vunombre) VALUES (72, 'LABOR P2')")
        Dim f = Abrir(Of Conciliacion)("ConciliaciónToolStripMenuItem")
        Using m As New Mensajes With {.Respuesta = DialogResult.Yes}
            ' The user clicks company 3 in the list (the screen keeps the item its DrawItem drew last).
            Dim empresa = f.ListBoxempVCON.Items.Cast(Of Object)().First(Function(i) CStr(i.CampoOculto) = "3")
            f.ListBoxempVCON.SelectedItem = empresa
            GetType(Conciliacion).GetField("elidVCOn", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(f, empresa)
            Clic(f.ListBoxempVCON)
            f.ComboBox2.SelectedValue = "71"
            f.DateTimePickerconcilia.Value = New Date(2030, 4, 9)
            f.TextBox11con.Text = "712"
            f.CheckBox4.Checked = True
            Clic(f.PictureBox4)
            Assert.Equal("S", Valor("PRIVAVIA", "SELECT CONCILIADO FROM PISOS WHERE IDPETICION = 7201"))
            f.Button1conci.PerformClick()
            Assert.Equal("N", Valor("PRIVAVIA", "SELECT CONCILIADO FROM PISOS WHERE IDPETICION = 7201"))
            Assert.Equal({"Conciliacion conciliada del cliente: 712 del dia 09/04/2030 y de la empresa: 3", "Conciliacion desconciliada del cliente: 712 del dia 09/04/2030 y de la empresa: 3"},
                         Entorno.Ejecutar("PRIVAVIA", "SELECT MODIFICACION FROM MODIFPETICIONES WHERE MODIFICACION LIKE '%cliente: 712 %' ORDER BY IDMODIFICACION").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray())
            Assert.Equal("Conciliacion realizada", m.Textos(0))
            Assert.Equal("Conciliacion restaurada, acuerdate de volver a conciliar", m.Textos.Last())
            m.Textos.Clear()
            f.TextBox11con.Text = ""
            Clic(f.PictureBox4)
            f.TextBox11con.Text = "712"
            f.CheckBox4.Checked = False
            f.ComboBox1.Text = ""
            Clic(f.PictureBox4)
            f.CheckBox4.Checked = True
            valorEmpresaVCOn = "1"
            Clic(f.PictureBox4)
            Assert.Equal({"Falta el cliente", "Falta el subcliente", "No hay cliente seleccionado"}, m.Textos.ToArray())
        End Using
    End Sub
End Class
