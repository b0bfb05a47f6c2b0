' Drives the program's WinForms screens end to end against the two test catalogues, "no3001" and
' "PRIVAVIA". Each test seeds rows through Entorno.Ejecutar, opens a screen through an MDIMenu
' item or as a form of its own, fills its controls and raises clicks and key presses by
' reflection. It then checks the grids, the message texts collected by Mensajes and the rows the
' screen wrote. One MDIMenu lives in a shared field across test instances, and the constructor
' restores the roster month and year before every test. Modal dialogs are answered by helpers that
' poll Application.OpenForms on a WinForms timer, and seeding helpers such as Sembrar99 write
' shared rows that later tests reuse.
Imports BelteLio
Imports System.IO
Imports System.Reflection

''' <summary>P2: time marking (punteo), conciliation, rosters, ratios, partes and the hotel system.</summary>
Public Class P2Tests
    Implements IClassFixture(Of Servicios)
    ''' <summary>
    ''' Shared, so every test instance xUnit builds reuses one main window and its PanelContenedor;
    ''' the constructor rebuilds it only when it is missing or has been disposed.
    ''' </summary>
    Private Shared menu As MDIMenu
    ' The roster's month and year as the program starts with them, put back before each test (the roster tests set them as VerPeticionesPisos does).
    Private Shared ReadOnly turnoInicial As String() = {ppturañoc, ppturmesc}
    ''' <summary>
    ''' The class fixture xUnit creates once for the whole class and hands to each instance; tests
    ''' use its Carpeta for files the hotel service reads and its Recibidos log to check mail that
    ''' was sent.
    ''' </summary>
    Private ReadOnly servicios As Servicios

    ''' <summary>
    ''' xUnit builds a new instance for every test, so this runs before each one: the environment is
    ''' prepared first, then the roster values are put back, then the shared menu is shown if
    ''' needed.
    ''' </summary>
    Public Sub New(servicios As Servicios)
        Me.servicios = servicios
        Entorno.Preparar()
        ' Without this, a roster test that set ppturañoc or ppturmesc would leave its month and
        ' year for the next test, and the grid and create screens would open on the wrong month.
        ppturañoc = turnoInicial(0) : ppturmesc = turnoInicial(1)
        ' A test that closes the main window leaves a disposed form in the field; IsDisposed
        ' catches that, so Abrir never clicks items on a dead menu.
        If menu Is Nothing OrElse menu.IsDisposed Then
            menu = New MDIMenu
            menu.Show()
        End If
    End Sub

    ''' <summary>Opens a screen from its MDIMenu item and returns it from PanelContenedor.</summary>
    Private Shared Function Abrir(Of T As Form)(item As String) As T
        ' Closing every open screen of the same type first means First() at the end returns the
        ' one this click opened, not one left over from an earlier test with its old filters and
        ' grids.
        For Each f In menu.PanelContenedor.Controls.OfType(Of T)().ToList()
            f.Close()
        Next
        ' The menu item is read as a property by its name, public or not, and clicked as the user
        ' would. A wrong item name makes GetProperty return Nothing, and GetValue then fails with
        ' NullReferenceException, so the test stops here rather than later.
        CType(GetType(MDIMenu).GetProperty(item, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).GetValue(menu), ToolStripItem).PerformClick()
        ' Lets the screen finish loading (Mono may run Load from the message loop) before the test fills it.
        Application.DoEvents()
        ' First throws when the click put no screen of type T in PanelContenedor, which makes a
        ' mismatched item name and type fail at this point.
        Return menu.PanelContenedor.Controls.OfType(Of T)().First()
    End Function

    ''' <summary>Raises Click on a control whose handler is private (PictureBox, Label).</summary>
    Private Shared Sub Clic(c As Control)
        ' OnClick is protected on Control, so it is reached by reflection; it raises Click as a
        ' real click does, whether or not the control is focusable. An exception thrown in the
        ' handler comes back wrapped in TargetInvocationException, which several tests assert on.
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Takes the parameters as name, value pairs passed on to Entorno.Ejecutar, as every call in
    ''' this class does.
    ''' </summary>
    Private Shared Function Valor(catalogo As String, sql As String, ParamArray p() As Object) As Object
        Dim t = Entorno.Ejecutar(catalogo, sql, p)
        ' Nothing only when the query returns no rows; a NULL in the first cell comes back as
        ' DBNull.Value, so callers that need Nothing for a missing row, as the conciliation check
        ' does, rely on the WHERE clause finding nothing.
        Return If(t.Rows.Count = 0, Nothing, t.Rows(0)(0))
    End Function

    ''' <summary>Client CLIENTE of company 3, centre 1, with a roster (one governess, two floors) for month MES of AÑO; returns the roster's CUID.</summary>
    Private Shared Function ClienteConCuadrante(cliente As Integer, nombre As String, año As String, mes As String) As String
        ' Company 3 and centre 1 are fixed here; callers vary only the client code and name, and
        ' the roster screens read these back through ppturempc and ppturcentc.
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clcodigo, clcentro, clempresa, CLNOMBRE) VALUES (@c, '1', '3', @n)", "@c", cliente, "@n", nombre)
        ' One governess and two floors, every other section zero. Year and month are stored
        ' exactly as passed, so callers passing "07" and "8" get rosters the screens must find
        ' under those same strings.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO CUADRANTESLIBRES (CUANO, CUMES, CUIDCLIENTE, CUEMPRESA, CUCENTRO, CUGOBER, CUPISOS, CUZONAS, CUVALET, CUPISOSEX, CUCRISTAL, CUCONVENCION, CULENCERIA, CUVARIOS, CUMINIBAR) VALUES (@a, @m, @c, '3', '1', 1, 2, 0, 0, 0, 0, 0, 0, 0, 0)", "@a", año, "@m", mes, "@c", CStr(cliente))
        ' CUID is looked up by client alone, so each caller passes a client code no other roster
        ' uses; with two rosters for one client Valor would return whichever row came first.
        Return CStr(Valor("PRIVAVIA", "SELECT CUID FROM CUADRANTESLIBRES WHERE CUIDCLIENTE = @c", "@c", CStr(cliente)))
    End Function

    ''' <summary>Runs an action on the first visible form of type T once it opens (a dialog shown with ShowDialog).</summary>
    Private Class AlAbrir(Of T As Form)
        Implements IDisposable
        ''' <summary>
        ''' The work to do on the dialog, run once on the UI thread from the timer's Tick.
        ''' </summary>
        Private ReadOnly accion As Action(Of T)
        ''' <summary>
        ''' A WinForms timer ticks through the message loop, and ShowDialog keeps pumping that loop
        ''' while it blocks the caller, so Mirar can find and drive the dialog while the test is
        ''' still inside ShowDialog or a click that opens one.
        ''' </summary>
        Private WithEvents reloj As New Timer With {.Interval = 50}

        Public Sub New(a As Action(Of T))
            accion = a
            ' Starts at once, so the caller must build AlAbrir before the ShowDialog or the click
            ' that opens the dialog; built afterwards it would never see the dialog in time.
            reloj.Start()
        End Sub

        Private Sub Mirar(sender As Object, e As EventArgs) Handles reloj.Tick
            ' Visible leaves out a form that exists in OpenForms but is not yet shown, so the
            ' action never fills controls before the dialog's Load has run.
            Dim f = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
            If f Is Nothing Then Exit Sub
            ' Stopped before the action runs, so a slow action, or a second dialog of the same
            ' type opened by the action, cannot trigger it a second time.
            reloj.Stop()
            accion(f)
        End Sub

        ''' <summary>
        ''' Ends with the Using block; if the dialog never opened, the timer stops here instead of
        ''' polling into later tests and driving their forms.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            reloj.Stop()
        End Sub
    End Class

    ''' <summary>Company 99 with its centre 73, a client 7302 (subclient 1) and a worker on floor labour 730 on two days of June 2030.</summary>
    Private Shared sembrado99 As Boolean
    ''' <summary>
    ''' Seeds company 99, centre 73, client 7302 with subclient 1, and one worker's two working
    ''' days; later tests that call it rely on these rows persisting between tests.
    ''' </summary>
    Private Shared Sub Sembrar99()
        ' The flag is Shared, so the rows are written once per test process; every later call
        ' returns at once and uses the rows already in the catalogues.
        If sembrado99 Then Exit Sub
        ' Set before the inserts, so the seed is tried once only in a run even if an insert
        ' throws.
        sembrado99 = True
        Entorno.Ejecutar("no3001", "INSERT INTO empres (epempresa, epnombre) VALUES ('99', 'EMPRESA P2'); INSERT INTO valuni (vucodigo, vunombre) VALUES (730, 'LIMPIEZA P2')")
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clcodigo, clcentro, clempresa, CLNOMBRE, clbloqueado) VALUES (7302, '73', '99', 'CLIENTE P2 PISOS', 'N')")
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclcodigo, cclcentro, cclempresa, cclcentrocliente, CCLNOMBRE, cclbloqueado) VALUES ('7302', '73', 99, 1, 'SUB PISOS', 'N')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO centro (ctrid, ctrcentro) VALUES ('73', 'CENTRO P2 PISOS'); INSERT INTO DETALLECENTROS (DETCCENTRO, DETCEMPRESA) VALUES ('73', '99')")
        ' Days 2 and 5 give request ids 7300 + 2 = 7302 and 7300 + 5 = 7305; this is why
        ' ControlRatios lists both ids, CuadrantePisos counts 2 days and the annual roster counts
        ' 2 in June.
        For Each d In {2, 5}
            ' Same worker 7302, client, category and eight contract hours on both days; DIARIO DE
            ' CONTRATO is the daily type the floor screens read.
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, empresa, centro, idcliente, idsubcliente, cliente, IDTRABAJADOR, TRABAJADOR, CATEGORIA, fechainicio, TIPOCONTRATO, HORAS, IDPADRE) VALUES (@id, '99', '73', 7302, '1', 'CLIENTE P2 PISOS', 7302, 'ANA P2', 'CAMARERA', @f, 'DIARIO DE CONTRATO', 8, 1)", "@id", 7300 + d, "@f", New Date(2030, 6, d))
            ' Each day gets 12 rooms of labour 730 and HORASTOTAL 8, so ParteNaranja lists 12 per
            ' day and its summary adds them to 12 + 12 = 24.
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO PISOS (IDPETICION, IDLABOR, HABITACIONES, HORASPISOS, HORASTOTAL) VALUES (@id, 730, 12, 0, 8)", "@id", 7300 + d)
        Next
    End Sub

    <Fact>
    Public Sub PunteoETTBuscaCierraFacturaYReabreElMes()
        ' Client 7101 of company 1, centre 1, with subclient 1 in cencli, which the search needs
        ' to list it.
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clcodigo, clcentro, clempresa, CLNOMBRE) VALUES (7101, '1', '1', 'CLIENTE P2 ETT')")
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclcodigo, cclcentro, cclempresa, cclcentrocliente, CCLNOMBRE) VALUES ('7101', '1', 1, 1, 'SUB P2')")
        ' One daily contract 71011 of the client in March with entry and exit both marked 'S', the
        ' only row the month's search should find.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (empresa, centro, idcliente, idsubcliente, CONTRATO, fechainicio, TIPOCONTRATO, OKENTRADA, OKSALIDA, cliente) VALUES ('1', '1', 7101, '1', 71011, @f, 'DIARIO DE CONTRATO', 'S', 'S', 'CLIENTE P2 ETT')", "@f", New Date(2030, 3, 5))
        Dim f = Abrir(Of PuntearETT)("PunteoToolStripMenuItem")
        ' OK answers every confirmation the close, invoice and reopen steps ask for, and m.Textos
        ' collects each message in order for the whole block.
        Using m As New Mensajes With {.Respuesta = DialogResult.OK}
            f.ComboBox2PETT.Text = "Madrid"
            f.ComboBox5PETT.Text = "2030"
            f.ComboBox7PETT.Text = "MARZO"
            ' PictureBox1PETT runs the search for centre, year and month typed above; the grid of
            ' clients still to mark must list client 7101 alone.
            Clic(f.PictureBox1PETT)
            Assert.Equal({"7101"}, f.DataGridPETT1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("IDCLIENTE").Value)).ToArray())
            ' Ticked through Marcar rather than by setting Value, so the grid commits the check
            ' box the way a real click does before the close step reads it.
            Marcar(f.DataGridPETT1, f.DataGridPETT1.Rows(0))
            ' Closing the ticked client shows one message, writes one CLIENTESCERRADOS row for
            ' month '3' of that year and moves the client from the pending grid to the closed one.
            Clic(f.PictureBox3PREP)
            Assert.Equal({"¡¡Completado!!"}, m.Textos.ToArray())
            Assert.Equal(1, CInt(Valor("PRIVAVIA", "SELECT COUNT(*) FROM CLIENTESCERRADOS WHERE CCIDCLIENTE = '7101' AND ccmes = '3' AND ccyear = 2030")))
            Assert.Equal(0, f.DataGridPETT1.Rows.Count)
            Assert.Equal(1, f.DataGridViewpisfac1.Rows.Count)
            ' Selff is the selection column of the closed clients' grid; PictureBoxacf records
            ' each ticked client as invoiced in CLIENTESFACTURADOS, carrying its subclient '1'.
            f.DataGridViewpisfac1.Rows(0).Cells("Selff").Value = True
            Clic(f.PictureBoxacf)
            Assert.Equal("1", CStr(Valor("PRIVAVIA", "SELECT CCFIDSUBCLIENTE FROM CLIENTESFACTURADOS WHERE CCFIDCLIENTE = '7101' AND CCFMES = '3' AND CCFYEAR = '2030'")))
            ' The invoiced client now also shows in DataGridView1facE.
            Assert.Equal(1, f.DataGridView1facE.Rows.Count)
            ' Ticked again before the reopen; PictureBox4PREP reopens the ticked client, deleting
            ' every CLIENTESCERRADOS row it had, so it returns to the pending grid.
            f.DataGridViewpisfac1.Rows(0).Cells("Selff").Value = True
            Clic(f.PictureBox4PREP)
            Assert.Equal(0, CInt(Valor("PRIVAVIA", "SELECT COUNT(*) FROM CLIENTESCERRADOS WHERE CCIDCLIENTE = '7101'")))
            Assert.Equal(1, f.DataGridPETT1.Rows.Count)
            ' Textos runs across the whole Using block, so the close's message and the reopen's
            ' are checked together; invoicing adds no message of its own.
            Assert.Equal({"¡¡Completado!!", "Añadido con exito"}, m.Textos.ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub PunteoETTAnadeElCosteExtraDeLosContratos75Y76DelClienteCerrado()
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clcodigo, clcentro, clempresa, CLNOMBRE) VALUES (7102, '1', '1', 'CLIENTE P2 EXTRA')")
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclcodigo, cclcentro, cclempresa, cclcentrocliente, CCLNOMBRE) VALUES ('7102', '1', 1, 1, 'SUB EXTRA')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (empresa, centro, idcliente, idsubcliente, CONTRATO, fechainicio, TIPOCONTRATO, OKENTRADA, OKSALIDA, cliente) VALUES ('1', '1', 7102, '1', 71021, @f, 'DIARIO DE CONTRATO', 'S', 'S', 'CLIENTE P2 EXTRA')", "@f", New Date(2030, 5, 6))
        ' The client is already closed for May, so the search lists it among the closed clients,
        ' where Selff can be ticked without a close step.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO CLIENTESCERRADOS (CCEMPRESA, CCCENTRO, CCIDCLIENTE, CCIDSUBCLIENTE, ccmes, ccyear) VALUES ('1', '1', '7102', '1', '5', 2030)")
        ' A contract of type 75 for worker 7102 with cpd 71020, starting on the sixth; the extra
        ' cost is booked against this contract, and one such contract gives the count of 1 worker
        ' in the question.
        Entorno.Ejecutar("no3001", "INSERT INTO contra (ctempresa, ctcentro, ctcontrato, cttrabajador, ctcliente, ctcencli, ctcpd, cttipcon, ctfechaini) VALUES ('1', '1', '71022', '7102', 7102, '1', 71020, 75, @f)", "@f", New Date(2030, 5, 6))
        Dim f = Abrir(Of PuntearETT)("PunteoToolStripMenuItem")
        ' Yes answers the confirmation that names the client and the number of workers; both it
        ' and the success text are collected.
        Using m As New Mensajes With {.Respuesta = DialogResult.Yes}
            f.ComboBox2PETT.Text = "Madrid"
            f.ComboBox5PETT.Text = "2030"
            f.ComboBox7PETT.Text = "MAYO"
            Clic(f.PictureBox1PETT)
            ' Single picks the 7102 row out of the closed grid, which may also hold clients closed
            ' by other tests.
            f.DataGridViewpisfac1.Rows.Cast(Of DataGridViewRow).Single(Function(x) CStr(x.Cells("IDCLIENTE").Value) = "7102").Cells("Selff").Value = True
            ' The amount is typed with a decimal comma as the screen reads it; mvprecio then holds
            ' 12,5, as checked below.
            f.TextBox1mov.Text = "12,5"
            ' PictureBox1 adds the extra cost for each ticked client's contracts.
            Clic(f.PictureBox1)
            Assert.Equal({"¿Estas seguro de añadir el coste extra del cliente 7102 de 1 trabajadores?", "Añadido con exito"}, m.Textos.ToArray())
        End Using
        Dim r = Entorno.Ejecutar("no3001", "SELECT mvcpd, mvlinea, mvtrabajador, mvconcepto, mvprecio, mvfecha FROM movtos WHERE mvcliente = '7102'").Rows(0)
        Assert.Equal("71020 1 7102 13 12,5 06/05/2030", $"{r(0)} {r(1)} {r(2)} {r(3)} {r(4):0.##} {r(5):dd/MM/yyyy}")
        ' Adding the extra cost also records the client as invoiced for the month, one row in
        ' CLIENTESFACTURADOS.
        Assert.Equal(1, CInt(Valor("PRIVAVIA", "SELECT COUNT(*) FROM CLIENTESFACTURADOS WHERE CCFIDCLIENTE = '7102' AND CCFMES = '5' AND CCFYEAR = '2030'")))
    End Sub

    <Fact>
    Public Sub ConciliacionConciliaYDeshaceLosPisosDelDia()
        ' Company 3 must exist so the owner-drawn company list offers it to ElegirEmpresa.
        Entorno.Ejecutar("no3001", "INSERT INTO empres (epempresa, epnombre) VALUES ('3', 'OUTSOURCING')")
        ' Centre 71 tied to company 3, so the centre combo lists it once the company is chosen.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO centro (ctrid, ctrcentro) VALUES ('71', 'CENTRO P2'); INSERT INTO DETALLECENTROS (DETCCENTRO, DETCEMPRESA) VALUES ('71', '3')")
        ' The day's request for client 712, subclient 1, in company 3 and centre 71; its Id 7201
        ' links the floor line below.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, empresa, centro, idcliente, idsubcliente, fechainicio, TIPOCONTRATO) VALUES (7201, '3', '71', 712, '1', @f, 'DIARIO DE CONTRATO')", "@f", New Date(2030, 4, 9))
        ' One floor line of labour 72 not yet conciliated; MODIFPETICIONES is given a row before
        ' the screen writes its log, and the query below keeps only this client's lines.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO PISOS (IDPETICION, IDLABOR, CONCILIADO) VALUES (7201, 72, 'N'); INSERT INTO MODIFPETICIONES (IDMODIFICACION) VALUES (1)")
        Entorno.Ejecutar("no3001", "INSERT INTO valuni (vucodigo, vunombre) VALUES (72, 'LABOR P2')")
        Dim f = Abrir(Of Conciliacion)("ConciliaciónToolStripMenuItem")
        Using m As New Mensajes With {.Respuesta = DialogResult.Yes}
            ' The company goes first; choosing it refills the centre combo that SelectedValue "71"
            ' then picks from.
            ElegirEmpresa(f.ListBoxempVCON, "3")
            f.ComboBox2.SelectedValue = "71"
            f.DateTimePickerconcilia.Value = New Date(2030, 4, 9)
            f.TextBox11con.Text = "712"
            ' Ticked, the conciliation goes ahead without a subclient chosen, as the refusals at
            ' the end show.
            f.CheckBox4.Checked = True
            ' PictureBox4 conciliates the day's floor lines, turning CONCILIADO to 'S' and logging
            ' one line in MODIFPETICIONES.
            Clic(f.PictureBox4)
            Assert.Equal("S", Valor("PRIVAVIA", "SELECT CONCILIADO FROM PISOS WHERE IDPETICION = 7201"))
            ' Button1conci undoes it: CONCILIADO back to 'N' and a second log line.
            f.Button1conci.PerformClick()
            Assert.Equal("N", Valor("PRIVAVIA", "SELECT CONCILIADO FROM PISOS WHERE IDPETICION = 7201"))
            ' ORDER BY IDMODIFICACION puts the conciliation's line before the undo's; the LIKE
            ' keeps only lines about client 712.
            Assert.Equal({"Conciliacion conciliada del cliente: 712 del dia 09/04/2030 y de la empresa: 3", "Conciliacion desconciliada del cliente: 712 del dia 09/04/2030 y de la empresa: 3"},
                         Entorno.Ejecutar("PRIVAVIA", "SELECT MODIFICACION FROM MODIFPETICIONES WHERE MODIFICACION LIKE '%cliente: 712 %' ORDER BY IDMODIFICACION").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray())
            ' The first message comes from the conciliation and the last from the undo; any
            ' between them are not checked.
            Assert.Equal("Conciliacion realizada", m.Textos(0))
            Assert.Equal("Conciliacion restaurada, acuerdate de volver a conciliar", m.Textos.Last())
            ' Cleared so the three refused attempts below are checked on their own.
            m.Textos.Clear()
            f.TextBox11con.Text = ""
            ' An empty client code is refused with "Falta el cliente".
            Clic(f.PictureBox4)
            f.TextBox11con.Text = "712"
            f.CheckBox4.Checked = False
            f.ComboBox1.Text = ""
            ' With CheckBox4 unticked and no subclient text the screen asks for the subclient.
            Clic(f.PictureBox4)
            f.CheckBox4.Checked = True
            ' valorEmpresaVCOn is the shared company value the company list sets; moving it to "1"
            ' without a new search leaves the screen with no client, and it refuses with "No hay
            ' cliente seleccionado".
            valorEmpresaVCOn = "1"
            Clic(f.PictureBox4)
            Assert.Equal({"Falta el cliente", "Falta el subcliente", "No hay cliente seleccionado"}, m.Textos.ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub ConciliacionDeOtraEmpresaNoSeRehaceNiPierdeLaConciliacion()
        ' Company 94, which the redo turns away, as the conciliation does: the day's conciliation found by the search stays.
        Entorno.Ejecutar("no3001", "INSERT INTO empres (epempresa, epnombre) VALUES ('94', 'EMPRESA P2 REHACE'); INSERT INTO clientes (clcodigo, clcentro, clempresa, CLNOMBRE, CLBLOQUEADO) VALUES (7206, '71', '94', 'CLIENTE P2 REHACE', 'N'); INSERT INTO cencli (cclcodigo, cclcentro, cclempresa, cclcentrocliente, CCLNOMBRE) VALUES ('7206', '71', 94, 1, 'HOTEL P2 REHACE')")
        ' IF NOT EXISTS lets this test run after any other that already made centre 71; the centre
        ' is then tied to company 94 as well.
        Entorno.Ejecutar("PRIVAVIA", "IF NOT EXISTS (SELECT 1 FROM centro WHERE ctrid = '71') INSERT INTO centro (ctrid, ctrcentro) VALUES ('71', 'CENTRO P2'); INSERT INTO DETALLECENTROS (DETCCENTRO, DETCEMPRESA) VALUES ('71', '94')")
        ' A conciliation of the day already sent, ENVIADOC 'S', with one detail line; both rows
        ' must still be there at the end.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO CONCILIACIONES (IDCONCILIACION, IDCLIENTE, FECHA, EMPRESA, CENTRO, ENVIADOC) VALUES ('7206', 7206, @f, '94', '71', 'S'); INSERT INTO DETALLECONCILIACION (IDDETCONCILIACION, IDCONCILIACION) VALUES ('7206', '7206')", "@f", New Date(2030, 4, 16))
        Dim f = Abrir(Of Conciliacion)("ConciliaciónToolStripMenuItem")
        Using m As New Mensajes With {.Respuesta = DialogResult.Yes}
            ElegirEmpresa(f.ListBoxempVCON, "94")
            f.ComboBox2.SelectedValue = "71"
            f.DateTimePickerconcilia.Value = New Date(2030, 4, 16)
            ' The name typed in TextBox8con fills ListBox3con with matching clients; SelectedValue
            ' then picks 7206 and the click applies it.
            f.TextBox8con.Text = "CLIENTE P2 REHACE"
            f.ListBox3con.SelectedValue = 7206
            Clic(f.ListBox3con)
            f.CheckBox4.Checked = True
            ' PictureBox1 searches the day and finds the conciliation already made.
            Clic(f.PictureBox1)
            ' Label12 reports the found conciliation as done and sent.
            Assert.Equal("Realizado y enviado", f.Label12.Text)
            ' The redo is turned away for company 94 with the message checked next.
            f.Button1conci.PerformClick()
            Assert.Equal("No hay cliente seleccionado", m.Textos.Last())
        End Using
        ' One header row plus one detail row, 1 + 1 = 2, so neither the header nor its detail was
        ' deleted by the refused redo.
        Assert.Equal(2, CInt(Valor("PRIVAVIA", "SELECT (SELECT COUNT(*) FROM CONCILIACIONES WHERE IDCONCILIACION = '7206') + (SELECT COUNT(*) FROM DETALLECONCILIACION WHERE IDCONCILIACION = '7206')")))
    End Sub

    <Fact>
    Public Sub CuadranteClienteSumaLasHorasDelMesPorDiaYRehusaSinMesOSinEstado()
        ' Ties employee '1' to client 7301, subclient 1, in company 1 and centre 1.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO DETALLEEMPLEADOS (centro, empresa, idcliente, IDEMPLEADO, idsubcliente) VALUES ('1', '1', 7301, '1', '1')")
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clcodigo, clcentro, clempresa, CLNOMBRE, clbloqueado) VALUES (7301, '1', '1', 'CLIENTE P2 CUAD', 'N')")
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclcodigo, cclcentro, cclempresa, cclcentrocliente, CCLNOMBRE, cclbloqueado) VALUES ('7301', '1', 1, 1, 'SUB CUAD', 'N')")
        ' One insert used for both days: HORAS2 and N1 carry the day's hours and PARTEOK the parte
        ' flag.
        Dim sql = "INSERT INTO RESTAURACION (empresa, centro, idcliente, idsubcliente, SUBCLIENTE, CATEGORIA, TIPOCONTRATO, fechainicio, HORAS2, N1, PARTEOK) VALUES ('1', '1', 7301, '1', 'SUB CUAD', 'CAMARERA', 'DIARIO DE CONTRATO', @f, @h, @n, @ok)"
        ' The third: 8 hours in HORAS2, none in N1, parte 'S'.
        Entorno.Ejecutar("PRIVAVIA", sql, "@f", New Date(2030, 5, 3), "@h", 8, "@n", 0, "@ok", "S")
        ' The fourth: 6 in HORAS2, 2 in N1 and no parte flag.
        Entorno.Ejecutar("PRIVAVIA", sql, "@f", New Date(2030, 5, 4), "@h", 6, "@n", 2, "@ok", DBNull.Value)
        Dim f = Abrir(Of Cuadrantecliente)("ETTToolStripMenuItem1")
        Using m As New Mensajes
            f.ComboBoxCuCentro.SelectedItem = "Madrid"
            f.ComboBox1CCLI.Text = "CLIENTE P2 CUAD"
            f.CheckBox5CCLI.Checked = True
            f.CheckBox6CCLI.Checked = True
            f.CheckBox1CCLI.Checked = True
            f.CheckBox3CCLI.Checked = True
            ' CheckBox3 and CheckBox4 are the two filters the last refusal asks for; all five are
            ' ticked so every row is listed.
            f.CheckBox4CCLI.Checked = True
            f.ComboBox5CCLI.Text = "2030"
            f.ComboBox7CCLI.Text = "MAYO"
            ' PictureBox2CCLI builds the month's grid, one row per hours type and parte flag.
            Clic(f.PictureBox2CCLI)
            ' Each row reads hours type, parte flag, total and the day columns for the third and
            ' fourth; the new row is skipped.
            Dim filas = f.DataGridVPCUA.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).
                Select(Function(r) $"{r.Cells("TIPOHORAS").Value} {r.Cells("PARTEOK").Value} {r.Cells("TOTAL").Value:0.##} {r.Cells("Dia3").Value} {r.Cells("Dia4").Value}").ToArray()
            ' Day 3 gives NORMALES S 8; day 4 gives NORMALES N 6 from HORAS2 and NOCTURNAS N 2
            ' from N1, the missing parte flag showing as N. Sorting makes the check independent of
            ' the grid's row order.
            Assert.Equal({"NOCTURNAS N 2  2", "NORMALES N 6  6", "NORMALES S 8 8 "}, filas.OrderBy(Function(x) x).ToArray())
            ' Both labels read 8 while the rows add up to 8 + 6 + 2 = 16, and no message is shown.
            Assert.Equal({"8", "8"}, {f.Label8.Text, f.Label10.Text})
            Assert.Empty(m.Textos)
            ' An empty month is refused with "Falta el mes o el año".
            f.ComboBox7CCLI.Text = ""
            Clic(f.PictureBox2CCLI)
            f.ComboBox7CCLI.Text = "MAYO"
            ' With both filters unticked the screen refuses with "Marca verificadas y/o
            ' pendientes".
            f.CheckBox3CCLI.Checked = False
            f.CheckBox4CCLI.Checked = False
            Clic(f.PictureBox2CCLI)
            Assert.Equal({"Falta el mes o el año", "Marca verificadas y/o pendientes"}, m.Textos.ToArray())
        End Using
    End Sub

    ''' <summary>Answers OK to the folder dialog a job opens (its SelectedPath set beforehand).</summary>
    Private Class Carpeta
        Implements IDisposable
        ''' <summary>
        ''' A WinForms timer, so it ticks through the modal loop of the folder dialog the export
        ''' opens.
        ''' </summary>
        Private WithEvents reloj As New Timer With {.Interval = 50}
        Public Sub New()
            ' Built before the click that opens the dialog, as the test's Using does.
            reloj.Start()
        End Sub
        Private Sub Mirar(sender As Object, e As EventArgs) Handles reloj.Tick
            ' ToList copies the collection, because setting DialogResult can close a form and
            ' change OpenForms while it is being walked.
            For Each f In Application.OpenForms.Cast(Of Form).ToList()
                ' Only forms from the System.Windows.Forms namespace are answered, so the
                ' program's own screens are left alone; MessageBoxForm is skipped so message boxes
                ' get the answer Mensajes gives, not OK. Setting DialogResult on a modal form ends
                ' its loop with that result.
                If f.GetType().Namespace = "System.Windows.Forms" AndAlso f.GetType().Name <> "MessageBoxForm" Then f.DialogResult = DialogResult.OK
            Next
        End Sub
        ''' <summary>
        ''' Stops the polling when the Using block ends, so later tests' dialogs are not answered
        ''' OK.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            reloj.Stop()
        End Sub
    End Class

    <Fact>
    Public Sub CuadranteClienteExportaElCuadranteDelMes()
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO DETALLEEMPLEADOS (centro, empresa, idcliente, IDEMPLEADO, idsubcliente) VALUES ('1', '1', 7311, '1', '1')")
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clcodigo, clcentro, clempresa, CLNOMBRE, clbloqueado) VALUES (7311, '1', '1', 'CLIENTE P2 EXPORTA', 'N')")
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclcodigo, cclcentro, cclempresa, cclcentrocliente, CCLNOMBRE, cclbloqueado) VALUES ('7311', '1', 1, 1, 'SUB EXPORTA', 'N')")
        ' One daily contract in September for a cook, 7 normal hours with parte 'S', in the
        ' Restauracion department, which the sheet must show.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (empresa, centro, idcliente, idsubcliente, SUBCLIENTE, CATEGORIA, TIPOCONTRATO, fechainicio, HORAS2, N1, PARTEOK, DEPARTAMENTO) VALUES ('1', '1', 7311, '1', 'SUB EXPORTA', 'COCINERO', 'DIARIO DE CONTRATO', @f, 7, 0, 'S', 'Restauracion')", "@f", New Date(2030, 9, 4))
        ' Entorno.Puerto keeps the folder name distinct for each test environment.
        Dim carpeta = Path.Combine(Path.GetTempPath(), "beltelio-p2-cuadrante-" & Entorno.Puerto)
        ' Deleted and made again so the Single below finds only the file this export writes.
        If Directory.Exists(carpeta) Then Directory.Delete(carpeta, True)
        Directory.CreateDirectory(carpeta)
        Dim f = Abrir(Of Cuadrantecliente)("ETTToolStripMenuItem1")
        ' Carpeta answers OK to the folder dialog; Mensajes collects any message.
        Using m As New Mensajes, d As New Carpeta
            f.ComboBoxCuCentro.SelectedItem = "Madrid"
            f.ComboBox1CCLI.Text = "CLIENTE P2 EXPORTA"
            f.CheckBox5CCLI.Checked = True : f.CheckBox6CCLI.Checked = True : f.CheckBox1CCLI.Checked = True : f.CheckBox3CCLI.Checked = True : f.CheckBox4CCLI.Checked = True
            f.ComboBox5CCLI.Text = "2030"
            f.ComboBox7CCLI.Text = "SEPTIEMBRE"
            ' The grid must be built before the export, which writes what it shows.
            Clic(f.PictureBox2CCLI)
            ' The path is set on the screen's own dialog before the click, so OK from Carpeta
            ' returns this folder.
            f.FolderBrowserDialog1.SelectedPath = carpeta
            ' After saving, the job hands Excel's objects to Marshal.ReleaseComObject, which takes only
            ' COM objects: the Office stand-in's are not, so the job stops there, after the file is written.
            Dim ex = Assert.Throws(Of TargetInvocationException)(Sub() Clic(f.PictureBox1CCLI))
            ' The reflective OnClick wraps what the handler threw, so the real exception is the
            ' inner one.
            Assert.IsType(Of ArgumentException)(ex.InnerException)
        End Using
        ' Read as plain text, so the check only needs the category and the hours type to appear
        ' somewhere in the file.
        Dim hoja = File.ReadAllText(Directory.GetFiles(carpeta, "Cuadrante*.xlsx").Single())
        Assert.Contains("COCINERO", hoja)
        Assert.Contains("NORMALES", hoja)
    End Sub

    <Fact>
    Public Sub CuadrantePisosMarcaLosDiasDeCadaLabor()
        Sembrar99()
        Dim f = Abrir(Of CuadrantePisos)("CuadranteToolStripMenuItem")
        Using m As New Mensajes
            ' Company 99 and centre 73 are the seeded ones; SelectedIndex 5 is the sixth month,
            ' June, where both seeded days fall.
            f.ComboBox1CUPIS.SelectedValue = "99"
            f.ComboBox2CUPIS.SelectedValue = "73"
            f.ComboBox5CUPIS.Text = "2030"
            f.ComboBox7CUPIS.SelectedIndex = 5
            ' No message expected: the search finds the seeded worker.
            Clic(f.PictureBox1CUPIS)
            Assert.Empty(m.Textos)
        End Using
        ' One worker with one labour gives one row.
        Dim r = Assert.Single(f.DataGridView1CUPIS.Rows.Cast(Of DataGridViewRow).Where(Function(x) Not x.IsNewRow))
        ' Total 2 for the two days worked; the Dia2 and Dia5 columns hold 1 each, for the seeded
        ' days 2 and 5.
        Assert.Equal("ANA P2 LIMPIEZA P2 2 1 1", $"{r.Cells("trabajador").Value} {r.Cells("vunombre").Value} {r.Cells("total").Value} {r.Cells("Dia2").Value} {r.Cells("Dia5").Value}")
    End Sub

    <Fact>
    Public Sub CuadranteAnualCuentaLosDiasTrabajadosPorMes()
        Sembrar99()
        Dim f = Abrir(Of CuadranteAnual)("CuadranteAnualToolStripMenuItem")
        Using m As New Mensajes
            ' Centre 73 and the year are enough for the annual count.
            f.ComboBox2CUPISa.SelectedValue = "73"
            f.ComboBox5CUPISa.Text = "2030"
            Clic(f.PictureBox1CUPISa)
            Assert.Empty(m.Textos)
        End Using
        Dim r = Assert.Single(f.DataGridView1CUPISa.Rows.Cast(Of DataGridViewRow).Where(Function(x) Not x.IsNewRow))
        ' Cell 1 holds the worker and cell 3 the row's label; total 2 and Mes6 2 are the two June
        ' days, none in other months.
        Assert.Equal("ANA P2 Dias trabajados 2 2", $"{r.Cells(1).Value} {r.Cells(3).Value} {r.Cells("total").Value} {r.Cells("Mes6").Value}")
    End Sub

    <Fact>
    Public Sub CuadranteLibreSeCreaYSeAbreEnLaRejilla()
        ' Client 7303 of company 3, centre 1, with no roster yet.
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clcodigo, clcentro, clempresa, CLNOMBRE) VALUES (7303, '1', '3', 'CLIENTE P2 LIBRE')")
        ' The values VerPeticionesPisos sets before it opens the roster screens.
        ppturempc = "3" : ppturcentc = "1" : ppturclic = "7303" : ppturañoc = "2030" : ppturmesc = "07" : ppturnomclic = "CLIENTE P2 LIBRE"
        ' The action fills every section of the create dialog, then Button1 saves; it runs only
        ' once ShowDialog below has shown the dialog.
        Using m As New Mensajes, d As New AlAbrir(Of CrearCuadranteLibre)(
                Sub(c)
                    ' One governess, 4 floors, 2 zones, 1 linen and zero elsewhere; the check
                    ' below reads floors, zones and linen back.
                    c.TextBoxgob.Text = "1" : c.TextBoxpisos.Text = "4" : c.TextBoxzonas.Text = "2" : c.TextBoxvalet.Text = "0"
                    c.TextBoxpisett.Text = "0" : c.TextBoxcrist.Text = "0" : c.TextBoxconven.Text = "0" : c.TextBoxlence.Text = "1" : c.TextBoxvarios.Text = "0" : c.TextBoxbar.Text = "0"
                    c.Button1.PerformClick()
                End Sub)
            ' ShowDialog blocks here while the timer runs the action inside its modal loop, and
            ' returns once the dialog closes.
            BelteLio.My.MyProject.Forms.CrearCuadranteLibre.ShowDialog()
            ' One message from saving the roster and one from the create step.
            Assert.Equal({"Creado con exito", "Cuadrante creado con exito"}, m.Textos.ToArray())
        End Using
        ' The counts are stored as typed, under month '07' as ppturmesc held it.
        Assert.Equal("4 2 1", String.Join(" ", Entorno.Ejecutar("PRIVAVIA", "SELECT CUPISOS, CUZONAS, CULENCERIA FROM CUADRANTESLIBRES WHERE CUIDCLIENTE = '7303' AND CUMES = '07' AND CUANO = '2030'").Rows(0).ItemArray))
        ' The default instance from My.Forms, the same one the program opens.
        Dim g = BelteLio.My.MyProject.Forms.gridlibre
        g.Show()
        ' The list shows each roster as company followed by client name.
        Assert.Contains("3 CLIENTE P2 LIBRE", g.ComboBoxCuDisp.Items.Cast(Of DataRowView).Select(Function(r) CStr(r("cliente"))))
        ' The month combo opens on JULIO, from ppturmesc "07".
        Assert.Equal("JULIO", g.ComboBoxmescu.Text)
        ' Button4 asks for the month as "7", the roster was stored from "07".
        g.Button4.PerformClick()
        ' Button4 searches again by the month combo; the roster is still found, as the comment
        ' above explains.
        Assert.Contains("3 CLIENTE P2 LIBRE", g.ComboBoxCuDisp.Items.Cast(Of DataRowView).Select(Function(r) CStr(r("cliente"))))
        g.Close()
    End Sub

    <Fact>
    Public Sub CuadranteLibreCopiaLasCeldasDelMesAnterior()
        ' A roster for the earlier month "07"; its CUID is the EXIDCUADRANTE of the cells below.
        Dim julio = ClienteConCuadrante(7306, "CLIENTE P2 COPIA", "2032", "07")
        ' Two cells of that roster: a worker's name and a TOTAL line; only the name must be
        ' copied.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO CUADRANTEEXCEL (EXTEXTO, EXIDCUADRANTE, EXCELDAIZQ, EXCELDAARRIBA) VALUES ('ANA P2', @id, 2, '3'), ('TOTAL', @id, 2, '9')", "@id", julio)
        ' The roster to create is month "08" for the same client, so the month before is "07".
        ppturempc = "3" : ppturcentc = "1" : ppturclic = "7306" : ppturañoc = "2032" : ppturmesc = "08" : ppturnomclic = "CLIENTE P2 COPIA"
        Using m As New Mensajes, d As New AlAbrir(Of CrearCuadranteLibre)(
                Sub(c)
                    ' CheckBox7 then Buttonmesant copy the earlier roster's cells into a new
                    ' roster; the action closes the dialog itself.
                    c.CheckBox7.Checked = True
                    c.Buttonmesant.PerformClick()
                    c.Close()
                End Sub)
            BelteLio.My.MyProject.Forms.CrearCuadranteLibre.ShowDialog()
            ' The first text is spelt exactly as the program shows it.
            Assert.Equal({"Cuadrante crado con exito", "Cuadrante creado con exito"}, m.Textos.ToArray())
        End Using
        ' EXIDCUADRANTE holds text, so CUID is cast to compare; Single proves the TOTAL line was
        ' left out.
        Assert.Equal("ANA P2", CStr(Assert.Single(Entorno.Ejecutar("PRIVAVIA", "SELECT EXTEXTO FROM CUADRANTEEXCEL WHERE EXIDCUADRANTE IN (SELECT CAST(CUID AS NVARCHAR) FROM CUADRANTESLIBRES WHERE CUIDCLIENTE = '7306' AND CUMES = '08')").Rows.Cast(Of DataRow))(0)))
    End Sub

    <Fact>
    Public Sub ControlRatiosListaLasHorasYGuardaLaObservacion()
        Sembrar99()
        ' MODIFPETICIONES gets a row only when empty, so the note's log line below can be written
        ' and counted.
        Entorno.Ejecutar("PRIVAVIA", "IF NOT EXISTS (SELECT 1 FROM MODIFPETICIONES) INSERT INTO MODIFPETICIONES (IDMODIFICACION) VALUES (1)")
        ' The signatures of 7302: TIPO is char(10), which the worked time matches padded (LIKE 'Entrada   ').
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO FIRMAS (IDPEDIDO, tipo, HORAREAL) VALUES ('7302', 'Entrada', '2030-06-02 08:00'), ('7302', 'Salida', '2030-06-02 15:30')")
        Dim f = Abrir(Of ControlRatios)("ControlRatiosToolStripMenuItem")
        Using m As New Mensajes
            ' Centre 73 and an empty client code; the search must refuse.
            f.ComboBoxcentrat.SelectedValue = "73"
            f.TextBox11VPETTr.Text = ""
            ' Button1u refuses with "Hay que seleccionar un cliente" before reading any dates.
            Clic(f.Button1u)
            Assert.Equal({"Hay que seleccionar un cliente"}, m.Textos.ToArray())
            m.Textos.Clear()
            f.TextBox11VPETTr.Text = "7302"
            f.DateTimePickerratios.Value = New Date(2030, 6, 1)
            f.DateTimePickerratios2.Value = New Date(2030, 6, 30)
            ' Client 7302 over the whole of June finds both seeded days.
            Clic(f.Button1u)
            Assert.Empty(m.Textos)
            Dim filas = f.DataGridViewratios.Rows.Cast(Of DataGridViewRow).Where(Function(x) Not x.IsNewRow).ToList()
            ' Both seeded requests, 7302 and 7305, listed by id in that order.
            Assert.Equal({"7302", "7305"}, filas.Select(Function(x) CStr(x.Cells("id").Value)).ToArray())
            ' The signatures run from 08:00 to 15:30, 07:30 worked; against the eight contract
            ' hours that leaves -00:30. Request 7305 has no signatures.
            Assert.Equal({"07:30", "-00:30"}, {CStr(filas(0).Cells("Tiempo").Value), CStr(filas(0).Cells("DifTiempo").Value)})
            ' The current cell chooses the request DetalleRatio opens for.
            f.DataGridViewratios.CurrentCell = filas(0).Cells("id")
            ' The action first saves a note too short, which is refused, then a long one, which is
            ' saved and closes the dialog.
            Using d As New AlAbrir(Of DetalleRatio)(
                    Sub(r)
                        r.TextBoxcomcoor.Text = "corta"
                        Clic(r.PictureBox1)
                        r.TextBoxcomcoor.Text = "La camarera hizo doce habitaciones en ocho horas porque la planta estaba cerrada"
                        Clic(r.PictureBox1)
                    End Sub)
                ' OnCellClick is protected; invoking it opens DetalleRatio modally, and AlAbrir
                ' drives it while this call blocks.
                GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.DataGridViewratios, {New DataGridViewCellEventArgs(0, 0)})
            End Using
            ' Only the short note gives a message; the long one saves without one.
            Assert.Equal({"La observación es insuficiente, Desarróllala mas."}, m.Textos.ToArray())
            ' After DetalleRatio's save the main window and the screen answer again.
            Assert.True(menu.Enabled AndAlso f.Enabled)
        End Using
        ' The long note lands in OBSERVARATIO2 of request 7302.
        Assert.StartsWith("La camarera hizo doce", CStr(Valor("PRIVAVIA", "SELECT OBSERVARATIO2 FROM RESTAURACION WHERE Id = 7302")))
        ' The save also logs one MODIFPETICIONES line for the request naming the new note.
        Assert.Equal(1, CInt(Valor("PRIVAVIA", "SELECT COUNT(*) FROM MODIFPETICIONES WHERE IDPETICION = '7302' AND MODIFICACION LIKE 'Observacion coordinadora actualizada de ratios a La camarera%'")))
    End Sub

    <Fact>
    Public Sub ControlRatiosExportaLaListaAExcel()
        Sembrar99()
        Dim carpeta = Path.Combine(Path.GetTempPath(), "beltelio-p2-ratios-" & Entorno.Puerto)
        ' Deleted, so Single below finds only the file this export writes.
        If Directory.Exists(carpeta) Then Directory.Delete(carpeta, True)
        Dim f = Abrir(Of ControlRatios)("ControlRatiosToolStripMenuItem")
        f.ComboBoxcentrat.SelectedValue = "73"
        f.TextBox11VPETTr.Text = "7302"
        f.DateTimePickerratios.Value = New Date(2030, 6, 1)
        f.DateTimePickerratios2.Value = New Date(2030, 6, 30)
        ' The list must be built before the export writes it.
        Clic(f.Button1u)
        ' BELTELIO_OFFICE_DIR is the folder the export writes its sheet into; it is cleared in
        ' Finally so later tests do not inherit it.
        Environment.SetEnvironmentVariable("BELTELIO_OFFICE_DIR", carpeta)
        Try
            Clic(f.PictureBox2CUPIS)
        Finally
            Environment.SetEnvironmentVariable("BELTELIO_OFFICE_DIR", Nothing)
        End Try
        ' Skip(7) passes the heading lines at the top of the sheet; two rows name the worker, one
        ' for each seeded day.
        Dim hoja = File.ReadAllLines(Directory.GetFiles(carpeta).Single())
        Assert.Equal(2, hoja.Skip(7).Count(Function(l) l.Contains("ANA P2")))
    End Sub

    <Fact>
    Public Sub CuadranteAnualExportaElAnoAExcel()
        Sembrar99()
        Dim carpeta = Path.Combine(Path.GetTempPath(), "beltelio-p2-anual-" & Entorno.Puerto)
        ' Deleted, so Single below finds only the file this export writes.
        If Directory.Exists(carpeta) Then Directory.Delete(carpeta, True)
        Dim f = Abrir(Of CuadranteAnual)("CuadranteAnualToolStripMenuItem")
        f.ComboBox2CUPISa.SelectedValue = "73"
        f.ComboBox5CUPISa.Text = "2030"
        ' The annual grid is built first; the export writes what it holds.
        Clic(f.PictureBox1CUPISa)
        Environment.SetEnvironmentVariable("BELTELIO_OFFICE_DIR", carpeta)
        Try
            Clic(f.PictureBox2CUPISa)
        Finally
            Environment.SetEnvironmentVariable("BELTELIO_OFFICE_DIR", Nothing)
        End Try
        Dim hoja = File.ReadAllText(Directory.GetFiles(carpeta).Single())
        ' The title and the worker's name must both be in the sheet.
        Assert.Contains("CUADRANTE ANUAL", hoja)
        Assert.Contains("ANA P2", hoja)
    End Sub

    <Fact>
    Public Sub ParteNaranjaListaLasLaboresDelPeriodo()
        Sembrar99()
        Dim f = Abrir(Of ParteNaranja)("ControlPorTrabajadoresToolStripMenuItem1")
        Using m As New Mensajes
            f.ComboBox2.SelectedValue = "73"
            f.DateTimePicker1.Value = New Date(2030, 6, 1)
            ' A range covering both seeded days, 2 and 5.
            f.DateTimePicker2.Value = New Date(2030, 6, 12)
            Clic(f.Button1)
            ' No message: the search finds the two labours.
            Assert.Empty(m.Textos)
        End Using
        ' Cells 4, 5, 8 and 9 are worker, date, labour and rooms; one row for each day, each with
        ' its 12 rooms.
        Assert.Equal({"ANA P2 02/06/2030 LIMPIEZA P2 12", "ANA P2 05/06/2030 LIMPIEZA P2 12"}, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Where(Function(x) Not x.IsNewRow).
            Select(Function(r) $"{r.Cells(4).Value} {r.Cells(5).Value:dd/MM/yyyy} {r.Cells(8).Value} {r.Cells(9).Value:0}").ToArray())
    End Sub

    <Fact>
    Public Sub DetalleStatusAbreElStatusDelDiaGuardaYQuitaSusTrabajos()
        ' STATUS and DETALLESTATUS each get a row when empty.
        Entorno.Ejecutar("PRIVAVIA", "IF NOT EXISTS (SELECT 1 FROM STATUS) INSERT INTO STATUS (IDSTATUS) VALUES (1)")
        Entorno.Ejecutar("PRIVAVIA", "IF NOT EXISTS (SELECT 1 FROM DETALLESTATUS) INSERT INTO DETALLESTATUS (IDDETSTATUS) VALUES (1)")
        ' Status value 5, "AVERIAS P2", the line whose note lists rooms.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO VALORSTATUS (VALORSTATUS, IDVALORSTATUS) VALUES ('AVERIAS P2', '5')")
        Using m As New Mensajes
            Dim c = Abrir(Of Conciliacion)("ConciliaciónToolStripMenuItem")
            ' Cleared after opening, so only messages from the status work are checked.
            m.Textos.Clear()
            ' The values the conciliation screen holds for the client of the day.
            varidstatus = "" : Cli = "7304" : CLI2 = "1" : USUARIOTXT = "10/08/2030"
            ' PictureBox3 creates the day's status for those values, stores its id in varidstatus
            ' and opens DetalleStatus.
            Clic(c.PictureBox3)
            ' Read after the click, because the click is what sets it.
            Dim id = varidstatus
            Assert.Equal("7304", CStr(Valor("PRIVAVIA", "SELECT IDCLIENTE FROM STATUS WHERE IDSTATUS = @i", "@i", id)))
            ' Single: exactly one DetalleStatus is open.
            Dim s = Application.OpenForms.OfType(Of DetalleStatus)().Single()
            Dim fila = s.DataGridView1.Rows.Cast(Of DataGridViewRow).First(Function(x) CStr(x.Cells("IDVALORSTATUS").Value) = "5")
            ' The note lists rooms 101 and 210, separated by a comma.
            fila.Cells("Observacion").Value = "101,210"
            s.DataGridView1.CurrentCell = fila.Cells("Observacion")
            ' The dirty-state change is raised by reflection as an edit does; the screen splits
            ' the note on commas and fills Averias with one row per room.
            GetType(DataGridView).GetMethod("OnCurrentCellDirtyStateChanged", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(s.DataGridView1, {EventArgs.Empty})
            ' Blank rooms are left out, so only the two rooms typed are compared.
            Assert.Equal({"101", "210"}, BelteLio.My.MyProject.Forms.Averias.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(x) CStr(x.Cells("Habit").Value)).Where(Function(x) x <> "").ToArray())
            ' Editing the committed note again raises the event again: the breakdown keeps its three columns.
            GetType(DataGridView).GetMethod("OnCurrentCellDirtyStateChanged", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(s.DataGridView1, {EventArgs.Empty})
            ' A second raise must not add columns again: Averias still has three.
            Assert.Equal(3, BelteLio.My.MyProject.Forms.Averias.DataGridView1.Columns.Count)
            ' Closed here so the breakdown screen does not linger into later tests.
            BelteLio.My.MyProject.Forms.Averias.Close()
            ' PictureBox3 of DetalleStatus saves the line with its note.
            Clic(s.PictureBox3)
            Assert.Equal("101,210", CStr(Valor("PRIVAVIA", "SELECT OBSERVACION FROM DETALLESTATUS WHERE IDSTATUS = @i AND IDVALSTATUS = '5'", "@i", id)))
            ' Selecting the Eliminar cell alone removes nothing; ticking it removes the saved line.
            Dim guardada = Assert.Single(s.DataGridView2.Rows.Cast(Of DataGridViewRow).Where(Function(x) Not x.IsNewRow))
            ' The selection is cleared and only the des cell selected, which the delete must not
            ' count as a tick.
            s.DataGridView2.ClearSelection()
            guardada.Cells("des").Selected = True
            Clic(s.PictureBox4)
            ' Still one saved line: selecting the cell deleted nothing.
            Assert.Equal(1, CInt(Valor("PRIVAVIA", "SELECT COUNT(*) FROM DETALLESTATUS WHERE IDSTATUS = @i", "@i", id)))
            ' Setting des to True is the tick the delete reads.
            s.DataGridView2.Rows(0).Cells("des").Value = True
            Clic(s.PictureBox4)
            Assert.Equal(0, CInt(Valor("PRIVAVIA", "SELECT COUNT(*) FROM DETALLESTATUS WHERE IDSTATUS = @i", "@i", id)))
            ' The grid of saved lines is empty after the delete.
            Assert.Empty(s.DataGridView2.Rows.Cast(Of DataGridViewRow).Where(Function(x) Not x.IsNewRow))
            s.TextBox2.Text = "Todo revisado"
            ' PictureBox2 saves the status text into STATUS.status.
            Clic(s.PictureBox2)
            Assert.Equal("Todo revisado", CStr(Valor("PRIVAVIA", "SELECT status FROM STATUS WHERE IDSTATUS = @i", "@i", id)))
            ' No message in the whole flow.
            Assert.Empty(m.Textos)
        End Using
    End Sub

    <Fact>
    Public Sub LaboresAnadeLaLaborDelCliente()
        ' LABORES gets a row when empty, so ComboBox1 has at least one labour to pick.
        Entorno.Ejecutar("PRIVAVIA", "IF NOT EXISTS (SELECT 1 FROM LABORES) INSERT INTO LABORES (IDLABOR, LABOR) VALUES (1, 'PRIMERA')")
        ' Built directly, as no menu item is used here; the shared values below stand for the
        ' client search.
        Dim f As New Labores
        f.Show()
        ' The client and subclient the client search of the screen leaves chosen.
        Cli = "7305" : CliE = "CLIENTE P2 LABOR" : CLI2 = "2" : CLIE2 = "SUB LABOR"
        ' Sevilla, which the assertion below reads back as centre 3.
        f.ComboBox5.SelectedItem = "Sevilla"
        f.ComboBox1.SelectedIndex = 0
        ' 1,5 typed with a decimal comma for VALOR, 12 for RATIO and 8 for HORASRATIO.
        f.TextBox1.Text = "1,5" : f.TextBox2.Text = "12" : f.TextBox3.Text = "8"
        f.Button1.PerformClick()
        Dim t = Entorno.Ejecutar("PRIVAVIA", "SELECT IDSUBCLIENTE, LABOR, VALOR, RATIO, HORASRATIO, EMPRESA, CENTRO FROM LABORES WHERE IDCLIENTE = 7305")
        ' Decimals are formatted invariant with 0.##, so 1,5 reads 1.5 and 12 has no trailing
        ' zeros; the row carries subclient 2, the labour chosen, company 1 and centre 3.
        Assert.Equal($"2 {f.ComboBox1.SelectedItem} 1.5 12 8 1 3", String.Join(" ", t.Rows(0).ItemArray.Select(Function(v) If(TypeOf v Is Decimal, CDec(v).ToString("0.##", Globalization.CultureInfo.InvariantCulture), CStr(v)))))
        ' The grid is refreshed with the new client's labour.
        Assert.Contains(f.DataGridView1.Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells("CLIENTE").Value) = "CLIENTE P2 LABOR")
        f.Close()
    End Sub

    <Fact>
    Public Sub LaboresQuitaLaLaborElegida()
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO LABORES (IDLABOR, LABOR, IDCLIENTE) VALUES (7399, 'BORRAR P2', 7399)")
        ' Yes answers the delete confirmation that names the record.
        Using f As New Labores, m As New Mensajes With {.Respuesta = DialogResult.Yes}
            f.Show()
            ' The current cell on the 7399 row chooses what Button3 deletes.
            f.DataGridView1.CurrentCell = f.DataGridView1.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(0).Value) = "7399").Cells(0)
            f.Button3.PerformClick()
            Assert.Equal({"VA A ELIMINAR EL REGISTRO: 7399"}, m.Textos.ToArray())
            ' The grid drops the row at once, and the table below has none.
            Assert.DoesNotContain(f.DataGridView1.Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells(0).Value) = "7399")
        End Using
        Assert.Equal(0, CInt(Valor("PRIVAVIA", "SELECT COUNT(*) FROM LABORES WHERE IDLABOR = 7399")))
    End Sub

    <Fact>
    Public Sub AccionesEspecialesCopiaElDniDeLosTrabajadores()
        ' A worker with a NIF in no3001, and a RESTAURACION row for that worker without one.
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trnif) VALUES (7306, '07306000X')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, IDTRABAJADOR) VALUES (7306, 7306)")
        Using f As New AccionesEspeciales, m As New Mensajes
            f.Show()
            ' Button1 copies each worker's trnif into RESTAURACION.DNI by worker id, with one
            ' message at the end.
            f.Button1.PerformClick()
            Assert.Equal({"DNIs Actualizados"}, m.Textos.ToArray())
        End Using
        Assert.Equal("07306000X", CStr(Valor("PRIVAVIA", "SELECT DNI FROM RESTAURACION WHERE Id = 7306")))
    End Sub

    <Fact>
    Public Sub AccionesEspecialesBorraSoloLasPresenciasSinFacturarDelClienteDesdeLaFecha()
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clcodigo, clempresa, clcentro, CLNOMBRE) VALUES (7307, '1', '1', 'PRESENCIAS P2')")
        Entorno.Ejecutar("no3001", "INSERT INTO cpd (cpdcodigo, cpdempresa, cpdcentro, cpdcliente) VALUES ('7307', '1', '1', '7307')")
        ' Four presences: one uninvoiced after the date, one before it, one invoiced and one of
        ' company 3; only the first should go.
        Entorno.Ejecutar("no3001", "INSERT INTO presen (prcpd, prempresa, prcentro, prfecha, prnumerofac, prtrabajador) VALUES ('7307', '1', '1', '2031-05-10', NULL, 'BORRAR'), ('7307', '1', '1', '2030-12-01', NULL, 'ANTES'), ('7307', '1', '1', '2031-05-11', 'F7307', 'FACTURADA'), ('7307', '3', '1', '2031-05-12', NULL, 'OTRA EMPRESA')")
        Using f As New AccionesEspeciales, m As New Mensajes
            f.Show()
            ' P1Tests.ResponderInputBox answers the screen's input boxes with these four values in
            ' turn, then stops when the Using ends.
            Using P1Tests.ResponderInputBox("7307", "1", "1", "01/05/2031")
                f.Button2.PerformClick()
            End Using
            Assert.Equal({"Presencias eliminadas"}, m.Textos.ToArray())
        End Using
        ' Sorted by worker text: the three presences that must stay.
        Assert.Equal({"ANTES", "FACTURADA", "OTRA EMPRESA"}, Entorno.Ejecutar("no3001", "SELECT prtrabajador FROM presen WHERE prcpd = '7307' ORDER BY prtrabajador").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray())
    End Sub

    ''' <summary>Imports July's sheet holding the one request row FILA through EspecialHK. Mono reads the job's C:\Dallaren\JULIO.xlsx as the relative path C:/Dallaren/JULIO.xlsx; nothing in the program opens this screen: it is shown as a form of its own.</summary>
    Private Shared Sub ImportarEspecialHK(fila As String)
        ' Named by Entorno.Puerto so each environment gets its own folder.
        Dim carpeta = Path.Combine(Path.GetTempPath(), "beltelio-p2-hk-" & Entorno.Puerto)
        Directory.CreateDirectory(Path.Combine(carpeta, "C:", "Dallaren"))
        ' A semicolon text sheet: a #DATOS marker, a header row naming the columns, and the one
        ' row FILA.
        File.WriteAllText(Path.Combine(carpeta, "C:", "Dallaren", "JULIO.xlsx"), "#DATOS" & vbCrLf &
            ";NOMBRE;;CATEGORIA;;ENTRADA;HORAS;SALIDA;SALON;SYDANIA" & vbCrLf & fila & vbCrLf)
        ' Some RESTAURACION row must have NEXO, IDPADRE and Id all set; 7410 is inserted only when
        ' none does.
        Entorno.Ejecutar("PRIVAVIA", "IF NOT EXISTS (SELECT 1 FROM RESTAURACION WHERE NEXO IS NOT NULL AND IDPADRE IS NOT NULL AND Id IS NOT NULL) INSERT INTO RESTAURACION (Id, IDPADRE, NEXO) VALUES (7410, 7410, 7410)")
        ' The current directory is switched to the folder and put back in Finally, so the relative
        ' path resolves and later tests keep their directory.
        Dim antes = Environment.CurrentDirectory
        Environment.CurrentDirectory = carpeta
        Try
            Using m As New Mensajes
                Dim f As New EspecialHK
                f.Show()
                f.Button1.PerformClick()
                ' One request imported from the one row.
                Assert.Equal({"1 Peticiones importadas"}, m.Textos.ToArray())
            End Using
        Finally
            Environment.CurrentDirectory = antes
        End Try
    End Sub

    <Fact>
    Public Sub EspecialHKImportaLasPeticionesDelExcelDeJulio()
        ' Entry 930 and exit 1730 given as digits; 7411 in the SYDANIA column.
        ImportarEspecialHK(";TRABAJADOR HK P2;;CAMARERO;;930;8;1730;SALA HK;7411")
        Dim r = Entorno.Ejecutar("PRIVAVIA", "SELECT FECHAINICIO, HORAENTRADA, HORASALIDA, IDCATEGORIA, IDCLIENTE, SALON, IDTRABAJADOR, CONFIRMADO FROM RESTAURACION WHERE TRABAJADOR = 'TRABAJADOR HK P2' AND pedidopor = 'ESPECIAL'").Rows(0)
        ' 930 becomes 09:30 and 1730 17:30; SYDANIA 7411 goes to IDTRABAJADOR, while the start
        ' date, category 19, client 264 and CONFIRMADO 'S' are not in the row written.
        Assert.Equal("28/11/2019 09:30 17:30 19 264 SALA HK 7411 S", $"{r(0):dd/MM/yyyy} {r(1)} {r(2)} {r(3)} {r(4)} {r(5)} {r(6)} {r(7)}")
    End Sub

    <Fact>
    Public Sub EstadoDeHabitacionesDelSistemaDelHotel()
        ' rooms.txt in the fixture's folder holds one "room;state" line per room.
        File.WriteAllLines(Path.Combine(servicios.Carpeta, "rooms.txt"), {"101;Limpia", "102;Sucia"})
        ' Console output is captured, since the room states are printed, and restored in Finally
        ' even if a wait fails.
        Dim salida = Console.Out
        Dim texto As New StringWriter
        Try
            Console.SetOut(texto)
            ConexionOpera.GetRoomStatus()
            Dim fin = Date.Now.AddSeconds(20)
            ' Waits up to 20 seconds for the last room to appear, pumping messages and sleeping 20
            ' ms between checks.
            Do Until texto.ToString().Contains("102") OrElse Date.Now > fin
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            Loop
        Finally
            Console.SetOut(salida)
        End Try
        ' Splitting on both CR and LF and dropping empties copes with either line ending; one line
        ' per room, in file order.
        Assert.Equal({"Habitación: 101, Estado: Limpia", "Habitación: 102, Estado: Sucia"}, texto.ToString().Split({vbLf, vbCr}, StringSplitOptions.RemoveEmptyEntries))
    End Sub

    ''' <summary>Presses the job's print button with Impresora as the printer and the print dialog closed as it shows; returns the pages printed.</summary>
    Private Shared Function Imprimir(doc As Drawing.Printing.PrintDocument, boton As Button) As Integer
        ' Impresora counts the pages instead of printing them.
        Dim impresora As New Impresora
        ' Assigned before the click, so every page of this document goes through Impresora.
        doc.PrintController = impresora
        ' CerrarDialogos closes the print dialog as it shows, for the length of the click only.
        Using CerrarDialogos()
            boton.PerformClick()
        End Using
        Return impresora.Paginas
    End Function

    <Fact>
    Public Sub Partes52ImprimeLasHojasDeFirmaDelPeriodoYLasMarcaImpresas()
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clcodigo, clcentro, clempresa, CLNOMBRE, CLBLOQUEADO) VALUES (7401, '1', '1', 'CLIENTE P2 PARTES', 'N')")
        ' Confirmed daily contracts of client 7401 in Restauracion, letter D, with schedule 08:00
        ' to 16:00.
        Dim sql = "INSERT INTO RESTAURACION (empresa, centro, idcliente, DEPARTAMENTO, CONFIRMADO, TIPOCONTRATO, fechainicio, TRABAJADOR, CATEGORIA, SALON, GRUPO, HORAENTRADA, HORASALIDA, IDTRABAJADOR, LETRACONTRATO) VALUES ('1', '1', 7401, 'Restauracion', 'S', 'DIARIO DE CONTRATO', @f, 'TRABAJADOR P2', 'CAMARERO', 'SALON A', '', '08:00', '16:00', 7401, 'D')"
        ' Thirteen days inside the period.
        For d = 1 To 13
            Entorno.Ejecutar("PRIVAVIA", sql, "@f", New Date(2030, 8, d))
        Next
        ' One more day outside it, which must stay unprinted.
        Entorno.Ejecutar("PRIVAVIA", sql, "@f", New Date(2030, 9, 20))
        ' The filters other screens leave in the shared values, and the day they leave in USUARIOTXT.
        CadenaSublientes = "" : cadenaUbicaciones = "" : USUARIOTXT = "01/08/2030"
        Using f As New Partes52
            f.Show()
            f.ComboBox5.SelectedItem = "Madrid"
            f.ComboBox4.SelectedValue = 7401
            f.CheckBox5.Checked = True
            f.DateTimePicker1.Value = New Date(2030, 8, 1)
            f.DateTimePicker2.Value = New Date(2030, 8, 31)
            ' PrintDocument2 is the one used by dates; the thirteen days print on 2 pages.
            Assert.Equal(2, Imprimir(f.PrintDocument2, f.Button1))
        End Using
        ' Grouped by IMPRESO descending puts the thirteen marked rows first and the unmarked row
        ' last, since NULL sorts lowest.
        Assert.Equal("13 1", String.Join(" ", Entorno.Ejecutar("PRIVAVIA", "SELECT COUNT(*) FROM RESTAURACION WHERE IDCLIENTE = 7401 GROUP BY IMPRESO ORDER BY IMPRESO DESC").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0)))))
    End Sub

    <Fact>
    Public Sub Partes52ImprimeLaHojaDeFirmaDeUnaPeticion()
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clcodigo, clcentro, clempresa, CLNOMBRE, CLBLOQUEADO) VALUES (7402, '1', '1', 'CLIENTE P2 PEDIDO', 'N')")
        ' The same insert for a parent and its daily rows, all under NEXO 74020.
        Dim sql = "INSERT INTO RESTAURACION (EMPRESA, CENTRO, IDCLIENTE, IDPADRE, NEXO, TIPOCONTRATO, FECHAINICIO, FECHAFIN, TRABAJADOR, CATEGORIA, SALON, GRUPO, HORAENTRADA, HORASALIDA, IDTRABAJADOR) VALUES ('1', '1', 7402, 7402, 74020, @t, @i, @f, 'PEDIDO P2', 'CAMARERO', 'SALA', '', '09:00', '17:00', 7402)"
        ' The EVENTUAL parent spans the twentieth to the twenty-second.
        Entorno.Ejecutar("PRIVAVIA", sql, "@t", "EVENTUAL", "@i", New Date(2030, 8, 20), "@f", New Date(2030, 8, 22))
        ' One daily row for each day of the parent.
        For d = 20 To 22
            Entorno.Ejecutar("PRIVAVIA", sql, "@t", "DIARIO DE CONTRATO", "@i", New Date(2030, 8, d), "@f", New Date(2030, 8, d))
        Next
        CadenaSublientes = ""
        Using f As New Partes52, m As New Mensajes
            f.Show()
            f.ComboBox5.SelectedItem = "Madrid"
            f.ComboBox4.SelectedValue = 7402
            f.DateTimePicker1.Value = New Date(2030, 8, 20)
            ' CheckBox4 switches to printing by request; ComboBox1 then lists requests as id and
            ' worker.
            f.CheckBox4.Checked = True
            Assert.Equal("7402-PEDIDO P2", f.ComboBox1.GetItemText(f.ComboBox1.Items(0)))
            ' One page, and no message.
            Assert.Equal(1, Imprimir(f.PrintDocument1, f.Button1))
            Assert.Empty(m.Textos)
        End Using
        ' Three of the four rows under NEXO 74020 are marked printed and one is not.
        Assert.Equal("3 1", String.Join(" ", Entorno.Ejecutar("PRIVAVIA", "SELECT COUNT(*) FROM RESTAURACION WHERE NEXO = 74020 GROUP BY IMPRESO ORDER BY IMPRESO DESC").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0)))))
    End Sub

    <Fact>
    Public Sub CrearPartes200ImprimeDoceTrabajadoresPorHoja()
        For d = 1 To 13
            ' Thirteen workers on one NEXO, all on the same day.
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (NEXO, TIPOCONTRATO, fechainicio, fechafin, TRABAJADOR, SALON, GRUPO, HORAENTRADA, HORASALIDA, IDTRABAJADOR) VALUES (100010196, 'DIARIO DE CONTRATO', @f, @f, @t, 'SALON 200', '', '09:00', '17:00', 7402)", "@f", New Date(2030, 8, 1), "@t", "TRABAJADOR 200 " & d)
        Next
        ' NEXO is a shared value the screen reads; it is emptied before opening.
        NEXO = ""
        Using f As New CrearPartes200
            f.Show()
            ' Twelve workers a sheet, so 13 = 12 + 1 prints on 2 pages.
            Assert.Equal(2, Imprimir(f.PrintDocument1, f.Button1))
        End Using
    End Sub

    <Fact>
    Public Sub OrdenesServicio200AgrupaLosDiasDeCadaContratoYLosExporta()
        ' Client 200, company 1; each insert is one day of a contract with 08:00 to 16:00 in
        ' HORAENTRADA2 and HORASALIDA2.
        Dim sql = "INSERT INTO RESTAURACION (IDCLIENTE, EMPRESA, TIPOCONTRATO, CONTRATO, IDTRABAJADOR, TRABAJADOR, IDCATEGORIA, CATEGORIA, FECHAINICIO, FECHAFIN, SALON, GRUPO, PROYECTO, HORAENTRADA2, HORASALIDA2) VALUES (200, 1, 'DIARIO DE CONTRATO', @c, 7403, 'TRABAJADOR OS', 12, 'AYUDANTE', @f, @f, @s, '', '', '08:00', '16:00')"
        Entorno.Ejecutar("PRIVAVIA", sql, "@c", 74031, "@f", New Date(2030, 10, 1), "@s", "SALA A")
        Entorno.Ejecutar("PRIVAVIA", sql, "@c", 74031, "@f", New Date(2030, 10, 2), "@s", "SALA B")
        Entorno.Ejecutar("PRIVAVIA", sql, "@c", 74032, "@f", New Date(2030, 10, 5), "@s", "SALA C")
        Entorno.Ejecutar("PRIVAVIA", sql, "@c", 74033, "@f", New Date(2030, 11, 2), "@s", "SALA E")
        ' Inserted after the later day, so the next-month check below sees the days sorted by
        ' date, not by insert.
        Entorno.Ejecutar("PRIVAVIA", sql, "@c", 74033, "@f", New Date(2030, 10, 30), "@s", "SALA D")
        Dim carpeta = Path.Combine(Path.GetTempPath(), "beltelio-p2-os200-" & Entorno.Puerto)
        If Directory.Exists(carpeta) Then Directory.Delete(carpeta, True)
        ' Set before the screen opens and cleared after the export, so only this export writes
        ' into the folder.
        Environment.SetEnvironmentVariable("BELTELIO_OFFICE_DIR", carpeta)
        Dim f = Abrir(Of ordenesServicio200)("ToolStripMenuItem5")
        ' Button1 loads the orders, one row per contract, joining each contract's days.
        f.Button1.PerformClick()
        ' Cells 5, 6 and 7 hold the joined days, the first day and the salons joined with "//";
        ' only contracts 74031 and 74032 are compared.
        Dim filas = f.DataGridView2.Rows.Cast(Of DataGridViewRow).Where(Function(r) {"74031", "74032"}.Contains(CStr(r.Cells(0).Value))).
            Select(Function(r) $"{r.Cells(0).Value}|{r.Cells(5).Value}|{r.Cells(6).Value}|{r.Cells(7).Value}").ToArray()
        ' 74031 joins its two days with "-" and its salons with "//"; 74032 has a single day.
        Assert.Equal("74031|01/10/2030 al 01/10/2030 de 08:00 a 16:00-02/10/2030 al 02/10/2030 de 08:00 a 16:00|01/10/2030|SALA A//SALA B" & vbLf &
                     "74032|05/10/2030 al 05/10/2030 de 08:00 a 16:00|05/10/2030|SALA C", String.Join(vbLf, filas))
        ' A contract that runs into the next month lists its days in date order.
        Assert.Contains(f.DataGridView2.Rows.Cast(Of DataGridViewRow), Function(r) $"{r.Cells(5).Value}|{r.Cells(6).Value}" = "30/10/2030 al 30/10/2030 de 08:00 a 16:00-02/11/2030 al 02/11/2030 de 08:00 a 16:00|30/10/2030")
        Try
            ' PictureBox2CUPIS exports the grid into the folder set above.
            Clic(f.PictureBox2CUPIS)
        Finally
            Environment.SetEnvironmentVariable("BELTELIO_OFFICE_DIR", Nothing)
        End Try
        Dim hoja = File.ReadAllText(Directory.GetFiles(carpeta).Single())
        ' The sheet holds each contract's schedule, first day, salons and a fixed client text.
        Assert.Contains(" a 16:00;05/10/2030;SALA C;C.PROPIETARIOS EDIFICIO SOLMAR;", hoja)
        Assert.Contains(" a 16:00;01/10/2030;SALA A//SALA B;C.PROPIETARIOS EDIFICIO SOLMAR;", hoja)
        Assert.Contains("lISTADO SOLMAR", hoja)
    End Sub

    <Fact>
    Public Sub MandarOSEscribeLaOrdenDeServicioYLaDaPorEnviada()
        ' The folder under Entorno.Compartida where the order's PDF is written; it is made first
        ' so the write has somewhere to go.
        Dim carpeta = Path.Combine(Entorno.Compartida, "datos", "shercocap", "Plantillas_SYDANIA", "ETT", "Madrid", "200", "Os")
        Directory.CreateDirectory(carpeta)
        Entorno.Ejecutar("no3001", "INSERT INTO contra (ctempresa, ctcentro, ctcontrato, cttrabajador, ctcliente, ctcencli, ctfechaini, ctfechafinprev, ctcatepuesto, ctfuncion, ctobra) VALUES ('1', '1', '75010', '7501', 200, '1', @f, @f, '14', 'LIMPIEZA DE HABITACIONES', 'OBRA P2')", "@f", New Date(2030, 11, 3))
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trempresa, trtrabajador, trnombrecompleto) VALUES ('1', 7501, 'LUISA OS P2')")
        Entorno.Ejecutar("no3001", "IF NOT EXISTS (SELECT 1 FROM catego WHERE cacodigo = 14) INSERT INTO catego (cacodigo, canombre) VALUES (14, 'CAMARERA PISOS')")
        ' Two unit lines for the contract: unit 44 with 3.5 and unit 1 with 1200; ContratoOS below
        ' passes the transport as unit 44.
        Entorno.Ejecutar("no3001", "INSERT INTO ucontra (uocontrato, uocentro, uoempresa, uounitario, uovalor) VALUES ('75010', 1, 1, 44, 3.5); INSERT INTO ucontra (uocontrato, uocentro, uoempresa, uounitario, uovalor) VALUES ('75010', 1, 1, 1, 1200)")
        ' The request's salon "SALON OS" is what the grid shows as ctobra.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (CONTRATO, fechainicio, TIPOCONTRATO, SALON, GRUPO, iddpto) VALUES (75010, @f, 'EVENTUAL', 'SALON OS', '', 2)", "@f", New Date(2030, 11, 3))
        Dim f = Abrir(Of MandarOS)("OSLorleniaCastillaToolStripMenuItem")
        Using m As New Mensajes With {.Respuesta = DialogResult.Yes}
            f.ComboBoxOSCat.Text = "Camarera de Pisos"
            ' The end date is set before the start, so the start never sits after the end while
            ' both are set.
            f.DateTimePicker2OS.Value = New Date(2030, 11, 30)
            f.DateTimePicker1OS.Value = New Date(2030, 11, 1)
            ' Button4 lists the unsent orders of the period for the category chosen.
            f.Button4.PerformClick()
            Dim fila = Assert.Single(f.DataGridViewOS.Rows.Cast(Of DataGridViewRow))
            Assert.Equal("SALON OS", fila.Cells("ctobra").Value)
            ' Only this row is selected: PictureBox2 sends the selected rows after a confirmation
            ' that Yes answers.
            f.DataGridViewOS.ClearSelection()
            fila.Selected = True
            Clic(f.PictureBox2)
            ' A confirmation naming one order, then the completion message.
            Assert.Equal({"Se van a enviar 1 OS", "Proceso completado"}, m.Textos.ToArray())
        End Using
        ' A sent order leaves the grid.
        Assert.Empty(f.DataGridViewOS.Rows)
        ' One OSENVIADAS row records the order as sent.
        Assert.Equal(1, CInt(Valor("PRIVAVIA", "SELECT COUNT(*) FROM OSENVIADAS WHERE OSCONTRATO = '75010' AND OSCLIENTE = 200")))
        ' The file name is built from the start day, contract, client and category name.
        Dim lector As New iTextSharp.text.pdf.PdfReader(Path.Combine(carpeta, "OS_03_11_2030_75010_200_CAMARERA PISOS.pdf"))
        Dim texto = iTextSharp.text.pdf.parser.PdfTextExtractor.GetTextFromPage(lector, 1)
        Assert.Contains("LUISA OS P2", texto)
        Assert.Contains("LIMPIEZA DE HABITACIONES", texto)
    End Sub

    <Fact>
    Public Sub ControlMovilidadBuscaYEnviaElCertificadoDeDesplazamiento()
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trempresa, trtrabajador, trnombrecompleto, trnombre, trnif, tremail) VALUES ('1', 7601, 'PEDRO MOVIL P2', 'PEDRO', '07601000M', 'pedro@p2.example')")
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clcodigo, clcentro, clempresa, CLNOMBRE, CLBLOQUEADO) VALUES (7601, '1', '1', 'CLIENTE P2 MOVIL', 'N')")
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclcodigo, cclcentro, cclempresa, cclcentrocliente, CCLNOMBRE, ccldirec) VALUES ('7601', '1', 1, 1, 'SUB MOVIL', 'CALLE MAYOR 1')")
        Entorno.Ejecutar("no3001", "INSERT INTO contraxref (cxempresa, cxcontrato, cxtrabajador, cxfechaini, cxfechafinprev) VALUES (1, '76010', '7601', @i, @f)", "@i", New Date(2021, 5, 1), "@f", New Date(2021, 5, 31))
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, empresa, centro, IDCLIENTE, IDSUBCLIENTE, CLIENTE, SUBCLIENTE, IDTRABAJADOR, CONTRATO, TIPOCONTRATO, FECHAINICIO, NEXO, LETRACONTRATO, ENVIADOCERTI) VALUES (7601, '1', '1', 7601, '1', 'CLIENTE P2 MOVIL', 'SUB MOVIL', 7601, 76010, 'DIARIO DE CONTRATO', @f, 7601, 'D', 'N')", "@f", New Date(2021, 5, 10))
        Dim f = Abrir(Of ControlMovilidad)("PartesMovilidadToolStripMenuItem")
        Using m As New Mensajes
            f.ComboBox4.SelectedItem = "ETT"
            f.ComboBox2.SelectedItem = "Madrid"
            ' End before start, so the range stays valid as it is set.
            f.DateTimePicker2.Value = New Date(2021, 5, 31)
            f.DateTimePicker1.Value = New Date(2021, 5, 1)
            f.TextBox1.Text = "7601"
            ' PictureBox8 searches the worker's contracts in the range; one row for worker 7601.
            Clic(f.PictureBox8)
            Dim fila = Assert.Single(f.DataGridViewmov.Rows.Cast(Of DataGridViewRow))
            Assert.Equal("PEDRO MOVIL P2", fila.Cells("trnombrecompleto").Value)
            ' DateTimePicker3 and DateTimePicker4 are the days the parte covers.
            f.DateTimePicker3.Value = New Date(2021, 5, 10)
            f.DateTimePicker4.Value = New Date(2021, 5, 10)
            f.DataGridViewmov.ClearSelection()
            fila.Selected = True
            ' PictureBox2 builds the certificate PDF and mails it to each selected worker.
            Clic(f.PictureBox2)
            Assert.Equal({"Partes enviados con exito"}, m.Textos.ToArray())
        End Using
        ' Recibidos("mail") holds what the fixture's mail service received; the one message to the
        ' worker's address names the PDF as attachment.
        Dim correo = servicios.Recibidos("mail").Single(Function(t) t.Contains("pedro@p2.example"))
        Assert.Contains("Certificado desplazamiento 7601.pdf", correo)
        ' The certificate is marked sent only because the mail went out.
        Assert.Equal("S", Valor("PRIVAVIA", "SELECT ENVIADOCERTI FROM RESTAURACION WHERE Id = 7601"))
        ' The PDF is written next to the program's executable; its first page names the worker and
        ' his DNI.
        Dim lector As New iTextSharp.text.pdf.PdfReader(Path.Combine(BelteLio.My.MyProject.Application.Info.DirectoryPath, "Certificado desplazamiento 7601.pdf"))
        Assert.Contains("PEDRO MOVIL P2, con DNI, 07601000M", iTextSharp.text.pdf.parser.PdfTextExtractor.GetTextFromPage(lector, 1).Replace(vbLf, " "))
    End Sub

    <Fact>
    Public Sub ControlMovilidadDelCoordinadorEligeSoloSusClientesYSusSubclientes()
        ' A level-5 user, not authorised, tied by DETALLEEMPLEADOS below to client 7610, subclient
        ' 1, only.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO EMPLEADO (Id, Nombre, Pass, NivelAcceso, DPTO, Autorizado, OKCONDICIONES, GRADO, empresa, centro) VALUES (7610, 'movilidad p2', 'clave', 5, 'DPTO P2', 'N', 'S', 1, 1, 1)")
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clcodigo, clcentro, clempresa, CLNOMBRE, CLBLOQUEADO) VALUES (7610, '1', '1', 'CLIENTE P2 MOVILIDAD SUYO', 'N'), (7611, '1', '1', 'CLIENTE P2 MOVILIDAD AJENO', 'N')")
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclcodigo, cclcentro, cclempresa, cclcentrocliente, CCLNOMBRE) VALUES ('7610', '1', 1, 1, 'SUB P2 SUYO'), ('7611', '1', 1, 1, 'SUB P2 AJENO')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO DETALLEEMPLEADOS (IDEMPLEADO, empresa, centro, idcliente, idsubcliente) VALUES ('7610', '1', '1', 7610, '1')")
        ' Entrar logs in as that user before the screen opens, so the screen loads with his
        ' rights.
        Entorno.Entrar("movilidad p2", "clave")
        Dim f = Abrir(Of ControlMovilidad)("PartesMovilidadToolStripMenuItem")
        Using m As New Mensajes
            f.ComboBox4.SelectedItem = "ETT"
            f.ComboBox2.SelectedItem = "Madrid"
            ' The name typed fills ListBox3 with both clients; the click on 7611 is refused.
            f.TextBox8.Text = "CLIENTE P2 MOVILIDAD"
            f.ListBox3.SelectedValue = 7611
            Clic(f.ListBox3)
            Assert.Equal({"No tienes autorizacion para gestionar a este cliente"}, m.Textos.ToArray())
            ' His client by its code and Enter, then picked in the list.
            f.TextBox11.Text = "7610"
            ' OnKeyPress with Enter, code 13, runs the code search as pressing Enter does.
            GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.TextBox11, {New KeyPressEventArgs(ChrW(13))})
            f.ListBox3.SelectedValue = 7610
            Clic(f.ListBox3)
            ' Only his subclient is offered for client 7610.
            Assert.Equal({"SUB P2 SUYO"}, CType(f.ComboBox3.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("cclnombre"))).ToArray())
            ' The refusal is still the only message.
            Assert.Single(m.Textos)
        End Using
    End Sub

    <Fact>
    Public Sub ControlMovilidadNoDaPorEnviadoElCertificadoQueElCorreoNoLleva()
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trempresa, trtrabajador, trnombrecompleto, trnombre, trnif, tremail) VALUES ('1', 7620, 'LUIS MOVIL P2', 'LUIS', '07620000L', 'luis@p2.example')")
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clcodigo, clcentro, clempresa, CLNOMBRE, CLBLOQUEADO) VALUES (7620, '1', '1', 'CLIENTE P2 SIN CORREO', 'N')")
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclcodigo, cclcentro, cclempresa, cclcentrocliente, CCLNOMBRE, ccldirec) VALUES ('7620', '1', 1, 1, 'SUB SIN CORREO', 'CALLE MENOR 2')")
        Entorno.Ejecutar("no3001", "INSERT INTO contraxref (cxempresa, cxcontrato, cxtrabajador, cxfechaini, cxfechafinprev) VALUES (1, '76200', '7620', @i, @f)", "@i", New Date(2021, 5, 1), "@f", New Date(2021, 5, 31))
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, empresa, centro, IDCLIENTE, IDSUBCLIENTE, CLIENTE, SUBCLIENTE, IDTRABAJADOR, CONTRATO, TIPOCONTRATO, FECHAINICIO, NEXO, LETRACONTRATO, ENVIADOCERTI) VALUES (7620, '1', '1', 7620, '1', 'CLIENTE P2 SIN CORREO', 'SUB SIN CORREO', 7620, 76200, 'DIARIO DE CONTRATO', @f, 7620, 'D', 'N')", "@f", New Date(2021, 5, 12))
        Dim f = Abrir(Of ControlMovilidad)("PartesMovilidadToolStripMenuItem")
        ' The mail port setting is saved so it can be put back after the failed send.
        Dim puerto = BelteLio.My.MySettings.Default.SmtpPort
        Using m As New Mensajes
            f.ComboBox4.SelectedItem = "ETT"
            f.ComboBox2.SelectedItem = "Madrid"
            f.DateTimePicker2.Value = New Date(2021, 5, 31)
            f.DateTimePicker1.Value = New Date(2021, 5, 1)
            f.TextBox1.Text = "7620"
            Clic(f.PictureBox8)
            ' A day after the last one the parte allows goes back to that day.
            f.DateTimePicker3.Value = New Date(2021, 6, 2)
            ' The picker is pulled back to the last day the parte allows, and the screen says so
            ' in a message.
            Assert.Equal(New Date(2021, 6, 1), f.DateTimePicker3.Value)
            f.DateTimePicker3.Value = New Date(2021, 5, 12)
            f.DateTimePicker4.Value = New Date(2021, 5, 12)
            f.DataGridViewmov.ClearSelection()
            Assert.Single(f.DataGridViewmov.Rows.Cast(Of DataGridViewRow)).Selected = True
            ' The mail server does not answer: nothing listens on the port.
            Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            l.Start()
            ' Port 0 makes the listener take a free port; it is stopped at once, so nothing
            ' listens there and the mail connection fails.
            BelteLio.My.MySettings.Default.SmtpPort = CType(l.LocalEndpoint, Net.IPEndPoint).Port
            l.Stop()
            Try
                Clic(f.PictureBox2)
            Finally
                ' The real port is restored in Finally so later tests mail through the fixture
                ' again.
                BelteLio.My.MySettings.Default.SmtpPort = puerto
            End Try
            ' The first message is from the date pulled back; the last from the send that failed.
            Assert.Equal("La fecha no puede ser mayor del dia 1/6/2021", m.Textos.First())
            Assert.Equal("Algunos partes no se han podido enviar", m.Textos.Last())
        End Using
        ' With the mail not sent, ENVIADOCERTI stays 'N'.
        Assert.Equal("N", Valor("PRIVAVIA", "SELECT ENVIADOCERTI FROM RESTAURACION WHERE Id = 7620"))
    End Sub

    <Fact>
    Public Sub DetalleRatio2GuardaLaObservacionDelResponsable()
        Entorno.Ejecutar("PRIVAVIA", "IF NOT EXISTS (SELECT 1 FROM MODIFPETICIONES) INSERT INTO MODIFPETICIONES (IDMODIFICACION) VALUES (1)")
        ' The request with a note already saved, which the dialog must show on opening.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, OBSERVARATIO1) VALUES (7701, 'NOTA PREVIA')")
        ' The request PresenciasPisos sets before it asks for the note of a ratio over the hours.
        IDRatio = "7701"
        Dim previa = ""
        Using m As New Mensajes, d As New AlAbrir(Of DetalleRatio2)(
                Sub(r)
                    ' Read before overwriting, to check the dialog loaded the saved note.
                    previa = r.TextBoxcomcoor.Text
                    r.TextBoxcomcoor.Text = "El responsable explica que el hotel cerro dos plantas y el ratio subio"
                    Clic(r.PictureBox1)
                End Sub)
            ' ShowDialog blocks while the action saves; the save must show no message.
            BelteLio.My.MyProject.Forms.DetalleRatio2.ShowDialog()
            Assert.Empty(m.Textos)
        End Using
        Assert.Equal("NOTA PREVIA", previa)
        Assert.StartsWith("El responsable explica", CStr(Valor("PRIVAVIA", "SELECT OBSERVARATIO1 FROM RESTAURACION WHERE Id = 7701")))
        ' The save also logs one MODIFPETICIONES line naming the new note.
        Assert.Equal(1, CInt(Valor("PRIVAVIA", "SELECT COUNT(*) FROM MODIFPETICIONES WHERE IDPETICION = '7701' AND MODIFICACION LIKE 'Observacion responsable actualizada de ratios a El responsable%'")))
    End Sub

    <Fact>
    Public Sub RestAdminBuscaLaPeticionYDatosResAdminLePoneCpdYContrato()
        Entorno.Ejecutar("PRIVAVIA", "IF NOT EXISTS (SELECT 1 FROM MODIFPETICIONES) INSERT INTO MODIFPETICIONES (IDMODIFICACION) VALUES (1)")
        ' One insert for both rows of NEXO 7702; neither has a cpd nor a contract.
        Dim sql = "INSERT INTO RESTAURACION (Id, NEXO, TIPOCONTRATO, EMPRESA, IDCLIENTE, CLIENTE, IDTRABAJADOR, TRABAJADOR, IDCATEGORIA, CATEGORIA, FECHAINICIO, FECHAFIN, HORAENTRADA, HORASALIDA, HORAS, SALON, GRUPO) VALUES (@id, 7702, @t, '1', 7702, 'CLIENTE P2 ADMIN', 7702, 'MARIA ADMIN P2', 12, 'AYUDANTE', @f, @f, '08:00', '16:00', 8, 'SALON ADM', '')"
        Entorno.Ejecutar("PRIVAVIA", sql, "@id", 7702, "@t", "EVENTUAL", "@f", New Date(2030, 6, 10))
        Entorno.Ejecutar("PRIVAVIA", sql, "@id", 7703, "@t", "DIARIO DE CONTRATO", "@f", New Date(2030, 6, 10))
        Dim f = Abrir(Of RestAdmin)("CerrarSolicitudesToolStripMenuItem")
        Using m As New Mensajes
            f.TextBox2RESADM.Text = "7702"
            ' The search by 7702 lists only the EVENTUAL parent.
            Clic(f.PictureBox3RESADM)
            Assert.Equal("MARIA ADMIN P2", Assert.Single(f.DataGridView1RESADM.Rows.Cast(Of DataGridViewRow)).Cells("TRABAJADOR").Value)
            ' The current cell on CPD gives the column the cell events below are raised for.
            f.DataGridView1RESADM.CurrentCell = f.DataGridView1RESADM.Rows(0).Cells("CPD")
            ' A double-click on the request, which has no contract, begins with a click on the cell's content.
            For Each evento In {"OnCellContentClick", "OnCellContentDoubleClick"}
                GetType(DataGridView).GetMethod(evento, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.DataGridView1RESADM, {New DataGridViewCellEventArgs(f.DataGridView1RESADM.CurrentCell.ColumnIndex, 0)})
            Next
            ' DatosResAdmin is the default instance the double-click opened; it shows the worker
            ' and lists the daily rows.
            Dim d = BelteLio.My.MyProject.Forms.DatosResAdmin
            Assert.Equal("MARIA ADMIN P2", d.TextBox4.Text)
            ' Only the daily row 7703 is listed.
            Assert.Equal({"7703"}, d.DataGridView1.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("id").Value)).ToArray())
            d.TextBox2.Text = "CPD7702"
            d.TextBox3.Text = "77020"
            d.TextBox9.Text = "1"
            ' Button3 writes cpd and contract to every row of the NEXO and logs once, with no
            ' message.
            d.Button3.PerformClick()
            Assert.Empty(m.Textos)
        End Using
        ' Both rows, parent and daily, now carry the same cpd and contract.
        Assert.Equal({"CPD7702 77020", "CPD7702 77020"}, Entorno.Ejecutar("PRIVAVIA", "SELECT CPD, CONTRATO FROM RESTAURACION WHERE NEXO = 7702 ORDER BY Id").Rows.Cast(Of DataRow).Select(Function(r) $"{r(0)} {r(1)}").ToArray())
        Assert.Equal(1, CInt(Valor("PRIVAVIA", "SELECT COUNT(*) FROM MODIFPETICIONES WHERE IDPETICION = '7702' AND MODIFICACION = 'CPD Y CONTRATO PETICION'")))
    End Sub

    <Fact>
    Public Sub ConciliacionBuscaElDiaYEscribeElPdfDelCliente()
        ' Each insert is skipped when its row exists, so this test can run after the others that
        ' use company 3 and centre 71.
        Entorno.Ejecutar("no3001", "IF NOT EXISTS (SELECT 1 FROM empres WHERE epempresa = '3') INSERT INTO empres (epempresa, epnombre) VALUES ('3', 'OUTSOURCING')")
        Entorno.Ejecutar("PRIVAVIA", "IF NOT EXISTS (SELECT 1 FROM centro WHERE ctrid = '71') INSERT INTO centro (ctrid, ctrcentro) VALUES ('71', 'CENTRO P2'); IF NOT EXISTS (SELECT 1 FROM DETALLECENTROS WHERE DETCCENTRO = '71') INSERT INTO DETALLECENTROS (DETCCENTRO, DETCEMPRESA) VALUES ('71', '3')")
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clcodigo, clcentro, clempresa, CLNOMBRE, CLBLOQUEADO) VALUES (7205, '71', '3', 'CLIENTE P2 CONCILIA', 'N')")
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclcodigo, cclcentro, cclempresa, cclcentrocliente, CCLNOMBRE) VALUES ('7205', '71', 3, 1, 'HOTEL P2 CONCILIA')")
        ' The labour named "XHABITACIONES P2"; grid and PDF both show it as "HABITACIONES P2".
        Entorno.Ejecutar("no3001", "INSERT INTO valuni (vucodigo, vunombre) VALUES (650, 'XHABITACIONES P2')")
        Entorno.Ejecutar("no3001", "INSERT INTO servlineas (sliservcontra, sliempresa, slicentro, slilinea, slicliente, sliobservaciones) VALUES ('SV7205', '3', '71', 1, '7205', 'LIMPIEZA DE PISOS P2')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, empresa, centro, IDCLIENTE, IDSUBCLIENTE, FECHAINICIO, TIPOCONTRATO, CONTRASERV) VALUES (7205, '3', '71', 7205, '1', @f, 'DIARIO DE CONTRATO', 'SV7205')", "@f", New Date(2030, 4, 12))
        ' The floor line: 14 rooms, 7 hours, line '1', not conciliated.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO PISOS (IDPETICION, IDLABOR, HABITACIONES, HORASPISOS, PLINEA, CONCILIADO) VALUES (7205, 650, 14, 7, '1', 'N')")
        ' Check value 7291, valid 'S', whose Observacion the test fills before sending.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO VALORCONCILIACION (IDVALORCONCILIACION, TIPOVALIDACION, VALORCONCILIACION, VALORVALIDO) VALUES ('7291', '1', 'HABITACIONES FACTURADAS', 'S')")
        ' The client's conciliation address, so the send has somewhere to mail.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO CORRCONCILIA (Correo, idcliente, empresa, centro, idsubcliente) VALUES ('hotel@p2.example', 7205, '3', '71', '1')")
        ' Both tables get a row when empty.
        Entorno.Ejecutar("PRIVAVIA", "IF NOT EXISTS (SELECT 1 FROM CONCILIACIONES) INSERT INTO CONCILIACIONES (IDCONCILIACION) VALUES (1); IF NOT EXISTS (SELECT 1 FROM DETALLECONCILIACION) INSERT INTO DETALLECONCILIACION (IDDETCONCILIACION) VALUES (1)")
        Dim f = Abrir(Of Conciliacion)("ConciliaciónToolStripMenuItem")
        Using m As New Mensajes
            ElegirEmpresa(f.ListBoxempVCON, "3")
            f.ComboBox2.SelectedValue = "71"
            f.DateTimePickerconcilia.Value = New Date(2030, 4, 12)
            f.TextBox8con.Text = "CLIENTE P2 CONCILIA"
            f.ListBox3con.SelectedValue = 7205
            Clic(f.ListBox3con)
            f.ComboBox1.Text = "HOTEL P2 CONCILIA"
            ' Unticked, so the subclient named above counts.
            f.CheckBox4.Checked = False
            ' PictureBox1 searches the day and lists the floor lines.
            Clic(f.PictureBox1)
            ' One line: the labour's name and its 14 rooms.
            Assert.Equal({"HABITACIONES P2 14"}, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) $"{r.Cells(0).Value} {r.Cells(1).Value}").ToArray())
            Dim fila = f.DataGridView2cnf.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("IDVALORCONCILIACION").Value) = "7291")
            fila.Cells("Observacion").Value = "14"
            ' The current cell moves to the row's first cell after the value is set.
            f.DataGridView2cnf.CurrentCell = fila.Cells(0)
            ' Sending the status with none made for the day records no conciliation.
            f.CheckBox2.Checked = True
            Clic(f.PictureBox5)
            ' The refusal is spelt exactly as the program shows it.
            Assert.Equal({"Falta hacer el ststus"}, m.Textos.ToArray())
            ' No conciliation was recorded, so Valor finds no row and returns Nothing.
            Assert.Null(Valor("PRIVAVIA", "SELECT IDCONCILIACION FROM CONCILIACIONES WHERE IDCLIENTE = 7205"))
            m.Textos.Clear()
            f.CheckBox2.Checked = False
            ' CheckBox3 chosen instead of CheckBox2 for the second attempt.
            f.CheckBox3.Checked = True
            ' The job ends opening the PDF: under Mono, Process.Start finds no program for a document.
            Dim ex = Assert.Throws(Of TargetInvocationException)(Sub() Clic(f.PictureBox5))
            ' The inner exception is the Win32Exception from Process.Start.
            Assert.IsType(Of ComponentModel.Win32Exception)(ex.InnerException)
            Assert.Empty(m.Textos)
        End Using
        ' The conciliation is stored as sent, for company 3 and centre 71.
        Dim id = Valor("PRIVAVIA", "SELECT IDCONCILIACION FROM CONCILIACIONES WHERE IDCLIENTE = 7205 AND ENVIADOC = 'S' AND EMPRESA = '3' AND CENTRO = '71'")
        ' The 14 typed is saved as the detail's observation; the column name is spelt as in the
        ' table.
        Assert.Equal("14", CStr(Valor("PRIVAVIA", "SELECT OBSERVACION FROM DETALLECONCILIACION WHERE IDCONCILIACION = @i AND IDVLAORCONCILIA = '7291'", "@i", id)))
        ' The PDF sits next to the executable under the name the job builds.
        Dim pdf = Path.Combine(BelteLio.My.MyProject.Application.Info.DirectoryPath, "PRIVAVIA OUTSOURCING Conciliación 20300412007205030110371" & "0.pdf")
        Dim texto = iTextSharp.text.pdf.parser.PdfTextExtractor.GetTextFromPage(New iTextSharp.text.pdf.PdfReader(pdf), 1)
        ' The PDF carries the service line's text and the labour's name.
        Assert.Contains("LIMPIEZA DE PISOS P2", texto)
        Assert.Contains("HABITACIONES P2", texto)
    End Sub

    <Fact>
    Public Sub ConciliacionSumaYAnotaSoloLosPisosDelCliente()
        ' Company 3 and centre 71, made only if missing.
        Empresa3Centro71()
        Dim dia = New Date(2035, 5, 6)
        ' Labours 702 and 716 are added only if missing.
        Entorno.Ejecutar("no3001", "IF NOT EXISTS (SELECT 1 FROM valuni WHERE vucodigo = 702) INSERT INTO valuni (vucodigo, vunombre) VALUES (702, 'XCAMAS G5'); IF NOT EXISTS (SELECT 1 FROM valuni WHERE vucodigo = 716) INSERT INTO valuni (vucodigo, vunombre) VALUES (716, 'XREPASO G5')")
        ' Another client has a service line with the same contract, company, centre and line, and notes of its own that day.
        Entorno.Ejecutar("no3001", "INSERT INTO servlineas (sliservcontra, sliempresa, slicentro, slilinea, slicliente, sliobservaciones) VALUES ('SV5205', '3', '71', 1, '5205', 'LINEA G5'), ('SV5205', '3', '71', 1, '5206', 'LINEA OTRO G5')")
        ' Both requests share contract SV5205 on the same day.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, empresa, centro, IDCLIENTE, IDSUBCLIENTE, FECHAINICIO, TIPOCONTRATO, CONTRASERV) VALUES (5205, '3', '71', 5205, '1', @f, 'DIARIO DE CONTRATO', 'SV5205'), (5206, '3', '71', 5206, '1', @f, 'DIARIO DE CONTRATO', 'SV5205')", "@f", dia)
        ' Client 5205 has labour 702 with 10 rooms and 4 hours, and labour 716 with 3 rooms, 1
        ' hour and its own note; client 5206 has 716 with 5 rooms, 2 hours and another note.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO PISOS (IDPETICION, IDLABOR, HABITACIONES, HORASPISOS, PLINEA, OBSERVACIONES, CONCILIADO) VALUES (5205, 702, 10, 4, '1', NULL, 'N'), (5205, 716, 3, 1, '1', 'NOTA PROPIA G5', 'N'), (5206, 716, 5, 2, '1', 'NOTA AJENA G5', 'N')")
        Dim f = Abrir(Of Conciliacion)("ConciliaciónToolStripMenuItem")
        Using m As New Mensajes
            ElegirEmpresa(f.ListBoxempVCON, "3")
            f.ComboBox2.SelectedValue = "71"
            f.DateTimePickerconcilia.Value = dia
            f.TextBox11con.Text = "5205"
            f.TextBox8con.Text = "CLIENTE G5"
            f.CheckBox4.Checked = True
            Clic(f.PictureBox1)
            ' Only 5205's two lines: the 5 rooms and the note of 5206 are neither added in nor
            ' shown. Trim drops the trailing space of the line without a note; sorting fixes the
            ' order.
            Assert.Equal({"10 4", "3 1 NOTA PROPIA G5"}, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) $"{r.Cells(1).Value} {r.Cells(2).Value:0.##} {r.Cells(4).Value}".Trim()).OrderBy(Function(x) x).ToArray())
            Assert.Empty(m.Textos)
        End Using
    End Sub

    ''' <summary>Picks a company in a screen's owner-drawn company list, as the user's click does.</summary>
    Private Shared Sub ElegirEmpresa(lista As ListBox, codigo As String)
        ' Each item carries a CampoOculto member, read late-bound; the item whose value equals the
        ' code is selected, and First throws if none does.
        lista.SelectedItem = lista.Items.Cast(Of Object)().First(Function(i) CStr(i.CampoOculto) = codigo)
        ' Then the click the screen reacts to, as the user's would.
        Clic(lista)
    End Sub

    <Fact>
    Public Sub ListasDeEmpresasTomanLaEmpresaSeleccionada()
        Sembrar99()
        Empresa3Centro71()
        ' Before the mend a click read the item drawn last; for company 1 that opens PasandoTrabajadores.
        Using m As New Mensajes, d As New AlAbrir(Of PasandoTrabajadores)(Sub(x) x.Close())
            Dim c = Abrir(Of Conciliacion)("ConciliaciónToolStripMenuItem")
            ' P1Tests' helper clicks the selected company in each screen's list.
            P1Tests.ClicEnLaEmpresaSeleccionada(c.ListBoxempVCON, c.Panel1)
            Dim v = Abrir(Of VerConciliaciones)("CuadrantesToolStripMenuItem")
            P1Tests.ClicEnLaEmpresaSeleccionada(v.ListBoxempVCO, v.Panel1)
            Dim r = Abrir(Of ControlRatios)("ControlRatiosToolStripMenuItem")
            P1Tests.ClicEnLaEmpresaSeleccionada(r.ListBoxempguvvr, r.Panel1)
            Dim p = Abrir(Of ParteNaranja)("ControlPorTrabajadoresToolStripMenuItem1")
            P1Tests.ClicEnLaEmpresaSeleccionada(p.ListBoxempguvGC, p.Panel2)
            Dim a = Abrir(Of CuadranteAnual)("CuadranteAnualToolStripMenuItem")
            P1Tests.ClicEnLaEmpresaSeleccionada(a.ListBoxempguvCA, a.Panel1)
            ' No message from any of the five screens.
            Assert.Empty(m.Textos)
        End Using
    End Sub

    Private Shared Sub Empresa3Centro71()
        ' Each insert is skipped when its row exists, so tests may call this in any order and as
        ' often as they like.
        Entorno.Ejecutar("no3001", "IF NOT EXISTS (SELECT 1 FROM empres WHERE epempresa = '3') INSERT INTO empres (epempresa, epnombre) VALUES ('3', 'OUTSOURCING')")
        Entorno.Ejecutar("PRIVAVIA", "IF NOT EXISTS (SELECT 1 FROM centro WHERE ctrid = '71') INSERT INTO centro (ctrid, ctrcentro) VALUES ('71', 'CENTRO P2'); IF NOT EXISTS (SELECT 1 FROM DETALLECENTROS WHERE DETCCENTRO = '71') INSERT INTO DETALLECENTROS (DETCCENTRO, DETCEMPRESA) VALUES ('71', '3')")
    End Sub

    <Fact>
    Public Sub ConciliacionDelCoordinadorListaSusOnceCentrosYSusPropiosClientes()
        ' A coordinator of company 97 (not authorised) with eleven centres and subclient 1 of client 7270; a colleague of his department holds its subclient 2 and client 7271.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO EMPLEADO (Id, Nombre, Pass, NivelAcceso, DPTO, Autorizado, OKCONDICIONES, GRADO, empresa, centro) VALUES (7270, 'coordinador p2', 'clave', 5, 'DPTO P2', 'N', 'S', 1, 97, 7270), (7271, 'colega p2', 'clave', 5, 'DPTO P2', 'N', 'S', 1, 97, 7270)")
        Entorno.Ejecutar("no3001", "INSERT INTO empres (epempresa, epnombre) VALUES ('97', 'EMPRESA P2 COORD')")
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clcodigo, clcentro, clempresa, CLNOMBRE, CLBLOQUEADO) VALUES (7270, '7270', '97', 'CLIENTE P2 COORD', 'N'), (7271, '7270', '97', 'CLIENTE P2 COLEGA', 'N')")
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclcodigo, cclcentro, cclempresa, cclcentrocliente, CCLNOMBRE) VALUES ('7270', '7270', 97, 1, 'SUB P2 COORD'), ('7270', '7270', 97, 2, 'SUB P2 COLEGA'), ('7271', '7270', 97, 1, 'SUB P2 DEL COLEGA')")
        ' Eleven centres, 7270 to 7280; only centre 7270 carries client 7270, the others carry
        ' client 0.
        For c = 7270 To 7280
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO centro (ctrid, ctrcentro) VALUES (@c, @n); INSERT INTO DETALLEEMPLEADOS (IDEMPLEADO, empresa, centro, idcliente, idsubcliente) VALUES ('7270', '97', @c, @k, '1')", "@c", CStr(c), "@n", "CENTRO P2 " & c, "@k", If(c = 7270, 7270, 0))
        Next
        ' The colleague holds subclient 2 of client 7270 and client 7271, both in centre 7270.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO DETALLEEMPLEADOS (IDEMPLEADO, empresa, centro, idcliente, idsubcliente) VALUES ('7271', '97', '7270', 7270, '2'), ('7271', '97', '7270', 7271, '1')")
        ' Logs in as the coordinator before the screen opens, so it loads his centres.
        Entorno.Entrar("coordinador p2", "clave")
        Using m As New Mensajes
            Dim f = Abrir(Of Conciliacion)("ConciliaciónToolStripMenuItem")
            ' All eleven centres at opening.
            Assert.Equal(11, CType(f.ComboBox2.DataSource, DataTable).Rows.Count)
            ElegirEmpresa(f.ListBoxempVCON, "97")
            ' Still eleven after company 97 is chosen.
            Assert.Equal(11, CType(f.ComboBox2.DataSource, DataTable).Rows.Count)
            f.ComboBox2.SelectedValue = "7270"
            f.TextBox8con.Text = "CLIENTE P2 COORD"
            f.ListBox3con.SelectedValue = 7270
            Clic(f.ListBox3con)
            ' His subclient 1 only, not the colleague's subclient 2.
            Assert.Equal({"SUB P2 COORD"}, CType(f.ComboBox1.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("cclnombre"))).ToArray())
            ' Out of guard mode the client code finds his own clients only, as the name does.
            f.TextBox11con.Text = "7271"
            ' Enter on the code runs the search as the key does.
            GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.TextBox11con, {New KeyPressEventArgs(ChrW(13))})
            ' The colleague's client is not found by code.
            Assert.Empty(CType(f.ListBox3con.DataSource, DataTable).Rows)
            Assert.Empty(m.Textos)
            ' In guard mode he reaches his department's centres and the colleague's client with its subclient.
            m.Respuesta = DialogResult.Yes
            Using P1Tests.ResponderInputBox("guardia de fin de semana")
                f.CheckBoxguardia.Checked = True
            End Using
            ' Still eleven centres in guard mode.
            Assert.Equal(11, CType(f.ComboBox2.DataSource, DataTable).Rows.Count)
            f.ComboBox2.SelectedValue = "7270"
            f.TextBox8con.Text = "CLIENTE P2 COLEGA"
            f.ListBox3con.SelectedValue = 7271
            Clic(f.ListBox3con)
            ' The colleague's client now offers its subclient.
            Assert.Equal({"SUB P2 DEL COLEGA"}, CType(f.ComboBox1.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("cclnombre"))).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub VerConciliacionesListaLasEnviadasYSacaSuPdf()
        Empresa3Centro71()
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clcodigo, clcentro, clempresa, CLNOMBRE, CLBLOQUEADO) VALUES (7206, '71', '3', 'CLIENTE P2 VER', 'N')")
        ' Bytes stored as the conciliation's PDF; the file written must match them byte for byte.
        Dim pdf = Text.Encoding.ASCII.GetBytes("%PDF-1.4 conciliacion 7206")
        ' One conciliation of client 7206 sent by user '1' in the month.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO CONCILIACIONPDF (clpid, clpempresa, clpcentro, CLPIDCLIENTE, CLPFECHA, CLPUSUARIO, CLPISCONCILIACION, CLPCONCILIACION) VALUES ('72061', '3', '71', '7206', @f, '1', 'S', @pdf)", "@f", New Date(2030, 5, 14), "@pdf", pdf)
        Dim f = Abrir(Of VerConciliaciones)("CuadrantesToolStripMenuItem")
        Dim carpeta = Path.Combine(Path.GetTempPath(), "beltelio-p2-verconci-" & Entorno.Puerto)
        Directory.CreateDirectory(carpeta)
        ' The current directory is saved, switched to the folder for the cell click, and restored
        ' in Finally.
        Dim antes = Directory.GetCurrentDirectory()
        Using m As New Mensajes
            ElegirEmpresa(f.ListBoxempVCO, "3")
            f.ComboBox2NPIll.SelectedValue = "71"
            f.DateTimePicker2.Value = New Date(2030, 5, 31)
            f.DateTimePicker1.Value = New Date(2030, 5, 1)
            ' PictureBox2NPI lists the month's sent conciliations.
            Clic(f.PictureBox2NPI)
            Dim fila = Assert.Single(f.DataGridView1vll.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow))
            ' The client's name and the name of user '1', "admin".
            Assert.Equal("CLIENTE P2 VER admin", $"{fila.Cells("clnombre").Value} {fila.Cells("nombre").Value}")
            f.DataGridView1vll.CurrentCell = fila.Cells(0)
            Try
                Directory.SetCurrentDirectory(carpeta)
                ' OnCellClick writes the PDF into the current directory and then opens it.
                GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.DataGridView1vll, {New DataGridViewCellEventArgs(0, fila.Index)})
            Finally
                Directory.SetCurrentDirectory(antes)
            End Try
            ' The PDF is opened last: under Mono, Process.Start finds no program for a document and the screen shows why.
            Assert.Equal(1, m.Textos.Count)
        End Using
        ' The file name joins the trimmed NOMBREACCESO, the clpid and "1.PDF".
        Assert.Equal(pdf, File.ReadAllBytes(Path.Combine(carpeta, Trim(NOMBREACCESO) & "72061" & "1.PDF")))
    End Sub

    <Fact>
    Public Sub VerConciliacionesDeUnUsuarioNoAutorizadoListaUnaVezYBuscaPorCodigo()
        ' A user who is not authorised holds client 1122 of company 1120 in two centres; one conciliation of it was sent from centre 1121.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO EMPLEADO (Id, Nombre, Pass, NivelAcceso, Autorizado, OKCONDICIONES, empresa, centro) VALUES (1120, 'conciliador g1', 'clave', '5', 'N', 'S', 1120, 1121)")
        ' Company 1120, made for this test.
        Entorno.Ejecutar("no3001", "INSERT INTO empres (epempresa, epnombre) VALUES ('1120', 'EMPRESA P2 G1')")
        ' The same client in centres 1121 and 1123.
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clcodigo, clcentro, clempresa, CLNOMBRE, CLBLOQUEADO) VALUES (1122, '1121', '1120', 'CLIENTE P2 G1', 'N'), (1122, '1123', '1120', 'CLIENTE P2 G1', 'N')")
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclcodigo, cclcentro, cclempresa, cclcentrocliente, CCLNOMBRE) VALUES ('1122', '1121', 1120, 1, 'SUB P2 G1')")
        ' Both centres exist, and the user holds client 1122 in each.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO centro (ctrid, ctrcentro) VALUES ('1121', 'CENTRO P2 G1'), ('1123', 'OTRO CENTRO P2 G1');
            INSERT INTO DETALLEEMPLEADOS (IDEMPLEADO, empresa, centro, idcliente, idsubcliente) VALUES ('1120', '1120', '1121', 1122, '1'), ('1120', '1120', '1123', 1122, '1')")
        ' The one conciliation sent from centre 1121.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO CONCILIACIONPDF (clpid, clpempresa, clpcentro, CLPIDCLIENTE, CLPFECHA, CLPUSUARIO, CLPISCONCILIACION) VALUES ('1124', '1120', '1121', '1122', @f, '1120', 'S')", "@f", New Date(2030, 6, 14))
        ' Logs in as that user before the screen opens.
        Entorno.Entrar("conciliador g1", "clave")
        Dim f = Abrir(Of VerConciliaciones)("CuadrantesToolStripMenuItem")
        Using m As New Mensajes
            f.ComboBox2NPIll.SelectedValue = "1121"
            f.DateTimePicker2.Value = New Date(2030, 6, 30)
            f.DateTimePicker1.Value = New Date(2030, 6, 1)
            Clic(f.PictureBox2NPI)
            ' Listed once, although the user holds the client in two centres.
            Assert.Equal({"1124"}, f.DataGridView1vll.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("CLPID").Value)).ToArray())
            ' Out of guard mode the client's code finds it among his own clients.
            f.TextBox11vc.Text = "1122"
            ' Enter on the code runs the search as the key does.
            GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.TextBox11vc, {New KeyPressEventArgs(ChrW(13))})
            ' The code finds the client and puts its name in TextBox8.
            Assert.Equal("CLIENTE P2 G1", f.TextBox8.Text)
            ' Distinct, since the list may hold the client once per centre; only the name is
            ' compared.
            Assert.Equal({"CLIENTE P2 G1"}, CType(f.ListBox3.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("CLNOMBRE"))).Distinct().ToArray())
            Assert.Empty(m.Textos)
        End Using
    End Sub

    <Fact>
    Public Sub CorreosConciliacionAnadeYQuitaElCorreoDelCliente()
        Empresa3Centro71()
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clcodigo, clcentro, clempresa, CLNOMBRE, CLBLOQUEADO) VALUES (7207, '71', '3', 'CLIENTE P2 CORREOS', 'N')")
        ' Subclient 2 of client 7207, which the address is stored under.
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclcodigo, cclcentro, cclempresa, cclcentrocliente, CCLNOMBRE) VALUES ('7207', '71', 3, 2, 'SUB P2 CORREOS')")
        ' CORRCONCILIA gets a row with an id when no row has one.
        Entorno.Ejecutar("PRIVAVIA", "IF NOT EXISTS (SELECT 1 FROM CORRCONCILIA WHERE idcorreo IS NOT NULL) INSERT INTO CORRCONCILIA (idcorreo) VALUES ('7000')")
        Dim f = Abrir(Of CorreosConciliacion)("GestiónCorreosToolStripMenuItem1")
        Using m As New Mensajes
            ElegirEmpresa(f.ListBoxempguvGC, "3")
            f.ComboBoxdrelGC.SelectedValue = "71"
            f.TextBox8gc.Text = "CLIENTE P2 CORREOS"
            ' The name typed fills ListBox3gc; the click picks client 7207.
            f.ListBox3gc.SelectedValue = 7207
            Clic(f.ListBox3gc)
            f.ComboBoxsubGC.Text = "SUB P2 CORREOS"
            ' Name, role, mail address and phone for the new address.
            f.TextBox2.Text = "LAURA GOBERNANTA" : f.TextBox3.Text = "GOBERNANTA" : f.TextBox1.Text = "gobernanta@p2.example" : f.TextBox4.Text = "910000000"
            ' PictureBox2 adds the address; no message.
            Clic(f.PictureBox2)
            Assert.Empty(m.Textos)
            ' Stored with subclient 2, company 3, centre 71, type name Conciliación and type 1.
            Assert.Equal("2 3 71 Conciliación 1", String.Join(" ", Entorno.Ejecutar("PRIVAVIA", "SELECT idsubcliente, empresa, centro, TIPONOMBRE, TIPO FROM CORRCONCILIA WHERE idcliente = 7207 AND Correo = 'gobernanta@p2.example'").Rows(0).ItemArray))
            Dim fila = f.DataGridView1.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("correo").Value) = "gobernanta@p2.example")
            ' des is the tick the delete reads; PictureBox3 deletes each ticked address.
            fila.Cells("des").Value = True
            Clic(f.PictureBox3)
            ' The add clears the client, so the list is not refreshed after the deletion.
            Assert.Equal({"Falta el cliente"}, m.Textos.ToArray())
        End Using
        ' The client has no address left.
        Assert.Equal(0, CInt(Valor("PRIVAVIA", "SELECT COUNT(*) FROM CORRCONCILIA WHERE idcliente = 7207")))
    End Sub

    <Fact>
    Public Sub CorreosConciliacionBorraSoloLosCorreosMarcados()
        Empresa3Centro71()
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clcodigo, clcentro, clempresa, CLNOMBRE, CLBLOQUEADO) VALUES (36330, '71', '3', 'CLIENTE G3 CORREOS', 'N')")
        ' Three addresses of client 36330, subclient 2.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO CORRCONCILIA (idcorreo, idcliente, idsubcliente, empresa, centro, Nombre, Correo) VALUES ('36331', 36330, '2', '3', '71', 'UNO', 'uno@g3.example'), ('36332', 36330, '2', '3', '71', 'DOS', 'dos@g3.example'), ('36333', 36330, '2', '3', '71', 'TRES', 'tres@g3.example')")
        Dim f = Abrir(Of CorreosConciliacion)("GestiónCorreosToolStripMenuItem1")
        Using m As New Mensajes
            ElegirEmpresa(f.ListBoxempguvGC, "3")
            f.ComboBoxdrelGC.SelectedValue = "71"
            f.TextBox11gc.Text = "36330"
            ' PictureBox1 lists the client's addresses from the code typed.
            Clic(f.PictureBox1)
            ' Every address but the first is ticked.
            For Each fila In f.DataGridView1.Rows.Cast(Of DataGridViewRow).Where(Function(r) CStr(r.Cells("correo").Value) <> "uno@g3.example")
                fila.Cells("des").Value = True
            Next
            Clic(f.PictureBox3)
            ' No message from the delete.
            Assert.Empty(m.Textos)
        End Using
        ' STRING_AGG joins what is left; only the unticked address remains.
        Assert.Equal("uno@g3.example", Valor("PRIVAVIA", "SELECT STRING_AGG(Correo, ',') FROM CORRCONCILIA WHERE idcliente = 36330"))
    End Sub

    <Fact>
    Public Sub ResumenParteNaranjaSumaPorTrabajadorYLaborYLoExporta()
        Sembrar99()
        Dim carpeta = Path.Combine(Path.GetTempPath(), "beltelio-p2-resumen-" & Entorno.Puerto)
        If Directory.Exists(carpeta) Then Directory.Delete(carpeta, True)
        Dim f = Abrir(Of ParteNaranja)("ControlPorTrabajadoresToolStripMenuItem1")
        Using m As New Mensajes
            f.ComboBox2.SelectedValue = "73"
            f.DateTimePicker1.Value = New Date(2030, 6, 1)
            f.DateTimePicker2.Value = New Date(2030, 6, 12)
            ' Button2 opens the summary of the listed period.
            f.Button2.PerformClick()
            Dim r = BelteLio.My.MyProject.Forms.ResumenParteNaranja
            ' Code, worker, labour and rooms: 12 on each of the two days make 24.
            Assert.Equal({"7302 ANA P2 LIMPIEZA P2 24"}, r.DataGridViewRPN.Rows.Cast(Of DataGridViewRow).Select(Function(x) $"{x.Cells(0).Value} {x.Cells(1).Value} {x.Cells(2).Value} {x.Cells(3).Value:0}").ToArray())
            ' Set only around the export and cleared in Finally.
            Environment.SetEnvironmentVariable("BELTELIO_OFFICE_DIR", carpeta)
            Try
                Clic(r.PictureBox1)
            Finally
                Environment.SetEnvironmentVariable("BELTELIO_OFFICE_DIR", Nothing)
            End Try
            ' Closed so the default instance does not linger.
            r.Close()
            Assert.Empty(m.Textos)
        End Using
        Dim hoja = File.ReadAllLines(Directory.GetFiles(carpeta).Single())
        ' Skip(7) passes the heading lines; then the header row and one data row with 24.00.
        Assert.Equal({"SYDANIA;Trabajador;Labor;Cantidad", "7302;ANA P2;LIMPIEZA P2;24.00"}, hoja.Skip(7).Take(2).ToArray())
    End Sub

    <Fact>
    Public Sub ControlPisosListaLasNotasDelDepartamentoYMarcaLasDescartadas()
        ' One insert for three notes: pending and done for PisosNH, and a pending one of PisosAD.
        Dim sql = "INSERT INTO NOTASDPTO (Id, FECHANOTA, FECHAi, asunto, NOTA, USUARIO, descartada, departamento) VALUES (@id, @f, @f, @a, 'NOTA P2', 'admin', @d, @dp)"
        Entorno.Ejecutar("PRIVAVIA", sql, "@id", 7801, "@f", New Date(2030, 7, 3), "@a", "P2 PENDIENTE", "@d", "N", "@dp", "PisosNH")
        Entorno.Ejecutar("PRIVAVIA", sql, "@id", 7802, "@f", New Date(2030, 7, 4), "@a", "P2 HECHA", "@d", "S", "@dp", "PisosNH")
        Entorno.Ejecutar("PRIVAVIA", sql, "@id", 7803, "@f", New Date(2030, 7, 5), "@a", "P2 OTRO DPTO", "@d", "N", "@dp", "PisosAD")
        Dim f = Abrir(Of Controlpisos)("ToolStripStatusLabel30")
        f.DateTimePicker2.Value = New Date(2030, 7, 31)
        ' End before start, so the range stays valid as it is set.
        f.DateTimePicker1.Value = New Date(2030, 7, 1)
        ' CheckBox7 alone lists the pending note of PisosNH; the other department's note is not
        ' listed.
        f.CheckBox7.Checked = True
        f.Button1.PerformClick()
        ' A function, so each call reads the grid as it is then.
        Dim filas = Function() f.DataGridView1.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) $"{r.Cells("asunto").Value} {r.Cells("YA").Value}").ToArray()
        Assert.Equal({"P2 PENDIENTE "}, filas())
        ' CheckBox5 adds the discarded note, shown with YA True.
        f.CheckBox5.Checked = True
        f.Button1.PerformClick()
        Assert.Equal({"P2 PENDIENTE ", "P2 HECHA True"}, filas())
    End Sub

    <Fact>
    Public Sub PendientesFacturarJuntaLasCuentasDeCadaSubcliente()
        For Each c In {7901, 7902}
            Entorno.Ejecutar("no3001", "INSERT INTO clientes (clcodigo, clcentro, clempresa, CLNOMBRE, CLBLOQUEADO) VALUES (@c, '1', '1', @n, 'N')", "@c", c, "@n", "CLIENTE P2 PEND " & c)
            Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclcodigo, cclcentro, cclempresa, cclcentrocliente, CCLNOMBRE) VALUES (@c, '1', 1, 1, 'SUB PEND')", "@c", CStr(c))
        Next
        ' One insert for three contracts: worker 7901, start date and real end, with no end for
        ' open contracts.
        Dim sql = "INSERT INTO contra (ctempresa, ctcentro, ctcontrato, cttrabajador, ctcliente, ctcencli, ctfechaini, ctfechafinreal) VALUES ('1', '1', @k, '7901', @c, '1', @i, @r)"
        ' 7901's first contract, ended on the tenth.
        Entorno.Ejecutar("no3001", sql, "@k", "C79011", "@c", 7901, "@i", New Date(2031, 2, 3), "@r", New Date(2031, 2, 10))
        ' 7901's second, still open.
        Entorno.Ejecutar("no3001", sql, "@k", "C79012", "@c", 7901, "@i", New Date(2031, 2, 5), "@r", DBNull.Value)
        ' 7902's only contract, still open.
        Entorno.Ejecutar("no3001", sql, "@k", "C79021", "@c", 7902, "@i", New Date(2031, 2, 7), "@r", DBNull.Value)
        ' One presence of C79011, punched and invoiced.
        Entorno.Ejecutar("no3001", "INSERT INTO presen (prcontrato, prfecha, prpunteada, prfacturada, prempresa, prcentro) VALUES ('C79011', @f, 'S', 'S', '1', '1')", "@f", New Date(2031, 2, 4))
        Dim f = Abrir(Of PendientesFacturar)("PendientesCerrarToolStripMenuItem")
        f.DateTimePicker2.Value = New Date(2031, 2, 28)
        ' End before start, so the range stays valid as it is set.
        f.DateTimePicker1.Value = New Date(2031, 2, 1)
        ' Visible filters out rows the screen hides; the new row is skipped.
        Dim filas = Function() f.DataGridView1.Rows.Cast(Of DataGridViewRow).Where(Function(r) r.Visible AndAlso Not r.IsNewRow).
            Select(Function(r) $"{r.Cells("ctcliente").Value} {r.Cells("Contratos").Value} {r.Cells("Punteadas").Value} {r.Cells("Facturadas").Value} {r.Cells("Traspasadas").Value}").ToArray()
        f.Button1.PerformClick()
        ' 7901: 2 contracts, 1 punched, 1 invoiced, 0 transferred; 7902: 1 contract and nothing
        ' more.
        Assert.Equal({"7901 2 1 1 0", "7902 1 0 0 0"}, filas())
        ' A client chosen (code and Enter) lists that client only.
        f.TextBox11.Text = "7901"
        ' Enter on the code chooses that client.
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.TextBox11, {New KeyPressEventArgs(ChrW(13))})
        f.Button1.PerformClick()
        ' Only 7901 is listed.
        Assert.Equal({"7901 2 1 1 0"}, filas())
    End Sub

    <Fact>
    Public Sub PuntearFacturacionPasaLosPisosDelMesAFacturacion()
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clcodigo, clcentro, clempresa, CLNOMBRE) VALUES (793, '1', '3', 'CLIENTE P2 FACTURA')")
        ' The client's request for the month, company 3.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, EMPRESA, CENTRO, IDCLIENTE, IDSUBCLIENTE, FECHAINICIO) VALUES (79031, '3', '1', 793, '1', @f)", "@f", New Date(2031, 3, 4))
        ' A daily row of company 1 whose ZONA is company 3 followed by client 793, as '3405' is
        ' for client 405 below; category 14.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, EMPRESA, CENTRO, ZONA, IDCATEGORIA, TIPOCONTRATO, FECHAINICIO) VALUES (79032, '1', '1', '3793', 14, 'DIARIO DE CONTRATO', @f)", "@f", New Date(2031, 3, 4))
        ' Its floor line: 20 rooms of labour 710, line '1'.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO PISOS (IDPETICION, IDLABOR, HABITACIONES, PLINEA) VALUES (79032, 710, 20, '1')")
        ' Service contract SC793 of the client.
        Entorno.Ejecutar("no3001", "INSERT INTO servcontratos (scoempresa, scocentro, scocliente, scocodigo) VALUES ('3', '1', '793', 'SC793')")
        ' The client's unit 710 for category 14 is concept CF793.
        Entorno.Ejecutar("no3001", "INSERT INTO ucentr (utempresa, utcentro, utcliente, utcencli, utcategoria, utunitario, utconcfact) VALUES (3, 1, '793', '1', '14', 710, 'CF793')")
        Entorno.Ejecutar("no3001", "INSERT INTO servpreciosfac (spfempresa, spfservcontra, spfcatepuesto, spflinea, spfcentro, spfconcfact, spfvalor) VALUES (3, 'SC793', '14', '1', '1', 'CF793', 2.5)")
        Dim f = Abrir(Of PuntearFacturacion)("PunteoFacturaciónToolStripMenuItem")
        Using m As New Mensajes
            f.ComboBox3emp.Text = "OUTSOURCING"
            f.ComboBox2PETTF.Text = "Madrid"
            f.ComboBox5PETTF.Text = "2031"
            f.ComboBox7PETTF.Text = "MARZO"
            Clic(f.PictureBox1PETT)
            Dim fila = Assert.Single(f.DataGridPETT1F.Rows.Cast(Of DataGridViewRow))
            Assert.Equal("CLIENTE P2 FACTURA", fila.Cells("clnombre").Value)
            ' Selected before the header click, which acts on the selected row.
            fila.Selected = True
            ' A click on the row header shows the month's lines and the client's totals so far.
            Dim cabecera = GetType(DataGridView).GetMethod("OnRowHeaderMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic)
            ' Column -1 and row 0: a left click on row 0's header.
            cabecera.Invoke(f.DataGridPETT1F, {New DataGridViewCellMouseEventArgs(-1, 0, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))})
            Dim linea = Assert.Single(f.DataGridViewdetfac.Rows.Cast(Of DataGridViewRow).Where(Function(x) Not x.IsNewRow))
            ' One line: 20 rooms at 2,5; the client's total still reads 0,00 before invoicing.
            Assert.Equal("20 2,5 0,00", $"{linea.Cells("cantidad").Value:0.##} {linea.Cells("precio").Value:0.##} {f.Label1tatalg.Text}")
            ' PictureBox3PREP invoices the selected client.
            Clic(f.PictureBox3PREP)
            Assert.Equal({"Facturada con exito"}, m.Textos.ToArray())
            ' A new search moves the invoiced client out of the pending grid.
            Clic(f.PictureBox1PETT)
            Assert.Empty(f.DataGridPETT1F.Rows)
            Dim facturada = Assert.Single(f.DataGridViewpisfac1f.Rows.Cast(Of DataGridViewRow))
            Assert.Equal("CLIENTE P2 FACTURA", facturada.Cells("clnombre").Value)
            facturada.Selected = True
            cabecera.Invoke(f.DataGridViewpisfac1f, {New DataGridViewCellMouseEventArgs(-1, 0, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))})
            ' The invoiced client's total: 20 × 2,5 = 50,00.
            Assert.Equal("50,00", f.Label1tatalg.Text)
        End Using
        Dim r = Entorno.Ejecutar("no3001", "SELECT smvservcontra, smvservlinea, smvconcepto, smvunidad, smvprecio, smvcliente, smvcencli, smvfecha, smvlinea FROM servmovtos WHERE smvcliente = '793'").Rows(0)
        Assert.Equal("SC793 1 CF793 20 2,5 793 1 01/03/2031 1", $"{r(0)} {r(1)} {r(2)} {r(3):0.##} {r(4):0.##} {r(5)} {r(6)} {r(7):dd/MM/yyyy} {r(8)}")
    End Sub

    <Fact>
    Public Sub PuntearFacturacionMuestraSinLineasUnClienteSoloConLaboresFueraDeTarifa()
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clcodigo, clcentro, clempresa, CLNOMBRE) VALUES (405, '1', '3', 'CLIENTE P2 SIN LINEAS')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, EMPRESA, CENTRO, IDCLIENTE, IDSUBCLIENTE, FECHAINICIO) VALUES (40501, '3', '1', 405, '1', @f)", "@f", New Date(2032, 2, 3))
        ' Same ZONA pattern for client 405.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, EMPRESA, CENTRO, ZONA, IDCATEGORIA, TIPOCONTRATO, FECHAINICIO) VALUES (40502, '1', '1', '3405', 14, 'DIARIO DE CONTRATO', @f)", "@f", New Date(2032, 2, 3))
        ' Labour 500, and the client has no ucentr row, so no line has a price.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO PISOS (IDPETICION, IDLABOR, HABITACIONES, PLINEA) VALUES (40502, 500, 20, '1')")
        Dim f = Abrir(Of PuntearFacturacion)("PunteoFacturaciónToolStripMenuItem")
        f.ComboBox3emp.Text = "OUTSOURCING" : f.ComboBox2PETTF.Text = "Madrid" : f.ComboBox5PETTF.Text = "2032" : f.ComboBox7PETTF.Text = "FEBRERO"
        Clic(f.PictureBox1PETT)
        Assert.Single(f.DataGridPETT1F.Rows.Cast(Of DataGridViewRow)).Selected = True
        GetType(DataGridView).GetMethod("OnRowHeaderMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.DataGridPETT1F, {New DataGridViewCellMouseEventArgs(-1, 0, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))})
        ' No lines for the client, yet the row header click works.
        Assert.Empty(f.DataGridViewdetfac.Rows.Cast(Of DataGridViewRow).Where(Function(x) Not x.IsNewRow))
        ' The total is 0,00.
        Assert.Equal("0,00", f.Label1tatalg.Text)
    End Sub

    <Fact>
    Public Sub PuntearComidasPunteaLasComidasDelMesYLasReabre()
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clcodigo, clcentro, clempresa, CLNOMBRE) VALUES (794, '1', '1', 'CLIENTE P2 COMIDAS')")
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclcodigo, cclcentro, cclempresa, cclcentrocliente, CCLNOMBRE) VALUES ('794', '1', 1, 1, 'SUB COMIDAS')")
        ' The cpd that the presences are written under.
        Entorno.Ejecutar("no3001", "INSERT INTO cpd (cpdempresa, cpdcentro, cpdcodigo, cpdcliente, cpdcencli) VALUES ('1', '1', 'CPD794', '794', '1')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, EMPRESA, CENTRO, IDCLIENTE, IDSUBCLIENTE, FECHAINICIO, TIPOCONTRATO, CONTRATO, CPD, IDTRABAJADOR, TRABAJADOR) VALUES (79401, '1', '1', 794, '1', @f, 'DIARIO DE CONTRATO', 79401, 'CPD794', 7940, 'COMENSAL P2')", "@f", New Date(2031, 4, 8))
        ' Labour 814, conciliated.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO PISOS (IDPETICION, IDLABOR, CONCILIADO) VALUES (79401, 814, 'S')")
        Dim f = Abrir(Of PuntearComidasETTPisos)("PunteoETTDeOUTComidasToolStripMenuItem")
        ' OK answers the close and the reopen questions.
        Using m As New Mensajes With {.Respuesta = DialogResult.OK}
            f.ComboBox4.Text = "ETT" : f.ComboBox3.Text = "Madrid" : f.ComboBox1.Text = "2031" : f.ComboBox2.Text = "ABRIL"
            Clic(f.PictureBox3)
            Dim fila = Assert.Single(f.DataGridView199.Rows.Cast(Of DataGridViewRow))
            ' Client 794, subclient 1, with 1 presence.
            Assert.Equal("794 1 1", $"{fila.Cells("idcliente").Value} {fila.Cells("idsubcliente").Value} {fila.Cells("presenciasSG").Value}")
            fila.Cells("Sel").Value = True
            Clic(f.PictureBox3PREP)
            ' The presence: contract 79401, concept 814, asociado 1814, worker 7940, and the day.
            Assert.Equal("79401 814 1814 7940 08/04/2031", String.Join(" ", Entorno.Ejecutar("no3001", "SELECT prcontrato, prconcepto, prasociado, prtrabajador, CONVERT(varchar(10), prfecha, 103) FROM presen WHERE prcpd = 'CPD794'").Rows(0).ItemArray))
            ' The client is closed for April.
            Assert.Equal(1, CInt(Valor("PRIVAVIA", "SELECT COUNT(*) FROM CLIENTESCERRADOSCOMIDAS WHERE CCIDCLIENTE = '794' AND CCMES = '4' AND CCYEAR = '2031'")))
            ' A new search empties the pending grid.
            Clic(f.PictureBox3)
            Assert.Empty(f.DataGridView199.Rows)
            Assert.Single(f.DataGridView1fac.Rows).Cells("Self").Value = True
            ' Reopening asks to delete the presences found; OK answers yes.
            Clic(f.PictureBox4PREP)
            Assert.Equal({"¡¡Completado!!", "Se han detectado 1 presencias en este cliente ¿Seguro que quieres eliminarlas"}, m.Textos.ToArray())
        End Using
        ' The presence is gone.
        Assert.Equal(0, CInt(Valor("no3001", "SELECT COUNT(*) FROM presen WHERE prcpd = 'CPD794'")))
        ' So is the close.
        Assert.Equal(0, CInt(Valor("PRIVAVIA", "SELECT COUNT(*) FROM CLIENTESCERRADOSCOMIDAS WHERE CCIDCLIENTE = '794'")))
    End Sub

    <Fact>
    Public Sub PuntearComidasPunteaCadaSitioMarcadoConSusComidasYUnBloqueo()
        ' Two sites, each with its own cpd, contract and conciliated labour 814.
        For Each c In {40503, 40504}
            Entorno.Ejecutar("no3001", "INSERT INTO clientes (clcodigo, clcentro, clempresa, CLNOMBRE) VALUES (@c, '1', '1', 'CLIENTE P2 COMIDAS ' + CAST(@c AS varchar(5)))", "@c", c)
            Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclcodigo, cclcentro, cclempresa, cclcentrocliente, CCLNOMBRE) VALUES (@c, '1', 1, 1, 'SUB COMIDAS')", "@c", CStr(c))
            Entorno.Ejecutar("no3001", "INSERT INTO cpd (cpdempresa, cpdcentro, cpdcodigo, cpdcliente, cpdcencli) VALUES ('1', '1', @p, @c, '1')", "@p", "CPD" & c, "@c", CStr(c))
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, EMPRESA, CENTRO, IDCLIENTE, IDSUBCLIENTE, FECHAINICIO, TIPOCONTRATO, CONTRATO, CPD, IDTRABAJADOR, TRABAJADOR) VALUES (@c, '1', '1', @c, '1', @f, 'DIARIO DE CONTRATO', @c, @p, @c, 'COMENSAL P2')", "@c", c, "@p", "CPD" & c, "@f", New Date(2032, 5, 10))
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO PISOS (IDPETICION, IDLABOR, CONCILIADO) VALUES (@c, 814, 'S')", "@c", c)
        Next
        Dim f = Abrir(Of PuntearComidasETTPisos)("PunteoETTDeOUTComidasToolStripMenuItem")
        Using m As New Mensajes With {.Respuesta = DialogResult.OK}
            f.ComboBox4.Text = "ETT" : f.ComboBox3.Text = "Madrid" : f.ComboBox1.Text = "2032" : f.ComboBox2.Text = "MAYO"
            Clic(f.PictureBox3)
            ' Every site is ticked.
            For Each fila As DataGridViewRow In f.DataGridView199.Rows
                fila.Cells("Sel").Value = True
            Next
            Clic(f.PictureBox3PREP)
            Assert.Equal({"¡¡Completado!!"}, m.Textos.ToArray())
        End Using
        ' Each site's meal goes in once, from its own contract, and each site is locked once.
        Assert.Equal({"CPD40503 40503", "CPD40504 40504"}, Entorno.Ejecutar("no3001", "SELECT prcpd, prcontrato FROM presen WHERE prcpd IN ('CPD40503', 'CPD40504') ORDER BY prcpd").Rows.Cast(Of DataRow).Select(Function(x) $"{x(0)} {x(1)}").ToArray())
        ' Each site has one close.
        Assert.Equal({"40503", "40504"}, Entorno.Ejecutar("PRIVAVIA", "SELECT CCIDCLIENTE FROM CLIENTESCERRADOSCOMIDAS WHERE CCIDCLIENTE IN ('40503', '40504') ORDER BY CCIDCLIENTE").Rows.Cast(Of DataRow).Select(Function(x) CStr(x(0))).ToArray())
    End Sub

    <Fact>
    Public Sub PunteoPisosSydaniaPunteaElMesDelClienteYLos9CtsEnSydania()
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clcodigo, clcentro, clempresa, CLNOMBRE) VALUES (780, '1', '3', 'CLIENTE P2 PUNTEO')")
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclcodigo, cclcentro, cclempresa, cclcentrocliente, CCLNOMBRE) VALUES ('780', '1', 3, 1, 'SUB PUNTEO')")
        ' Unit 650, category 14, is concept '65' for the client.
        Entorno.Ejecutar("no3001", "INSERT INTO ucentr (utempresa, utcentro, utcliente, utcencli, utunitario, utcategoria, utconcfact) VALUES (3, 1, '780', '1', 650, '14', '65')")
        ' Contract 78000 of worker 7800, covering November.
        Entorno.Ejecutar("no3001", "INSERT INTO contraxref (cxempresa, cxcentrocontrato, cxlineaxcontra, cxcliente, cxcencli, cxtrabajador, cxcontrato, cxfechaini, cxfechafinprev) VALUES (3, '1', '1', '780', '1', '7800', '78000', @i, @f)", "@i", New Date(2031, 11, 1), "@f", New Date(2031, 11, 30))
        ' Two days of work: the client is closed once.
        For Each d In {5, 6}
            ' Ids 78005 and 78006, one request each day.
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, EMPRESA, CENTRO, IDCLIENTE, IDSUBCLIENTE, FECHAINICIO, TIPOCONTRATO, CONTRATO, CONTRASERV, IDCATEGORIA, IDTRABAJADOR) VALUES (@id, '3', '1', 780, '1', @f, 'DIARIO DE CONTRATO', 78000, 'SV780', 14, 7800)", "@id", 78000 + d, "@f", New Date(2031, 11, d))
            ' Each with 6 rooms, conciliated.
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO PISOS (IDPETICION, IDLABOR, HABITACIONES, PLINEA, CONCILIADO) VALUES (@id, 650, 6, '1', 'S')", "@id", 78000 + d)
        Next
        Dim f = Abrir(Of PunteoPisosSYDANIA)("PunteoToolStripMenuItem1")
        ' OK answers each question.
        Using m As New Mensajes With {.Respuesta = DialogResult.OK}
            f.ComboBox3emp.Text = "OUTSOURCING" : f.ComboBox2del.Text = "Madrid" : f.ComboBox5ano.Text = "2031" : f.ComboBox7mes.Text = "NOVIEMBRE"
            Clic(f.PictureBox1bs)
            ' Single picks client 780 from the clients ready to punch.
            Dim fila = f.DataGridView1sinbl.Rows.Cast(Of DataGridViewRow).Single(Function(r) CInt(r.Cells("IDCLIENTE").Value) = 780)
            fila.Cells("Sel").Value = True
            Clic(f.PictureBox3PREP)
            ' The message is spelt exactly as the program shows it.
            Assert.Equal("Precencias creadas con exito", m.Textos.Last())
            ' The client moves to the blocked grid.
            Assert.Single(f.DataGridView4Bloq.Rows.Cast(Of DataGridViewRow).Where(Function(r) CInt(r.Cells("IDCLIENTE").Value) = 780))
            ' Then the monthly share (rooms / 176) of the 9 cts concept for each worker.
            f.Button1.PerformClick()
        End Using
        ' Two days of 6 rooms make 12, and 12 / 176 is about 0,0682, dated the first of the month.
        Assert.Equal("0,0682 01/11/2031", String.Join(" ", Entorno.Ejecutar("no3001", "SELECT sprcantidad, sprfecha FROM servpresencias WHERE sprservcontra = 'SV780' AND sprconcepto = '1932'").Rows.Cast(Of DataRow).Select(Function(x) $"{x(0):0.0000} {x(1):dd/MM/yyyy}")))
        Dim p = Entorno.Ejecutar("no3001", "SELECT sprservcontra, sprlinea, sprcontrato, sprconcepto, sprtrabajador, sprcantidad, sprfecha FROM servpresencias WHERE sprservcontra = 'SV780' AND sprconcepto = '65' ORDER BY sprfecha")
        ' One presence of concept 65 per day, each with its 6 rooms.
        Assert.Equal({"SV780 1 78000 65 7800 6 05/11/2031", "SV780 1 78000 65 7800 6 06/11/2031"}, p.Rows.Cast(Of DataRow).Select(Function(x) $"{x(0)} {x(1)} {x(2)} {x(3)} {x(4)} {x(5):0} {x(6):dd/MM/yyyy}").ToArray())
        ' One close for the month.
        Assert.Equal(1, CInt(Valor("PRIVAVIA", "SELECT COUNT(*) FROM CLIENTESCERRADOS WHERE CCIDCLIENTE = '780' AND ccmes = '11' AND ccyear = 2031")))
    End Sub

    ''' <summary>Ticks the check box of a grid's row as a click on it does: the grid keeps the edit open until it is committed.</summary>
    Private Shared Sub Marcar(g As DataGridView, fila As DataGridViewRow)
        ' The current cell is put on this row first, so the content click acts on it.
        g.CurrentCell = fila.Cells(0)
        ' Column 0 must be the grid's check-box column.
        GetType(DataGridView).GetMethod("OnCellContentClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(g, {New DataGridViewCellEventArgs(0, fila.Index)})
    End Sub

    <Fact>
    Public Sub PunteoPisosSydaniaPunteaYDesbloqueaElClienteMarcadoConElFestivoEnOchoHoras()
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clcodigo, clcentro, clempresa, CLNOMBRE) VALUES (40600, '1', '3', 'CLIENTE G6 FESTIVO')")
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclcodigo, cclcentro, cclempresa, cclcentrocliente, CCLNOMBRE) VALUES ('40600', '1', 3, 1, 'SUB FESTIVO')")
        Entorno.Ejecutar("no3001", "INSERT INTO ucentr (utempresa, utcentro, utcliente, utcencli, utunitario, utcategoria, utconcfact) VALUES (3, 1, '40600', '1', 650, '14', '65')")
        ' The fourth is a national holiday, and the client is tied to holiday type 'T'.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO FESTIVOS (FECHA, tipo, NACIONAL) VALUES (@f, 'D', 1); INSERT INTO CLIFESTIVOS (empresa, centro, idcliente, idsubcliente, TIPOFESTIVO) VALUES ('3', '1', 40600, '1', 'T')", "@f", New Date(2033, 4, 4))
        ' Worker 40601 has a contract of 40 hours and works the holiday; 40602's day has hours and no rooms.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, EMPRESA, CENTRO, IDCLIENTE, IDSUBCLIENTE, TIPOCONTRATO, CONTRATO, horas) VALUES (40601, '3', '1', 40600, '1', 'EVENTUAL', 40601, 40)")
        For Each t In {40601, 40602}
            ' Ids t + 10: 40611 and 40612; day t - 40597 gives 4 for 40601, the holiday, and 5 for
            ' 40602.
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, EMPRESA, CENTRO, IDCLIENTE, IDSUBCLIENTE, FECHAINICIO, TIPOCONTRATO, CONTRATO, CONTRASERV, IDCATEGORIA, IDTRABAJADOR) VALUES (@id, '3', '1', 40600, '1', @f, 'DIARIO DE CONTRATO', @t, 'SV406', 14, @t)", "@id", t + 10, "@f", New Date(2033, 4, t - 40597), "@t", t)
        Next
        ' 40611 has 6 rooms; 40612 no rooms and 8 hours.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO PISOS (IDPETICION, IDLABOR, HABITACIONES, HORASPISOS, PLINEA, CONCILIADO) VALUES (40611, 650, 6, 0, '1', 'S'), (40612, 650, NULL, 8, '1', 'S')")
        Dim f = Abrir(Of PunteoPisosSYDANIA)("PunteoToolStripMenuItem1")
        Using m As New Mensajes With {.Respuesta = DialogResult.OK}
            f.ComboBox3emp.Text = "OUTSOURCING" : f.ComboBox2del.Text = "Madrid" : f.ComboBox5ano.Text = "2033" : f.ComboBox7mes.Text = "ABRIL"
            Clic(f.PictureBox1bs)
            Marcar(f.DataGridView1sinbl, f.DataGridView1sinbl.Rows.Cast(Of DataGridViewRow).Single(Function(r) CInt(r.Cells("IDCLIENTE").Value) = 40600))
            Clic(f.PictureBox3PREP)
            ' Button1 adds the monthly shares.
            f.Button1.PerformClick()
            Assert.Equal("Precencias creadas con exito", m.Textos.Last())
            ' Then ticked in the blocked grid and unblocked.
            Marcar(f.DataGridView4Bloq, f.DataGridView4Bloq.Rows.Cast(Of DataGridViewRow).Single(Function(r) CInt(r.Cells("IDCLIENTE").Value) = 40600))
            Clic(f.PictureBox4PREP)
        End Using
        Assert.Equal(0, CInt(Valor("PRIVAVIA", "SELECT COUNT(*) FROM CLIENTESCERRADOS WHERE CCIDCLIENTE = '40600'")))
        Dim p = Entorno.Ejecutar("no3001", "SELECT sprtrabajador, sprconcepto, sprcantidad FROM servpresencias WHERE sprservcontra = 'SV406' ORDER BY sprconcepto")
        ' Only 40601 gets presences: concept 12 with 8, the holiday in eight hours; 1932 with 6 /
        ' 176, about 0,0341; 65 with its 6 rooms. 40602's day adds nothing.
        Assert.Equal({"40601 12 8", "40601 1932 0,0341", "40601 65 6"}, p.Rows.Cast(Of DataRow).Select(Function(x) $"{x(0)} {x(1)} {x(2):0.####}").ToArray())
    End Sub

    Private Shared Function AbrirPasarPunteo(mes As String) As PasarPunteoTTIETT
        Dim f = Abrir(Of PasarPunteoTTIETT)("PunteoEspecial1995204022681000ToolStripMenuItem")
        ' ETT, Madrid and the year fixed; only the month varies.
        f.ComboBox3emp.Text = "ETT" : f.ComboBox2del.Text = "Madrid" : f.ComboBox5ano.Text = "2031" : f.ComboBox7mes.Text = mes
        Return f
    End Function

    <Fact>
    Public Sub PasarPunteoCierraYReabreElMesDelClienteConciliado()
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clcodigo, clcentro, clempresa, CLNOMBRE) VALUES (795, '1', '1', 'CLIENTE P2 PASAR')")
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclcodigo, cclcentro, cclempresa, cclcentrocliente, CCLNOMBRE) VALUES ('795', '1', 1, 1, 'SUB PASAR')")
        ' CONTROLPARTE '2' before the close.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, EMPRESA, CENTRO, IDCLIENTE, IDSUBCLIENTE, FECHAINICIO, CONTROLPARTE) VALUES (79501, '1', '1', 795, '1', @f, '2')", "@f", New Date(2031, 9, 10))
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO PISOS (IDPETICION, IDLABOR, CONCILIADO) VALUES (79501, 650, 'S')")
        Dim f = AbrirPasarPunteo("SEPTIEMBRE")
        Using m As New Mensajes
            Clic(f.PictureBox3)
            ' Client 795 with 1 presence.
            Assert.Equal("795 1", $"{Assert.Single(f.DataGridView199.Rows).Cells("IDCLIENTE").Value} {f.DataGridView199.Rows(0).Cells("presenciasSG").Value}")
            f.DataGridView199.Rows(0).Cells("Sel").Value = True
            Clic(f.PictureBox3PREP)
            Assert.Equal({"¡¡Completado!!"}, m.Textos.ToArray())
        End Using
        Assert.Empty(f.DataGridView199.Rows)
        Assert.Equal(795, CInt(Assert.Single(f.DataGridView1fac.Rows).Cells("IDCLIENTE").Value))
        ' Closing moves CONTROLPARTE from 2 to 3.
        Assert.Equal("3", Valor("PRIVAVIA", "SELECT CONTROLPARTE FROM RESTAURACION WHERE Id = 79501"))
        Assert.Equal(1, CInt(Valor("PRIVAVIA", "SELECT COUNT(*) FROM CLIENTESCERRADOS WHERE CCIDCLIENTE = '795' AND ccmes = '9' AND ccyear = 2031")))
        f.DataGridView1fac.Rows(0).Cells("Self").Value = True
        Clic(f.PictureBox4PREP)
        ' Reopening moves it back to 2.
        Assert.Equal("2", Valor("PRIVAVIA", "SELECT CONTROLPARTE FROM RESTAURACION WHERE Id = 79501"))
        Assert.Equal(0, CInt(Valor("PRIVAVIA", "SELECT COUNT(*) FROM CLIENTESCERRADOS WHERE CCIDCLIENTE = '795'")))
        ' The client is pending again.
        Assert.Equal(795, CInt(Assert.Single(f.DataGridView199.Rows).Cells("IDCLIENTE").Value))
    End Sub

    <Fact>
    Public Sub PasarPunteoActualizaContratoYCpdDeLosPartesDiarios()
        Dim sql = "INSERT INTO RESTAURACION (Id, NEXO, TIPOCONTRATO, CONTRATO, CPD, FECHAINICIO, FECHAFIN, ESTADO) VALUES (@id, 79510, @t, @c, @cpd, @i, @f, @e)"
        ' The EVENTUAL parent with contract and cpd, covering September.
        Entorno.Ejecutar("PRIVAVIA", sql, "@id", 79510, "@t", "EVENTUAL", "@c", 795100, "@cpd", "CPD7951", "@i", New Date(2031, 9, 1), "@f", New Date(2031, 9, 30), "@e", DBNull.Value)
        ' The daily row without contract or cpd, ESTADO ' '.
        Entorno.Ejecutar("PRIVAVIA", sql, "@id", 79511, "@t", "DIARIO DE CONTRATO", "@c", DBNull.Value, "@cpd", DBNull.Value, "@i", New Date(2031, 9, 2), "@f", New Date(2031, 9, 2), "@e", " ")
        Dim f = AbrirPasarPunteo("SEPTIEMBRE")
        Using m As New Mensajes
            ' PictureBox1 brings the parent's contract and cpd down to the daily rows.
            Clic(f.PictureBox1)
            Assert.Equal({"ACTUALIZACION COMPLETA"}, m.Textos.ToArray())
        End Using
        Dim r = Entorno.Ejecutar("PRIVAVIA", "SELECT CONTRATO, CPD, FECHAINICIOPUNTEO, FECHAFINPUNTEO, ESTADO FROM RESTAURACION WHERE Id = 79511").Rows(0)
        ' The daily row takes the contract and cpd, the parent's start and end as punteo dates,
        ' and ESTADO becomes NULL.
        Assert.Equal("795100 CPD7951 01/09/2031 30/09/2031 True", $"{r(0)} {r(1)} {r(2):dd/MM/yyyy} {r(3):dd/MM/yyyy} {IsDBNull(r(4))}")
    End Sub

    <Fact>
    Public Sub PunteoPisosSydaniaSeparaLosClientesDelMesYFacturaYDesbloqueaElCerrado()
        Dim clientes = {796, 797, 798, 799}
        For Each c In clientes
            Entorno.Ejecutar("no3001", "INSERT INTO clientes (clcodigo, clcentro, clempresa, CLNOMBRE) VALUES (@c, '1', '3', @n)", "@c", c, "@n", "CLIENTE P2 SYD " & c)
            Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclcodigo, cclcentro, cclempresa, cclcentrocliente, CCLNOMBRE) VALUES (@c, '1', 3, 1, 'SUB SYD')", "@c", CStr(c))
            Entorno.Ejecutar("no3001", "INSERT INTO ucentr (utempresa, utcentro, utcliente, utcencli, utunitario) VALUES (3, 1, @c, '1', 650)", "@c", CStr(c))
            ' Ids c * 100 + 1: 79601, 79701, 79801, 79901; 799 starts with CONTROLPARTE 3.
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, EMPRESA, CENTRO, IDCLIENTE, IDSUBCLIENTE, FECHAINICIO, TIPOCONTRATO, CONTROLPARTE) VALUES (@id, '3', '1', @c, '1', @f, 'DIARIO DE CONTRATO', @cp)", "@id", c * 100 + 1, "@c", c, "@f", New Date(2031, 10, 6), "@cp", If(c = 799, "3", "2"))
        Next
        ' 796 conciliated, 797 not yet conciliated, 798 without floor work, 799 conciliated and closed.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO PISOS (IDPETICION, IDLABOR, HABITACIONES, CONCILIADO) VALUES (79601, 650, 10, 'S'), (79701, 650, 10, 'N'), (79901, 650, 10, 'S')")
        ' 799 is closed for October.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO CLIENTESCERRADOS (CCEMPRESA, CCCENTRO, CCIDCLIENTE, CCIDSUBCLIENTE, ccmes, ccyear) VALUES ('3', '1', '799', '1', '10', 2031)")
        Dim f = Abrir(Of PunteoPisosSYDANIA)("PunteoToolStripMenuItem1")
        ' Keeps only this test's clients, so rows of other tests do not count.
        Dim ids = Function(g As DataGridView) g.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CInt(r.Cells("IDCLIENTE").Value)).Where(Function(c) clientes.Contains(c)).ToArray()
        Using m As New Mensajes
            f.ComboBox3emp.Text = "OUTSOURCING" : f.ComboBox2del.Text = "Madrid" : f.ComboBox5ano.Text = "2031" : f.ComboBox7mes.Text = "OCTUBRE"
            Clic(f.PictureBox1bs)
            ' 796 is ready to punch.
            Assert.Equal({796}, ids(f.DataGridView1sinbl))
            ' 799 is in the blocked grid.
            Assert.Equal({799}, ids(f.DataGridView4bloq))
            ' 797 is not yet conciliated.
            Assert.Equal({797}, ids(f.DataGridView2sinc))
            ' 798 has no floor work.
            Assert.Equal({798}, ids(f.DataGridView3sina))
            f.DataGridView4bloq.Rows(0).Cells("Selfb").Value = True
            ' PictureBox2 invoices the ticked client.
            Clic(f.PictureBox2)
            Assert.Equal("1 10 2031", String.Join(" ", Entorno.Ejecutar("PRIVAVIA", "SELECT CCFCENTRO, CCFMES, CCFYEAR FROM CLIENTESFACTURADOS WHERE CCFIDCLIENTE = '799' AND CCFEMPRESA = 3").Rows(0).ItemArray))
            ' PictureBox4PREP reopens it.
            Clic(f.PictureBox4PREP)
            Assert.Equal({"Añadido con exito"}, m.Textos.ToArray())
        End Using
        Assert.Equal(0, CInt(Valor("PRIVAVIA", "SELECT COUNT(*) FROM CLIENTESCERRADOS WHERE CCIDCLIENTE = '799'")))
        ' CONTROLPARTE back to 2.
        Assert.Equal("2", Valor("PRIVAVIA", "SELECT CONTROLPARTE FROM RESTAURACION WHERE Id = 79901"))
        ' 799 now waits to punch beside 796.
        Assert.Equal({796, 799}, ids(f.DataGridView1sinbl).OrderBy(Function(c) c).ToArray())
        ' The form's background worker fills the unconciliated and unassigned lists again.
        Dim fin As ComponentModel.RunWorkerCompletedEventArgs = Nothing
        ' The handler saves the completion's arguments, so the wait below can end.
        AddHandler f.wrk.RunWorkerCompleted, Sub(s, e) fin = e
        ' Emptied so the lists seen afterwards come from the worker alone.
        f.DataGridView2sinc.DataSource = Nothing : f.DataGridView3sina.DataSource = Nothing
        Using m As New Mensajes
            f.wrk.RunWorkerAsync()
            Dim hasta = Now.AddSeconds(60)
            ' DoEvents lets RunWorkerCompleted run on the UI thread; the wait ends after 60
            ' seconds at most.
            While fin Is Nothing AndAlso Now < hasta
                Application.DoEvents()
            End While
            ' The worker ended without an error.
            Assert.Null(fin.Error)
            Assert.Empty(m.Textos)
        End Using
        Assert.Equal({797}, ids(f.DataGridView2sinc))
        Assert.Equal({798}, ids(f.DataGridView3sina))
    End Sub

    <Fact>
    Public Sub GridLibreMuestraGuardaYAnadeUnaLineaAlCuadrante()
        ' Roster month "8" with two floors.
        Dim id = CInt(ClienteConCuadrante(7304, "CLIENTE P2 GRID", "2030", "8"))
        ' The values VerPeticionesPisos sets before it opens the roster screens.
        ppturempc = "3" : ppturcentc = "1" : ppturclic = "7304" : ppturañoc = "2030" : ppturmesc = "8" : ppturnomclic = "CLIENTE P2 GRID"
        Dim g = BelteLio.My.MyProject.Forms.gridlibre
        Using m As New Mensajes
            g.Show()
            g.ComboBoxCuDisp.SelectedValue = id
            ' Button3 builds the grid of text boxes for the roster.
            g.Button3.PerformClick()
            Dim celdas = g.FlowLayoutPanelcu.Controls.OfType(Of TextBox).ToList()
            ' A free cell outside rows '1' and '2'.
            Dim libre = celdas.First(Function(c) c.Text = "" AndAlso c.AccessibleName <> "1" AndAlso c.AccessibleName <> "2")
            libre.Text = "ANA GRID"
            ' Button1 saves each filled cell.
            g.Button1.PerformClick()
            ' The saved count equals the filled cells outside rows '1' and '2'.
            Assert.Equal(celdas.Where(Function(c) c.Text <> "" AndAlso c.AccessibleName <> "1" AndAlso c.AccessibleName <> "2").Count(), CInt(Valor("PRIVAVIA", "SELECT COUNT(*) FROM CUADRANTEEXCEL WHERE EXIDCUADRANTE = @i", "@i", CStr(id))))
            ' EXCELDAARRIBA stores the cell's Name.
            Assert.Equal(libre.Name, CStr(Valor("PRIVAVIA", "SELECT EXCELDAARRIBA FROM CUADRANTEEXCEL WHERE EXIDCUADRANTE = @i AND EXTEXTO = 'ANA GRID'", "@i", CStr(id))))
            g.ComboBoxnuevalinea.Text = "Pisos"
            ' A new floor line: CUPISOS goes from 2 to 3.
            g.Buttonnuevalinea.PerformClick()
            Assert.Equal({"Guardado con exito", "linea añadida con exito, dale mostrar para ver los cambios"}, m.Textos.ToArray())
            ' The month chosen lists the rosters of that month only.
            Dim lista = Function() g.ComboBoxCuDisp.Items.Cast(Of DataRowView).Select(Function(r) CStr(r("cliente"))).ToArray()
            g.ComboBoxañocu.Text = "2030"
            g.ComboBoxmescu.Text = "SEPTIEMBRE"
            g.Button4.PerformClick()
            Assert.DoesNotContain("3 CLIENTE P2 GRID", lista())
            g.ComboBoxmescu.Text = "AGOSTO"
            g.Button4.PerformClick()
            Assert.Contains("3 CLIENTE P2 GRID", lista())
        End Using
        g.Close()
        ' Three floors after the new line.
        Assert.Equal(3, CInt(Valor("PRIVAVIA", "SELECT CUPISOS FROM CUADRANTESLIBRES WHERE CUID = @i", "@i", id)))
    End Sub

    <Fact>
    Public Sub GridLibreCuentaLasHorasDeUnaJornadaParcialYNoMuestraUnCuadranteQueNoEsta()
        ' Roster month "8".
        Dim id = CInt(ClienteConCuadrante(6160, "CLIENTE G6 PARCIAL", "2030", "8"))
        ppturempc = "3" : ppturcentc = "1" : ppturclic = "6160" : ppturañoc = "2030" : ppturmesc = "8" : ppturnomclic = "CLIENTE G6 PARCIAL"
        Dim g = BelteLio.My.MyProject.Forms.gridlibre
        Using m As New Mensajes
            g.Show()
            g.ComboBoxCuDisp.SelectedValue = id
            g.Button3.PerformClick()
            ' Finds a text box by row, AccessibleName, and column, Name.
            Dim celda = Function(fila As String, columna As String) g.FlowLayoutPanelcu.Controls.OfType(Of TextBox).First(Function(c) c.AccessibleName = fila AndAlso c.Name = columna)
            celda("4", "1").Text = "ANA G6"
            ' 24 weekly hours in column 3; 8 in columns 4 and 5.
            celda("4", "3").Text = "24"
            celda("4", "4").Text = "8"
            celda("4", "5").Text = "8"
            ' Button2 counts the hours.
            g.Button2.PerformClick()
            ' 24 hours a week are 4.8 a day, so two days make 9.6 hours (August: Hor is column 38).
            Assert.Equal(9.6, CDbl(celda("4", "38").Text), 3)
            ' Kept to check it is disposed when the grid is cleared.
            Dim antes = celda("4", "1")
            ' A month with no roster: Mostrar says so and builds no grid.
            g.ComboBoxañocu.Text = "2041"
            g.ComboBoxmescu.Text = "SEPTIEMBRE"
            g.Button4.PerformClick()
            ' Mostrar on a month with no roster.
            g.Button3.PerformClick()
            Assert.Equal({"No se ha podido encontrar el cuadrante"}, m.Textos.ToArray())
            ' No grid is built.
            Assert.Empty(g.FlowLayoutPanelcu.Controls)
            ' The old text boxes were disposed.
            Assert.True(antes.IsDisposed)
        End Using
        g.Close()
    End Sub

    <Fact>
    Public Sub RestAdminPoneElContratoDeSydaniaALasPeticionesSinContrato()
        Dim sql = "INSERT INTO RESTAURACION (Id, NEXO, TIPOCONTRATO, EMPRESA, CENTRO, IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, IDTRABAJADOR, FECHAINICIO, FECHAFIN, HORAENTRADA, HORASALIDA, SALON, GRUPO, PROYECTO) VALUES (@id, 7710, @t, '3', '1', 7710, '1', 12, 7710, @i, @f, '08:00', '16:00', 'SALA ADM', 'G1', 'P1')"
        Entorno.Ejecutar("PRIVAVIA", sql, "@id", 7710, "@t", "EVENTUAL", "@i", New Date(2030, 12, 2), "@f", New Date(2030, 12, 3))
        Entorno.Ejecutar("PRIVAVIA", sql, "@id", 7711, "@t", "DIARIO DE CONTRATO", "@i", New Date(2030, 12, 2), "@f", New Date(2030, 12, 2))
        ' The SYDANIA contract covering both days.
        Entorno.Ejecutar("no3001", "INSERT INTO contraxref (cxfechaini, cxfechafinprev, cxcliente, cxcencli, cxtrabajador, cxempresa, cxcentrocontrato, cxcatepuesto, cxcontrato) VALUES (@i, @f, '7710', '1', '7710', 3, '1', '12', '77100')", "@i", New Date(2030, 12, 2), "@f", New Date(2030, 12, 3))
        Entorno.Ejecutar("no3001", "INSERT INTO contra (ctempresa, ctcentro, ctcontrato) VALUES ('3', '1', '77100')")
        ' supuesto '0' made if missing.
        Entorno.Ejecutar("no3001", "IF NOT EXISTS (SELECT 1 FROM supuesto WHERE sutipcon = '0') INSERT INTO supuesto (sutipcon, sutexto) VALUES ('0', 'SERVICIO')")
        Dim f = Abrir(Of RestAdmin)("CerrarSolicitudesToolStripMenuItem")
        Using m As New Mensajes
            f.CheckBox18RESADM.Checked = True
            f.ComboBox1RESADM.Text = "Madrid"
            f.DateTimePicker4RESADM.Value = New Date(2030, 12, 31)
            f.DateTimePicker3RESADM.Value = New Date(2030, 12, 1)
            f.TextBox8RESADM.Text = "7710"
            ' PictureBox4RESADM puts the contract on each request of the NEXO that has none.
            Clic(f.PictureBox4RESADM)
            Assert.Equal({"1 PETICIONES ACTUALIZADAS CORRECTAMENTE"}, m.Textos.ToArray())
        End Using
        ' Both rows get contract 77100, cpd 0 and CONTABILIZADA 'S'.
        Assert.Equal({"77100 0 S", "77100 0 S"}, Entorno.Ejecutar("PRIVAVIA", "SELECT CONTRATO, CPD, CONTABILIZADA FROM RESTAURACION WHERE NEXO = 7710 ORDER BY Id").Rows.Cast(Of DataRow).Select(Function(r) $"{r(0)} {r(1)} {r(2)}").ToArray())
        Dim c = Entorno.Ejecutar("no3001", "SELECT ctclausulas, ctobra FROM contra WHERE ctcontrato = '77100'").Rows(0)
        ' The clauses end with the day and the schedule.
        Assert.EndsWith("2/12/2030 Horario de 08:00 a 16:00", CStr(c(0)))
        ' The obra joins the supuesto text, project, salon and group.
        Assert.Equal("SERVICIO P1 SALA ADM G1", CStr(c(1)))
    End Sub

    <Fact>
    Public Sub RestAdminReservaYLiberaLaPeticionConfirmada()
        ' 7720 confirmed with cpd '0 ' and 7721 not confirmed.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, NEXO, CONFIRMADO, CONTABILIZADA, CPD, FECHAINICIO, FECHAFIN, IDCLIENTE, TIPOCONTRATO) VALUES (7720, 7720, 'S', 'N', '0 ', @f, @f, 7720, 'EVENTUAL'), (7721, 7721, 'N', 'N', NULL, @f, @f, 7720, 'EVENTUAL')", "@f", New Date(2030, 12, 9))
        Dim f = Abrir(Of RestAdmin)("CerrarSolicitudesToolStripMenuItem")
        ' Searches the id, selects the first row and presses reserve.
        Dim pulsar = Sub(id As String)
                         f.TextBox2RESADM.Text = id
                         Clic(f.PictureBox3RESADM)
                         f.DataGridView1RESADM.Rows(0).Selected = True
                         Clic(f.PictureBox1RESADM)
                     End Sub
        Using m As New Mensajes
            pulsar("7720")
            ' The first press reserves and records the user.
            Assert.Equal("S admin", String.Join(" ", Entorno.Ejecutar("PRIVAVIA", "SELECT CONTABILIZADA, USUARIORESERVA FROM RESTAURACION WHERE Id = 7720").Rows(0).ItemArray))
            ' The second press releases.
            pulsar("7720")
            Assert.Equal("N", Valor("PRIVAVIA", "SELECT CONTABILIZADA FROM RESTAURACION WHERE Id = 7720"))
            pulsar("7721")
            ' The unconfirmed request is refused.
            Assert.Equal({"no esta confirmada la petición '7721'"}, m.Textos.ToArray())
        End Using
        ' 7721 stays unreserved.
        Assert.Equal("N", Valor("PRIVAVIA", "SELECT CONTABILIZADA FROM RESTAURACION WHERE Id = 7721"))
    End Sub

    <Fact>
    Public Sub RestAdminListaLosErroresDeCocinaSinTipoNiFechaFin()
        ' A Cocina row with an error, no type and no end, and an RRHH row.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, NEXO, IDCLIENTE, EMPRESA, DEPARTAMENTO, DETECTADOERROR, CONFIRMADO, TIPOCONTRATO, FECHAINICIO, FECHAFIN) VALUES (40700, 40700, 40700, '1', 'Cocina', 'S', 'S', NULL, @f, NULL), (40701, 40701, 40700, '1', 'RRHH', 'S', 'S', 'EVENTUAL', @f, @f)", "@f", New Date(2035, 7, 10))
        Dim f = Abrir(Of RestAdmin)("CerrarSolicitudesToolStripMenuItem")
        ' Every other filter unticked.
        For Each c In {f.CheckBox5RESADM, f.CheckBox6RESADM, f.CheckBox7RESADM, f.CheckBox8RESADM, f.CheckBox9RESADM, f.CheckBox10RESADM}
            c.Checked = False
        Next
        f.CheckBox3RESADM.Checked = True
        f.DateTimePickerra2.Value = New Date(2035, 7, 31)
        f.DateTimePickerra1.Value = New Date(2035, 7, 1)
        Clic(f.PictureBox3RESADM)
        ' Only the Cocina row.
        Assert.Equal(40700, CInt(Assert.Single(f.DataGridView1RESADM.Rows.Cast(Of DataGridViewRow)).Cells("id").Value))
        ' A header click on column 3 by reflection.
        GetType(DataGridView).GetMethod("OnColumnHeaderMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.DataGridView1RESADM, {New DataGridViewCellMouseEventArgs(3, -1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))})
        ' "Solo pendientes", then "Ver todas": the last one chosen stays ticked.
        f.CheckBox20RESADM.Checked = True
        f.CheckBox19RESADM.Checked = True
        Assert.Equal({True, False}, {f.CheckBox19RESADM.Checked, f.CheckBox20RESADM.Checked})
        ' "Pend. Modificar" keeps the other filters: a pending row of another month or of a daily contract is not listed, in the short listing nor in the one by worker.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, NEXO, IDCLIENTE, IDTRABAJADOR, EMPRESA, DEPARTAMENTO, CONFIRMADO, TIPOCONTRATO, MODI, FECHAINICIO, FECHAFIN) VALUES (40702, 40702, 40700, 40702, '1', 'Cocina', 'S', 'EVENTUAL', 'P', @f, @f), (40703, 40703, 40700, 40702, '1', 'Cocina', 'S', 'EVENTUAL', 'P', @g, @g), (40704, 40704, 40700, 40702, '1', 'Cocina', 'S', 'DIARIO DE CONTRATO', 'P', @f, @f)", "@f", New Date(2035, 7, 12), "@g", New Date(2035, 9, 12))
        f.CheckBox3RESADM.Checked = False
        f.CheckBox4RESADM.Checked = True
        ' Both without and with the worker code.
        For Each trabajador In {"", "40702"}
            f.TextBox3RESADM.Text = trabajador
            Clic(f.PictureBox3RESADM)
            ' Only 40702: another month and the daily row are not listed.
            Assert.Equal({40702}, f.DataGridView1RESADM.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CInt(r.Cells("id").Value)).ToArray())
        Next
    End Sub

    <Fact>
    Public Sub RestAdminPoneElContratoSinReservaQueLoLleveNiPresencias()
        ' 40720 was already okayed by the worker, so the contract goes only on its daily row; 40710 has no daily row.
        Dim sql = "INSERT INTO RESTAURACION (Id, NEXO, TIPOCONTRATO, EMPRESA, CENTRO, IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, IDTRABAJADOR, FECHAINICIO, FECHAFIN, HORAENTRADA, HORASALIDA) VALUES (@id, @n, @t, '3', '1', @n, '1', 12, @n, @f, @f, '08:00', '16:00')"
        ' The EVENTUAL 40720 with its daily 40721, and 40710 without one.
        For Each r In {({40720, 40720, "EVENTUAL"}), ({40721, 40720, "DIARIO DE CONTRATO"}), ({40710, 40710, "EVENTUAL"})}
            Entorno.Ejecutar("PRIVAVIA", sql, "@id", r(0), "@n", r(1), "@t", r(2), "@f", New Date(2031, 1, 7))
        Next
        ' The worker's okay on 40720.
        Entorno.Ejecutar("PRIVAVIA", "UPDATE RESTAURACION SET OKTRABAJADOR = 'S' WHERE Id = 40720")
        For Each n In {"40720", "40710"}
            Entorno.Ejecutar("no3001", "INSERT INTO contraxref (cxfechaini, cxfechafinprev, cxcliente, cxcencli, cxtrabajador, cxempresa, cxcentrocontrato, cxcatepuesto, cxcontrato) VALUES (@f, @f, @n, '1', @n, 3, '1', '12', @n); INSERT INTO contra (ctempresa, ctcentro, ctcontrato, ctobra) VALUES ('3', '1', @n, 'OBRA G7')", "@f", New Date(2031, 1, 7), "@n", n)
        Next
        Entorno.Ejecutar("no3001", "IF NOT EXISTS (SELECT 1 FROM supuesto WHERE sutipcon = '0') INSERT INTO supuesto (sutipcon, sutexto) VALUES ('0', 'SERVICIO')")
        Dim f = Abrir(Of RestAdmin)("CerrarSolicitudesToolStripMenuItem")
        Using m As New Mensajes
            f.CheckBox18RESADM.Checked = True
            f.ComboBox1RESADM.Text = "Madrid"
            f.DateTimePicker4RESADM.Value = New Date(2031, 1, 31)
            f.DateTimePicker3RESADM.Value = New Date(2031, 1, 1)
            For Each n In {"40720", "40710"}
                f.TextBox8RESADM.Text = n
                Clic(f.PictureBox4RESADM)
            Next
            ' One request updated, then 40710 refused.
            Assert.Equal({"1 PETICIONES ACTUALIZADAS CORRECTAMENTE", "No se ha podido localizar las presencias"}, m.Textos.ToArray())
        End Using
        Dim c = Entorno.Ejecutar("no3001", "SELECT ctclausulas, ctobra FROM contra WHERE ctcontrato = '40720'").Rows(0)
        ' 40720's clauses end with the day and schedule.
        Assert.EndsWith("7/1/2031 Horario de 08:00 a 16:00", CStr(c(0)))
        ' The obra stays OBRA G7.
        Assert.Equal("OBRA G7", CStr(c(1)))
    End Sub

    <Fact>
    Public Sub GridLibreSeAbreDesdeSuMenuEnElMesEnCursoYListaLosCuadrantesDelMesElegido()
        ClienteConCuadrante(7305, "CLIENTE P2 MENU", "2031", "3")
        Using m As New Mensajes
            Dim g = Abrir(Of gridlibre)("CuadrantelibreToolStripMenuItem")
            Assert.Empty(m.Textos)
            ' Opened from the menu it shows the current month and year.
            Assert.Equal({UCase(MonthName(Month(Today))), CStr(Year(Today))}, {g.ComboBoxmescu.Text, g.ComboBoxañocu.Text})
            g.ComboBoxañocu.Text = "2031" : g.ComboBoxmescu.Text = "MARZO"
            g.Button4.PerformClick()
            ' Only this client's roster for March.
            Assert.Equal("3 CLIENTE P2 MENU", CStr(Assert.Single(g.ComboBoxCuDisp.Items.Cast(Of DataRowView))("cliente")))
            g.Button3.PerformClick()
            ' The labels show client, month and year.
            Assert.Equal({"CLIENTE P2 MENU", "MARZO", "2031"}, {g.Labelempcu.Text, g.Labelcumes.Text, g.Labelcuaño.Text})
            Assert.Empty(m.Textos)
            g.Close()
        End Using
    End Sub

    ''' <summary>Order 36200 of ANA P2 (client 7302) on 20/02/2036 with two tasks of 4 hours; order 36201 on 21/02/2036 whose hours are null.</summary>
    Private Shared Sub Sembrar362()
        Sembrar99()
        ' Guarded by the database: 36200 already there means the rows exist.
        If CInt(Valor("PRIVAVIA", "SELECT COUNT(*) FROM RESTAURACION WHERE Id = 36200")) > 0 Then Exit Sub
        For Each p In {36200, 36201}
            ' Day p - 36180: 20 for 36200 and 21 for 36201.
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, empresa, centro, idcliente, idsubcliente, cliente, IDTRABAJADOR, TRABAJADOR, CATEGORIA, fechainicio, TIPOCONTRATO, HORAS, IDPADRE) VALUES (@id, '99', '73', 7302, '1', 'CLIENTE P2 PISOS', 7302, 'ANA P2', 'CAMARERA', @f, 'DIARIO DE CONTRATO', 8, 1)", "@id", p, "@f", New Date(2036, 2, p - 36180))
        Next
        ' 36200 has two tasks of 4 hours; 36201 has null hours.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO PISOS (IDPETICION, IDLABOR, HABITACIONES, HORASPISOS, HORASTOTAL) VALUES (36200, 730, 12, 0, 4), (36200, 730, 6, 0, 4), (36201, 730, 5, 0, NULL)")
    End Sub

    ''' <summary>Opens ControlRatios on client 7302 for one day of February 2036, by task or not.</summary>
    Private Function Ratios362(dia As Integer, porTarea As Boolean) As ControlRatios
        Sembrar362()
        Dim f = Abrir(Of ControlRatios)("ControlRatiosToolStripMenuItem")
        f.ComboBoxcentrat.SelectedValue = "73"
        f.TextBox11VPETTr.Text = "7302"
        f.DateTimePickerratios.Value = New Date(2036, 2, dia)
        f.DateTimePickerratios2.Value = New Date(2036, 2, dia)
        ' By task, or not.
        f.CheckBoxdesagup.Checked = porTarea
        Using m As New Mensajes
            Clic(f.Button1u)
            ' No message from the search.
            Assert.Empty(m.Textos)
        End Using
        Return f
    End Function

    <Fact>
    Public Sub ControlRatiosPorTareaCuentaElContratoUnaVezPorPedido()
        Dim f = Ratios362(20, True)
        ' Two rows, one per task.
        Assert.Equal(2, f.DataGridViewratios.Rows.Cast(Of DataGridViewRow).Count(Function(x) Not x.IsNewRow))
        ' 4 + 4 = 8 hours produced, and the eight contract hours counted once for the order rather
        ' than twice.
        Assert.Equal({"8", "8"}, {f.Labeltotprod.Text, f.Labeltotcontra.Text})
    End Sub

    <Fact>
    Public Sub ControlRatiosListaUnDiaSinHoras()
        For Each porTarea In {False, True}
            Dim f = Ratios362(21, porTarea)
            Assert.Equal("36201", CStr(f.DataGridViewratios.Rows(0).Cells("id").Value))
            ' Null hours give 0 in both totals.
            Assert.Equal({"0", "0"}, {f.Labeltotprod.Text, f.Labeltotcontra.Text})
            ' A header click rounds and colours the grid again.
            GetType(DataGridView).GetMethod("OnColumnHeaderMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.DataGridViewratios, {New DataGridViewCellMouseEventArgs(1, -1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))})
            ' Still 0 after the header click.
            Assert.Equal("0", f.Labeltotcontra.Text)
        Next
    End Sub

    <Fact>
    Public Sub ControlRatiosClicEnLaListaDeTrabajadoresSinElegirNinguno()
        Dim f = Abrir(Of ControlRatios)("ControlRatiosToolStripMenuItem")
        ' A click with no worker chosen.
        Clic(f.ListBoxrat)
        ' The worker box stays empty.
        Assert.Equal("", f.TextBoxtrabrt.Text)
    End Sub

    <Fact>
    Public Sub CuadranteLibreNoCopiaSinCuadranteDelMesAnterior()
        ' Client 36401 has no roster for month "07".
        ppturempc = "3" : ppturcentc = "1" : ppturclic = "36401" : ppturañoc = "2036" : ppturmesc = "08" : ppturnomclic = "CLIENTE G4"
        Using m As New Mensajes, d As New AlAbrir(Of CrearCuadranteLibre)(
                Sub(c)
                    c.CheckBox7.Checked = True
                    c.Buttonmesant.PerformClick()
                    c.Close()
                End Sub)
            BelteLio.My.MyProject.Forms.CrearCuadranteLibre.ShowDialog()
            ' The copy finds no earlier roster.
            Assert.Equal({"No se ha podido encontrar el cuadrante anterior"}, m.Textos.ToArray())
        End Using
        ' No roster was created.
        Assert.Empty(Entorno.Ejecutar("PRIVAVIA", "SELECT CUID FROM CUADRANTESLIBRES WHERE CUIDCLIENTE = '36401'").Rows)
    End Sub

    <Fact>
    Public Sub EspecialHKImportaUnaEntradaDeUnaCifra()
        ' A one-digit entry, 9.
        ImportarEspecialHK(";TRABAJADOR HK G8;;CAMARERO;;9;8;1700;SALA HK;36810")
        Dim r = Entorno.Ejecutar("PRIVAVIA", "SELECT HORAENTRADA, HORASALIDA FROM RESTAURACION WHERE TRABAJADOR = 'TRABAJADOR HK G8'").Rows(0)
        ' 9 becomes 09:00 and 1700 17:00.
        Assert.Equal("09:00 17:00", $"{r(0)} {r(1)}")
    End Sub

    <Fact>
    Public Sub LaboresAnadeConElClienteElegidoTrasQuitarUnaLabor()
        ' Two labours of client 38329.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO LABORES (IDLABOR, LABOR, IDCLIENTE, IDSUBCLIENTE, SUBCLIENTE) VALUES (38320, 'BORRAR G3', 38329, '7', 'SUB G3'), (38322, 'QUEDA G3', 38329, '7', 'SUB G3')")
        Using f As New Labores, m As New Mensajes With {.Respuesta = DialogResult.Yes}
            f.Show()
            ' The shared values set before the delete.
            Cli = "38321" : CliE = "CLIENTE G3 LABOR" : CLI2 = "2" : CLIE2 = "SUB LABOR G3"
            f.ComboBox5.SelectedItem = "Sevilla"
            f.DataGridView1.CurrentCell = f.DataGridView1.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(0).Value) = "38320").Cells(0)
            ' Button3 deletes 38320.
            f.Button3.PerformClick()
            f.ComboBox1.SelectedIndex = 0
            ' The add uses the client chosen, not the deleted labour's.
            f.Button1.PerformClick()
        End Using
        Dim t = Entorno.Ejecutar("PRIVAVIA", "SELECT IDCLIENTE, EMPRESA, CENTRO FROM LABORES WHERE CLIENTE = 'CLIENTE G3 LABOR'")
        ' Client 38321, company 1, centre 3.
        Assert.Equal("38321 1 3", String.Join(" ", t.Rows(0).ItemArray))
    End Sub

    <Fact>
    Public Sub PasarPunteoNoReabreSinMes()
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clcodigo, clcentro, clempresa, CLNOMBRE) VALUES (38340, '1', '1', 'CLIENTE G3 PASAR'); INSERT INTO cencli (cclcodigo, cclcentro, cclempresa, cclcentrocliente, CCLNOMBRE) VALUES ('38340', '1', 1, 1, 'SUB G3')")
        ' Closed September and October.
        For Each mes In {9, 10}
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, EMPRESA, CENTRO, IDCLIENTE, IDSUBCLIENTE, FECHAINICIO, CONTROLPARTE) VALUES (@id, '1', '1', 38340, '1', @f, '3'); INSERT INTO PISOS (IDPETICION, IDLABOR, CONCILIADO) VALUES (@id, 650, 'S')", "@id", 38330 + mes, "@f", New Date(2031, mes, 10))
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO CLIENTESCERRADOS (CCEMPRESA, CCCENTRO, CCIDCLIENTE, CCIDSUBCLIENTE, ccmes, ccyear) VALUES ('1', '1', '38340', '1', @m, 2031)", "@m", CStr(mes))
        Next
        Dim f = AbrirPasarPunteo("SEPTIEMBRE")
        Using m As New Mensajes
            Clic(f.PictureBox3)
            f.DataGridView1fac.Rows.Cast(Of DataGridViewRow).Single(Function(r) CInt(r.Cells("IDCLIENTE").Value) = 38340).Cells("Self").Value = True
            ' The month emptied.
            f.ComboBox7mes.Text = ""
            Clic(f.PictureBox4PREP)
            ' Refused with "Selecciona un mes".
            Assert.Equal({"Selecciona un mes"}, m.Textos.ToArray())
        End Using
        ' Both stay at 3.
        Assert.Equal(2, CInt(Valor("PRIVAVIA", "SELECT COUNT(*) FROM RESTAURACION WHERE IDCLIENTE = 38340 AND CONTROLPARTE = '3'")))
        ' Both closes stay.
        Assert.Equal(2, CInt(Valor("PRIVAVIA", "SELECT COUNT(*) FROM CLIENTESCERRADOS WHERE CCIDCLIENTE = '38340'")))
    End Sub

    ''' <summary>Contract CONTRATO of client 200 starting on 3 May 2032 at centre CENTRO, with its request, its base and, where given, its transport.</summary>
    Private Shared Sub ContratoOS(contrato As String, centro As String, Optional transporte As Object = Nothing)
        Entorno.Ejecutar("no3001", "INSERT INTO contra (ctempresa, ctcentro, ctcontrato, cttrabajador, ctcliente, ctcencli, ctfechaini, ctfechafinprev, ctcatepuesto, ctfuncion, ctobra) VALUES ('1', @c, @k, '38350', 200, '1', @f, @f, '14', 'LIMPIEZA G3', 'OBRA G3')", "@c", centro, "@k", contrato, "@f", New Date(2032, 5, 3))
        Entorno.Ejecutar("no3001", "IF NOT EXISTS (SELECT 1 FROM trabajador WHERE trtrabajador = 38350) INSERT INTO trabajador (trempresa, trtrabajador, trnombrecompleto) VALUES ('1', 38350, 'ANA OS G3')")
        Entorno.Ejecutar("no3001", "IF NOT EXISTS (SELECT 1 FROM catego WHERE cacodigo = 14) INSERT INTO catego (cacodigo, canombre) VALUES (14, 'CAMARERA PISOS')")
        Entorno.Ejecutar("no3001", "INSERT INTO ucontra (uocontrato, uocentro, uoempresa, uounitario, uovalor) VALUES (@k, @c, 1, 1, 1200)", "@k", contrato, "@c", centro)
        ' Unit 44 only when transporte is given.
        If transporte IsNot Nothing Then Entorno.Ejecutar("no3001", "INSERT INTO ucontra (uocontrato, uocentro, uoempresa, uounitario, uovalor) VALUES (@k, @c, 1, 44, @v)", "@k", contrato, "@c", centro, "@v", transporte)
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (CONTRATO, fechainicio, TIPOCONTRATO, SALON, GRUPO, iddpto) VALUES (@k, @f, 'EVENTUAL', 'SALON G3', '', 2)", "@k", contrato, "@f", New Date(2032, 5, 3))
    End Sub

    ''' <summary>Lists May 2032's unsent orders in MandarOS, sends those of these contracts (the answer Yes given by the caller's Mensajes) and returns the screen.</summary>
    Private Shared Function EnviarOSDeMayo(ParamArray contratos() As String) As MandarOS
        ' The folder the orders are written into.
        Directory.CreateDirectory(Path.Combine(Entorno.Compartida, "datos", "shercocap", "Plantillas_SYDANIA", "ETT", "Madrid", "200", "Os"))
        Dim f = Abrir(Of MandarOS)("OSLorleniaCastillaToolStripMenuItem")
        ' Every category.
        f.ComboBoxOSCat.Text = "Ver todos"
        f.DateTimePicker2OS.Value = New Date(2032, 5, 31)
        f.DateTimePicker1OS.Value = New Date(2032, 5, 1)
        f.Button4.PerformClick()
        ' Selects only the given contracts.
        For Each r As DataGridViewRow In f.DataGridViewOS.Rows : r.Selected = contratos.Contains(CStr(r.Cells("ctcontrato").Value)) : Next
        Clic(f.PictureBox2)
        Return f
    End Function

    <Fact>
    Public Sub MandarOSDaPorEnviadaLaOrdenDeOtroCentro()
        ContratoOS("38351", "8", 3.5)
        Using m As New Mensajes With {.Respuesta = DialogResult.Yes}
            Dim f = EnviarOSDeMayo("38351")
            Assert.DoesNotContain(f.DataGridViewOS.Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells("ctcontrato").Value) = "38351")
        End Using
        ' The order is recorded for centre 8.
        Assert.Equal(8, CInt(Valor("PRIVAVIA", "SELECT OSCENTRO FROM OSENVIADAS WHERE OSCONTRATO = '38351'")))
    End Sub

    <Fact>
    Public Sub MandarOSSigueConLasOrdenesTrasUnContratoSinPlusDeTransporte()
        ContratoOS("38352", "1")
        ContratoOS("38353", "1", 2)
        Using m As New Mensajes With {.Respuesta = DialogResult.Yes}
            EnviarOSDeMayo("38352", "38353")
        End Using
        ' The contract without unit 44 is not sent.
        Assert.Equal(0, CInt(Valor("PRIVAVIA", "SELECT COUNT(*) FROM OSENVIADAS WHERE OSCONTRATO = '38352'")))
        ' The next is still sent.
        Assert.Equal(1, CInt(Valor("PRIVAVIA", "SELECT COUNT(*) FROM OSENVIADAS WHERE OSCONTRATO = '38353'")))
    End Sub

    <Fact>
    Public Sub PendientesFacturarIntroEnLaListaSinClienteElegido()
        Dim f = Abrir(Of PendientesFacturar)("PendientesCerrarToolStripMenuItem")
        ' Enter on the list with nothing chosen.
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.ListBox3, {New KeyPressEventArgs(ChrW(13))})
        ' No code is filled.
        Assert.Equal("", f.TextBox11.Text)
        ' The cursor is back to Default.
        Assert.Equal(Cursors.Default, f.Cursor)
    End Sub

    <Fact>
    Public Sub ParteNaranjaDejaLasDosLineasDeHorasYHabitacionesIguales()
        Sembrar99()
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, empresa, centro, idcliente, idsubcliente, cliente, IDTRABAJADOR, TRABAJADOR, CATEGORIA, fechainicio, TIPOCONTRATO, HORAS, IDPADRE) VALUES (38401, '99', '73', 7302, '1', 'CLIENTE P2 PISOS', 38401, 'EVA G4', 'CAMARERA', @f, 'DIARIO DE CONTRATO', 8, 1)", "@f", New Date(2034, 4, 3))
        ' 5 rooms, 5 hours and 5 total.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO PISOS (IDPETICION, IDLABOR, HABITACIONES, HORASPISOS, HORASTOTAL) VALUES (38401, 730, 5, 5, 5)")
        Dim f = Abrir(Of ParteNaranja)("ControlPorTrabajadoresToolStripMenuItem1")
        Using m As New Mensajes
            f.ComboBox2.SelectedValue = "73"
            f.DateTimePicker1.Value = New Date(2034, 4, 1)
            f.DateTimePicker2.Value = New Date(2034, 4, 30)
            Clic(f.Button1)
            ' Two lines, each 5.
            Assert.Equal({"EVA G4 5", "EVA G4 5"}, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Where(Function(x) Not x.IsNewRow).Select(Function(x) $"{x.Cells(4).Value} {x.Cells(9).Value:0}").ToArray())
            f.Button2.PerformClick()
            Dim r = BelteLio.My.MyProject.Forms.ResumenParteNaranja
            ' The summary also keeps two lines of 5.
            Assert.Equal({"38401 LIMPIEZA P2 5", "38401 LIMPIEZA P2 5"}, r.DataGridViewRPN.Rows.Cast(Of DataGridViewRow).Where(Function(x) Not x.IsNewRow).Select(Function(x) $"{x.Cells(0).Value} {x.Cells(2).Value} {x.Cells(3).Value:0}").ToArray())
            r.Close()
            Assert.Empty(m.Textos)
        End Using
    End Sub

    <Fact>
    Public Sub ParteNaranjaBuscaElTrabajadorElegidoConElTeclado()
        Sembrar99()
        ' Two workers of one day.
        For Each t In {({38402, "LUIS G4 TECLADO"}), ({38403, "MARTA G4 TECLADO"})}
            Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trnombrecompleto, trempresa) VALUES (@id, @n, '99')", "@id", t(0), "@n", t(1))
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, empresa, centro, idcliente, idsubcliente, cliente, IDTRABAJADOR, TRABAJADOR, CATEGORIA, fechainicio, TIPOCONTRATO, HORAS, IDPADRE) VALUES (@id, '99', '73', 7302, '1', 'CLIENTE P2 PISOS', @id, @n, 'CAMARERA', @f, 'DIARIO DE CONTRATO', 8, 1)", "@id", t(0), "@n", t(1), "@f", New Date(2034, 3, 10))
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO PISOS (IDPETICION, IDLABOR, HABITACIONES, HORASPISOS, HORASTOTAL) VALUES (@id, 730, 3, 0, 3)", "@id", t(0))
        Next
        Dim f = Abrir(Of ParteNaranja)("ControlPorTrabajadoresToolStripMenuItem1")
        Using m As New Mensajes
            f.ComboBox2.SelectedValue = "73"
            f.DateTimePicker1.Value = New Date(2034, 3, 10)
            f.DateTimePicker2.Value = New Date(2034, 3, 10)
            f.TextBox2.Text = "G4 TECLADO"
            f.ListBox1.SelectedValue = 38403
            ' Enter on the list chooses 38403.
            GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.ListBox1, {New KeyPressEventArgs(ChrW(13))})
            Clic(f.Button1)
            Assert.Empty(m.Textos)
        End Using
        ' Only the chosen worker.
        Assert.Equal({"MARTA G4 TECLADO"}, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Where(Function(x) Not x.IsNewRow).Select(Function(r) CStr(r.Cells(4).Value)).ToArray())
    End Sub

    <Fact>
    Public Sub ParteNaranjaDelCoordinadorConOnceCentros()
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO EMPLEADO (Id, Nombre, Pass, NivelAcceso, DPTO, Autorizado, OKCONDICIONES, GRADO, empresa, centro) VALUES (38400, 'coordinador g4', 'clave', 5, 'DPTO G4', 'N', 'S', 1, 38499, 38400)")
        Entorno.Ejecutar("no3001", "INSERT INTO empres (epempresa, epnombre) VALUES ('38499', 'EMPRESA G4')")
        For c = 38400 To 38410
            ' Eleven centres, 38400 to 38410, with client 0.
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO centro (ctrid, ctrcentro) VALUES (@c, @n); INSERT INTO DETALLEEMPLEADOS (IDEMPLEADO, empresa, centro, idcliente, idsubcliente) VALUES ('38400', '38499', @c, 0, '1')", "@c", CStr(c), "@n", "CENTRO G4 " & c)
        Next
        Entorno.Entrar("coordinador g4", "clave")
        Using m As New Mensajes
            Dim f = Abrir(Of ParteNaranja)("ControlPorTrabajadoresToolStripMenuItem1")
            ' Eleven at opening.
            Assert.Equal(11, CType(f.ComboBox2.DataSource, DataTable).Rows.Count)
            ElegirEmpresa(f.ListBoxempguvGC, "38499")
            ' Still eleven after the company.
            Assert.Equal(11, CType(f.ComboBox2.DataSource, DataTable).Rows.Count)
            Assert.Empty(m.Textos)
        End Using
    End Sub

    <Fact>
    Public Sub Partes52SinUbicacionesNoMarcaImpresosLosMensuales()
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clcodigo, clcentro, clempresa, CLNOMBRE, CLBLOQUEADO) VALUES (38404, '1', '1', 'CLIENTE G4 PARTES', 'N')")
        ' A daily row with letter D and one with M.
        For Each letra In {"D", "M"}
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (empresa, centro, idcliente, DEPARTAMENTO, CONFIRMADO, TIPOCONTRATO, fechainicio, TRABAJADOR, CATEGORIA, SALON, GRUPO, HORAENTRADA, HORASALIDA, IDTRABAJADOR, LETRACONTRATO) VALUES ('1', '1', 38404, 'Restauracion', 'S', 'DIARIO DE CONTRATO', @f, @t, 'CAMARERO', 'SALON G4', '', '08:00', '16:00', 38404, @l)", "@f", New Date(2034, 5, 3), "@t", "TRABAJADOR G4 " & letra, "@l", letra)
        Next
        CadenaSublientes = "" : cadenaUbicaciones = ""
        Using f As New Partes52
            f.Show()
            f.ComboBox5.SelectedItem = "Madrid"
            f.ComboBox4.SelectedValue = 38404
            f.DateTimePicker1.Value = New Date(2034, 5, 3)
            ' One page.
            Assert.Equal(1, Imprimir(f.PrintDocument1, f.Button1))
        End Using
        ' D is marked '@'; M stays empty.
        Assert.Equal("D:@ M:", String.Join(" ", Entorno.Ejecutar("PRIVAVIA", "SELECT LETRACONTRATO + ':' + ISNULL(IMPRESO, '') FROM RESTAURACION WHERE IDCLIENTE = 38404 ORDER BY LETRACONTRATO").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0)))))
    End Sub

    <Fact>
    Public Sub Partes52ImprimeUnaPeticionSinDiarios()
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clcodigo, clcentro, clempresa, CLNOMBRE, CLBLOQUEADO) VALUES (38405, '1', '1', 'CLIENTE G4 PEDIDO', 'N')")
        ' One EVENTUAL request with no daily rows.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (EMPRESA, CENTRO, IDCLIENTE, IDPADRE, NEXO, TIPOCONTRATO, FECHAINICIO, FECHAFIN, TRABAJADOR, IDTRABAJADOR) VALUES ('1', '1', 38405, 38405, 384050, 'EVENTUAL', @i, @i, 'PEDIDO G4', 38405)", "@i", New Date(2034, 5, 4))
        CadenaSublientes = ""
        Using f As New Partes52, m As New Mensajes
            f.Show()
            f.ComboBox5.SelectedItem = "Madrid"
            f.ComboBox4.SelectedValue = 38405
            f.DateTimePicker1.Value = New Date(2034, 5, 4)
            f.CheckBox4.Checked = True
            ' One page and no message.
            Assert.Equal(1, Imprimir(f.PrintDocument1, f.Button1))
            Assert.Empty(m.Textos)
        End Using
    End Sub

    <Fact>
    Public Sub Partes52PorFechasSinClientePideElCliente()
        Using f As New Partes52, m As New Mensajes
            f.Show()
            f.ComboBox5.SelectedItem = "Madrid"
            f.CheckBox5.Checked = True
            ' No client chosen.
            f.ComboBox4.SelectedIndex = -1
            f.ComboBox4.SelectedIndex = -1
            ' No page printed.
            Assert.Equal(0, Imprimir(f.PrintDocument2, f.Button1))
            ' The screen asks for a client.
            Assert.Equal("Selecciona un cliente", m.Textos.Last())
        End Using
    End Sub
End Class
