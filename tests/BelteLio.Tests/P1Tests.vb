' Drives BelteLio's request (peticiones), presence, export and printing screens the way a user
' does: opening them from MDIMenu items, typing into boxes and grids, and clicking. It then checks
' the rows they write, using Entorno.Ejecutar on the PRIVAVIA and no3001 databases. One MDIMenu
' lives in a shared field and is rebuilt only when disposed, so each screen is found as the single
' form of its type in PanelContenedor and must be closed before it is opened again. Helpers reach
' protected handlers by reflection, and timers answer the modal dialogs and InputBoxes a job waits
' on. Cases that change shared AsignacionVariables values put them back in Finally, and each case
' inserts rows under IDs and dates of its own.
Imports BelteLio
Imports System.Reflection

''' <summary>P1: clients' requests for staff (peticiones) and presences.</summary>
Public Class P1Tests
    ''' <summary>
    ''' Shared by every case of the class and rebuilt only when missing or disposed. A case that
    ''' disposes it makes the next constructor open a new window.
    ''' </summary>
    Private Shared menu As MDIMenu
    ''' <summary>
    ''' Set on the first construction, so the base rows below are inserted once per run of the class
    ''' rather than once per case.
    ''' </summary>
    Private Shared sembrado As Boolean

    Public Sub New()
        Entorno.Preparar()
        ' xUnit constructs the class again for every case; without this flag, the rows with IDs
        ' 100 and 9000 would be inserted on each construction.
        If Not sembrado Then
            sembrado = True
            ' What a working database always holds: a company, a centre of it, and one request.
            Entorno.Ejecutar("no3001", "INSERT INTO empres (epempresa, epnombre) VALUES ('1', 'EMPRESA P1')")
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO centro (ctrid, ctrcentro) VALUES ('901', 'HOTEL P1'); INSERT INTO DETALLECENTROS (DETCCENTRO, DETCEMPRESA) VALUES ('901', '1')")
            ' Request 100 is its own IDPADRE and NEXO and was received by another user.
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO Restauracion (ID, IDPADRE, NEXO, CLIENTE, RECIBIDOPOR, FECHARECEPCION) VALUES (100, 100, 100, 'SEMILLA P1', 'otro', GETDATE())")
            ' The log of changes whose MAX the cancel and modify jobs add one to.
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO MODIFPETICIONES (IDMODIFICACION, MODIFICACION) VALUES (9000, 'SEMILLA P1')")
        End If
        ' Preparar runs first on every construction, and the window is reopened only after a case
        ' has disposed it.
        If menu Is Nothing OrElse menu.IsDisposed Then
            menu = New MDIMenu
            menu.Show()
        End If
    End Sub

    ''' <summary>Opens a screen from its MDIMenu item, as the user does, and returns it.</summary>
    Private Shared Function Abrir(Of T As Form)(item As String) As T
        ' The item is looked up by its property name, public or not. A name with no such property
        ' makes GetProperty return Nothing, and the next line then throws.
        Dim p = GetType(MDIMenu).GetProperty(item, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        ' PerformClick runs the item's own Click handler, which opens the screen inside the menu's
        ' PanelContenedor.
        CType(p.GetValue(menu), ToolStripMenuItem).PerformClick()
        ' Single throws when the screen is not there or when an earlier copy is still open, which
        ' is why cases close each screen in Finally.
        Return menu.PanelContenedor.Controls.OfType(Of T)().Single()
    End Function

    Private Shared Sub Pulsar(c As Control)
        ' PictureBox and ListBox offer no PerformClick, so the protected OnClick is invoked. This
        ' raises Click as a mouse click does, without moving the pointer.
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>Types into a grid cell through its editing control, as the user does (into the new row too); the edit ends with Intro or a move to another cell.</summary>
    Private Shared Sub Teclear(g As DataGridView, fila As Integer, columna As String, texto As String)
        ' Moving CurrentCell ends any edit still open on the previous cell. A later call to this
        ' helper, or a move to another row, is what commits text typed before it.
        g.CurrentCell = g.Rows(fila).Cells(columna)
        ' BeginEdit(True) opens the editing control with its text selected, so the assignment
        ' below replaces the cell's text instead of adding to it.
        g.BeginEdit(True)
        g.EditingControl.Text = texto
        ' Marks the cell as holding uncommitted changes, so the editing control's text is pushed
        ' into the cell when the edit ends with Enter or a move.
        g.NotifyCurrentCellDirty(True)
    End Sub

    ''' <summary>The Enter key on a grid.</summary>
    Private Shared Sub Intro(g As DataGridView)
        ' Enter is raised through the protected OnKeyDown, so the grid commits the open edit and
        ' moves on as it does for the real key.
        GetType(DataGridView).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(g, {New KeyEventArgs(Keys.Enter)})
    End Sub

    ''' <summary>Types a shift's times and presses Enter in its exit box. Mono's MaskedTextBox raises KeyPress only without a mask (.NET raises it first), so its handlers are run here.</summary>
    Private Shared Sub IntroEnLaSalida(entrada As MaskedTextBox, salida As MaskedTextBox, desde As String, hasta As String)
        ' Setting Text raises no KeyPress, so the times are only taken in when the handler below
        ' runs.
        entrada.Text = desde : salida.Text = hasta
        ' KeyPressEvent is read by its private name from Control: it is the key under which
        ' KeyPress handlers are stored in the component's Events list. The Events list is read by
        ' reflection too.
        Dim clave = GetType(Control).GetField("KeyPressEvent", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        Dim eventos = CType(GetType(System.ComponentModel.Component).GetProperty("Events", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(salida), System.ComponentModel.EventHandlerList)
        ' Char 13 is Enter. If the exit box had no KeyPress handler, the lookup would return
        ' Nothing and this call would throw.
        CType(eventos(clave), KeyPressEventHandler)(salida, New KeyPressEventArgs(ChrW(13)))
    End Sub

    ''' <summary>The texts of a grid's rows in a column, its new row left out.</summary>
    Private Shared Function Textos(g As DataGridView, columna As String) As String()
        ' Convert.ToString turns a DBNull cell into an empty string, so a blank cell appears as ""
        ' rather than failing a cast.
        Return g.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) Convert.ToString(r.Cells(columna).Value)).ToArray()
    End Function

    <Fact>
    Public Sub NuevaPeticionGuardaUnaFilaPorUnidadEnRestauracion()
        Using m As New Mensajes
            ' Only the fields set below are changed; every other field keeps what the screen
            ' loaded.
            Dim f = Abrir(Of NuevaPeticion)("NuevaPeticionToolStripMenuItem")
            Try
                f.TextBox11NPI.Text = "9101" : f.TextBox3NPI.Text = "9102" : f.TextBox15NPI.Text = "9103"
                f.ComboBox4NPI.Text = "EVENTUAL"
                ' 22:00 to 06:30 crosses midnight: 2 hours before it and 6.5 after, 8.5 hours in
                ' all. That is the horas stored on each row below.
                f.MaskedTextBox1NPI.Text = "2200" : f.MaskedTextBox2NPI.Text = "0630"
                ' Quantity 2 gives two Restauracion rows, one per unit, both found by the client
                ' id 9101 typed above.
                f.CantidadNPI.Text = "2"
                f.TextBox1NPI.Text = "SALON P1"
                ' Clicking PictureBox2NPI saves the request.
                Pulsar(f.PictureBox2NPI)
                Dim filas = Entorno.Ejecutar("PRIVAVIA", "SELECT ID, IDPADRE, horas, CONFIRMADO, SALON, RECIBIDOPOR FROM Restauracion WHERE IDCLIENTE = 9101 ORDER BY ID")
                Assert.Equal(2, filas.Rows.Count)
                ' Both unit rows share one IDPADRE, which ties the units of a single request
                ' together.
                Assert.Equal(filas.Rows(0)("IDPADRE"), filas.Rows(1)("IDPADRE"))
                Assert.Equal(8.5D, CDec(filas.Rows(0)("horas")))
                ' A new request is stored unconfirmed ('N'), with the signed-in user as
                ' RECIBIDOPOR.
                Assert.Equal("N", filas.Rows(0)("CONFIRMADO"))
                Assert.Equal("admin", filas.Rows(0)("RECIBIDOPOR"))
                Assert.Contains("Registro Añadido Correctamente", m.Textos)
                ' Every stored ID must also be in the screen's grid, so the grid is refilled after
                ' the save.
                Dim enGrid = f.DataGridView1NPI.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CInt(r.Cells("ID").Value)).ToList()
                Assert.All(filas.Rows.Cast(Of DataRow), Sub(r) Assert.Contains(CInt(r("ID")), enGrid))
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SalonesAnadeYRenombraUbicacionesDelCliente()
        ' The client already has one location, which the search must list before any change.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO UBICACIONES (ID, UBICACION, IDCLIENTE, IDEMPRESA, IDCENTRO) VALUES (9201, 'TERRAZA', '9201', '1', '901')")
        Using m As New Mensajes
            Dim f = Abrir(Of Salones)("NuevaUbicacionToolStripMenuItem")
            Try
                f.TextBoxEmpresa.Text = "1" : f.TextBoxCentro.Text = "901" : f.TextBoxCliente.Text = "9201"
                ' The grid only loads after the search, with company, centre and client filled in.
                f.ButtonBuscar.PerformClick()
                Dim g = f.DataGridView1
                Assert.Equal({"TERRAZA"}, Textos(g, "UBICACION"))
                ' As the user does: a new text over the row's, two locations typed into the grid's new row (one ended
                ' with Enter, one by clicking another row) and a new row left blank, which is not written.
                Teclear(g, 0, "UBICACION", "terraza norte") : Intro(g)
                Teclear(g, g.NewRowIndex, "UBICACION", "salon azul") : Intro(g)
                Teclear(g, g.NewRowIndex, "UBICACION", "jardin") : g.CurrentCell = g.Rows(0).Cells("UBICACION")
                Teclear(g, g.NewRowIndex, "UBICACION", "") : Intro(g)
                f.ButtonGuardar.PerformClick()
                Dim filas = Entorno.Ejecutar("PRIVAVIA", "SELECT UBICACION FROM UBICACIONES WHERE IDCLIENTE = '9201' AND IDEMPRESA = '1' AND IDCENTRO = '901' ORDER BY UBICACION")
                ' The lowercase texts are stored in capitals, the renamed row replaces TERRAZA,
                ' and the blank new row adds nothing, so three names remain; the query sorts them.
                Assert.Equal({"JARDIN", "SALON AZUL", "TERRAZA NORTE"}, filas.Rows.Cast(Of DataRow).Select(Function(r) Convert.ToString(r(0))).ToArray())
                ' The grid is reloaded after the save and shows the same three names in the same
                ' order.
                Assert.Equal({"JARDIN", "SALON AZUL", "TERRAZA NORTE"}, Textos(g, "UBICACION"))
                ' A single message, so neither the blank row nor the rename raised a warning of
                ' its own.
                Assert.Equal({"Cambios guardados"}, m.Textos.ToArray())
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ExportarDallarenEscribeLasPeticionesConfirmadasDelDiaYLasMarcaImpresas()
        Dim dia = New Date(2031, 3, 14)
        ' Two rows of the same client, category and day that differ only in CONFIRMADO: 'S' on
        ' 9301 and 'N' on 9302.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO Restauracion (ID, IDPADRE, NEXO, DEPARTAMENTO, FECHAINICIO, CONFIRMADO, IDCLIENTE, IDCATEGORIA, TIPOCONTRATO, TRABAJADOR, HORAENTRADA, horas, NOVOSALON) VALUES " &
                         "(9301, 9301, 9301, 'Restauracion', @d, 'S', '267', '12', 'DIARIO DE CONTRATO', 'PEREZ P1', '09:00', 8, 'SALON P1'), " &
                         "(9302, 9302, 9302, 'Restauracion', @d, 'N', '267', '12', 'DIARIO DE CONTRATO', 'SIN CONFIRMAR P1', '09:00', 8, 'SALON P1')", "@d", dia)
        ' The export writes into this folder under the shared path, so it is created before the
        ' job runs.
        Dim carpeta = IO.Path.Combine(Entorno.Compartida, "datos", "shercocap", "restauracion", "@")
        IO.Directory.CreateDirectory(carpeta)
        Using m As New Mensajes
            Dim f = Abrir(Of ExportarDallaren)("DallarenToolStripMenuItem1")
            f.ComboBox6.SelectedItem = "Restauracion"
            f.DateTimePicker1.Value = dia
            ' With CheckBox1 checked, the exported rows are also marked as printed; the query at
            ' the end checks that mark.
            f.CheckBox1.Checked = True
            f.Button1.PerformClick()
            Assert.Equal({"Exportacion realizada con exito"}, m.Textos.ToArray())
        End Using
        ' The file name carries the department in capitals and the day as dd MM yyyy, here 14 03
        ' 2031. The written sheet is read back as text.
        Dim hoja = IO.File.ReadAllText(IO.Path.Combine(carpeta, "PETICION PRIVAVIA RESTAURACION 14 03 2031.xlsx"))
        Assert.Contains("PEREZ P1", hoja)
        ' The unconfirmed row's worker is missing from the sheet, so only confirmed requests are
        ' exported.
        Assert.DoesNotContain("SIN CONFIRMAR P1", hoja)
        ' impreso '@' is the printed mark. Only 9301 carries it, so the unconfirmed row is neither
        ' exported nor marked.
        Dim impresas = Entorno.Ejecutar("PRIVAVIA", "SELECT ID FROM Restauracion WHERE impreso = '@' AND ID IN (9301, 9302)")
        Assert.Equal({9301}, impresas.Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))).ToArray())
    End Sub

    <Fact>
    Public Sub VerPeticionesETTListaLasPeticionesDelCentroYSoloConCanceladasLasCanceladas()
        Dim dia = New Date(2031, 4, 9)
        ' The open request has no worker yet: it is listed all the same.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO Restauracion (ID, IDPADRE, NEXO, EMPRESA, CENTRO, FECHAINICIO, IDCLIENTE, CLIENTE, ESTADO, IDDPTO, TRABAJADOR, TIPOCONTRATO, FECHAFIN, CONFIRMADO, RESUELTA, MODIFICADA, CONTABILIZADA) VALUES " &
                         "(9401, 9401, 9401, '1', '1', @d, 9401, 'ABIERTA P1', NULL, '1', NULL, 'EVENTUAL', @d, 'N', 'N', 'N', 'N'), (9402, 9402, 9402, '1', '1', @d, 9401, 'CANCELADA P1', 'C', '1', 'GARCIA P1', 'EVENTUAL', @d, 'N', 'N', 'N', 'N'), " &
                         "(9403, 9403, 9403, '1', '19', @d, 9401, 'OTRO CENTRO P1', NULL, '1', 'GARCIA P1', 'EVENTUAL', @d, 'N', 'N', 'N', 'N')", "@d", dia)
        Using m As New Mensajes
            Dim f = Abrir(Of VerPeticionesETT)("ToolStripMenuItem1")
            Try
                ' Searching Madrid returns the centre '1' rows and leaves out 9403, whose centre
                ' is '19'.
                f.ComboBox2VPETT.Text = "Madrid"
                f.DateTimePicker1VPETT.Value = dia : f.DateTimePicker2VPETT.Value = dia
                f.Button1VPETT.PerformClick()
                ' Built as a function, so the grid is read again after each search.
                Dim ids = Function() f.DataGridView1VPETT.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CInt(r.Cells("id").Value)).ToArray()
                ' The first search leaves out the cancelled 9402 (ESTADO 'C') and lists 9401, even
                ' though no worker has been set on it.
                Assert.Equal({9401}, ids())
                ' With CheckBoxcancel checked, the cancelled request joins the list. The other
                ' centre's 9403 is never listed.
                f.CheckBoxcancel.Checked = True
                f.Button1VPETT.PerformClick()
                Assert.Equal({9401, 9402}, ids())
                ' Neither search showed a message.
                Assert.Empty(m.Textos)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub VerPeticionesETTCambiaLasHorasConSuFraccionYNoAdmiteUnaSalidaAntesDeLaEntradaDeLaManana()
        Dim dia = New Date(2031, 4, 24)
        ' A request for 09:00 to 15:00, 6 hours, which the two InputBox replies set below change.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO Restauracion (ID, IDPADRE, NEXO, IDDPTO, EMPRESA, CENTRO, FECHAINICIO, FECHAFIN, HORAENTRADA, HORASALIDA, IDCLIENTE, CLIENTE, IDTRABAJADOR, TRABAJADOR, TIPOCONTRATO, CONFIRMADO, horas) VALUES " &
                         "(41150, 41150, 41150, '1', '1', '1', @d, @d, '09:00', '15:00', 41150, 'HORAS ETT P1', 41150, 'SOTO P1', 'DIARIO DE CONTRATO', 'N', 6)", "@d", dia)
        Using m As New Mensajes With {.Respuesta = DialogResult.Yes}
            ' BuscarETT opens the screen and searches the day, so the seeded row is in the grid.
            Dim f = BuscarETT(dia)
            Try
                ' Only this row is selected, so the hour change applies to it alone.
                f.DataGridView1VPETT.ClearSelection()
                f.DataGridView1VPETT.Rows.Cast(Of DataGridViewRow).First(Function(r) Not r.IsNewRow AndAlso CInt(r.Cells("id").Value) = 41150).Selected = True
                ' 10:26 to 16:46 is 6 h 20 min; 10:00 to 08:00 ends the next day, 22 hours.
                Using ResponderInputBox("0900", "1500", "1026", "1646")
                    f.Button2VPETT.PerformClick()
                End Using
                ' The second click starts from the times the first click stored.
                Using ResponderInputBox("1026", "1646", "1000", "0800")
                    f.Button2VPETT.PerformClick()
                End Using
                ' The second change is refused, so the row keeps the first change.
                Assert.Equal("NO SE PUEDEN PONER MAS DE 8 HORAS", m.Textos.Last())
            Finally
                f.Close()
            End Try
        End Using
        Dim fila = Entorno.Ejecutar("PRIVAVIA", "SELECT HORAENTRADA, HORASALIDA, horas FROM Restauracion WHERE ID = 41150").Rows(0)
        ' 6 h 20 min is 6.333 hours. "0.00" prints it as "6,33" because the thread culture uses a
        ' decimal comma.
        Assert.Equal({"10:26", "16:46", "6,33"}, {CStr(fila(0)), CStr(fila(1)), Math.Round(CDec(fila(2)), 2).ToString("0.00")})
    End Sub

    <Fact>
    Public Sub VerPeticionesETTListaLasPeticionesSinTipoNiFechaFin()
        Dim dia = New Date(2032, 2, 17)
        ' NuevaPeticion leaves FECHAFIN empty for a request with no end.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO Restauracion (ID, IDPADRE, NEXO, EMPRESA, CENTRO, FECHAINICIO, IDCLIENTE, CLIENTE, IDDPTO, TIPOCONTRATO, FECHAFIN, CONFIRMADO) VALUES " &
                         "(41050, 41050, 41050, '1', '1', @d, 41050, 'SIN TIPO P1', '1', NULL, NULL, 'N'), (41051, 41051, 41051, '1', '1', @d, 41050, 'ABIERTA P1', '1', 'INDEFINIDO', NULL, 'N')", "@d", dia)
        Using m As New Mensajes
            Dim f = BuscarETT(dia)
            Try
                ' Both rows are listed, even though 41050 has no contract type and neither has an
                ' end date.
                Assert.Equal({41050, 41051}, f.DataGridView1VPETT.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CInt(r.Cells("id").Value)).ToArray())
                ' A left click on header 6 sorts the grid. The sort must raise no message while
                ' those cells hold NULL.
                GetType(DataGridView).GetMethod("OnColumnHeaderMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.DataGridView1VPETT, {New DataGridViewCellMouseEventArgs(6, -1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))})
                Assert.Empty(m.Textos)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub VerPeticionesETTListaFiltraYCuentaLasPresenciasSinConfirmar()
        Dim dia = New Date(2032, 3, 23)
        ' A presence not yet confirmed has no CONFIRMADO; each box of the search filters and colours the grid again.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO Restauracion (ID, IDPADRE, NEXO, IDDPTO, EMPRESA, CENTRO, FECHAINICIO, FECHAFIN, IDCLIENTE, IDSUBCLIENTE, CLIENTE, SUBCLIENTE, CATEGORIA, PROYECTO, IDTRABAJADOR, TRABAJADOR, TIPOCONTRATO, CONFIRMADO, horas) VALUES " &
                         "(3121, 3121, 3121, '1', '1', '1', @d, @d, 3121, 1, 'PRESENCIAS G3', 'SALA G3', 'CAMARERO G3', 'PROYECTO G3', 3121, 'RUIZ G3', 'DIARIO DE CONTRATO', NULL, 8), " &
                         "(3122, 3122, 3122, '1', '1', '1', @d, @d, 3121, 1, 'PRESENCIAS G3', 'SALA G3', 'CAMARERO G3', 'PROYECTO G3', 3121, 'RUIZ G3', 'DIARIO DE CONTRATO', 'S', 8)", "@d", dia)
        Using m As New Mensajes
            Dim f = BuscarETT(dia)
            Try
                ' The three labels read 2, 1 and 1 for the two rows, of which only 3122 is
                ' confirmed ('S') and 3121 has CONFIRMADO NULL.
                Assert.Equal({"2", "1", "1"}, {f.Label11VPETT.Text, f.Label13VPETT.Text, f.Label15VPETT.Text})
                ' Every search box gets a value both rows match: TextBox5 gets the code 3121, and
                ' the others get the text G3, which both rows contain.
                For Each caja In {f.TextBox6, f.TextBox4, f.TextBox3, f.TextBox5, f.TextBox7, f.TextBoxbproyvp}
                    caja.Text = If(caja Is f.TextBox5, "3121", "G3")
                Next
                ' The header click sorts and colours the grid again. Both rows still pass every
                ' filter.
                GetType(DataGridView).GetMethod("OnColumnHeaderMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.DataGridView1VPETT, {New DataGridViewCellMouseEventArgs(6, -1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))})
                ' Sorted here because the header click may have changed the row order.
                Assert.Equal({3121, 3122}, f.DataGridView1VPETT.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CInt(r.Cells("id").Value)).OrderBy(Function(i) i).ToArray())
                Assert.Empty(m.Textos)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub VerPeticionesETTNoCambiaElTrabajadorDeUnaPresenciaDeUnMesFacturado()
        Dim dia = New Date(2032, 3, 24)
        ' CLIENTESCERRADOS closes month '03' of 2032 for this client and subclient, which is the
        ' month of the presence's day.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO Restauracion (ID, IDPADRE, NEXO, IDDPTO, EMPRESA, CENTRO, FECHAINICIO, FECHAFIN, IDCLIENTE, IDSUBCLIENTE, IDTRABAJADOR, TRABAJADOR, TIPOCONTRATO, CONFIRMADO, horas) VALUES " &
                         "(3131, 3131, 3131, '1', '1', '1', @d, @d, 3131, 1, 3131, 'LUZ G3', 'DIARIO DE CONTRATO', 'N', 8);
            INSERT INTO CLIENTESCERRADOS (CCEMPRESA, CCCENTRO, CCIDCLIENTE, CCIDSUBCLIENTE, ccmes, ccyear) VALUES ('1', '1', '3131', '1', '03', 2032)", "@d", dia)
        Dim nivel = AsignacionVariables.VarAcceso
        Using m As New Mensajes
            Dim f = BuscarETT(dia)
            Try
                ' A user below level 10 clicks the worker column of the daily presence.
                AsignacionVariables.VarAcceso = "5"
                ' A click on column 0 of the presence. Below level 10, a closed month stops the
                ' change with a message.
                PulsarCelda(f.DataGridView1VPETT, 3131, 0)
                Assert.Equal({"Ya esta facturada, para cualquier cambio habla con Marcos"}, m.Textos.ToArray())
                ' The worker form PonTrabajador is not opened.
                Assert.False(Application.OpenForms.OfType(Of PonTrabajador)().Any())
            Finally
                AsignacionVariables.VarAcceso = nivel
                f.Close()
            End Try
        End Using
    End Sub

    ''' <summary>Raises a grid's CellClick on the row of that request id, with that row current, as a click does.</summary>
    Private Shared Sub PulsarCelda(g As DataGridView, id As Integer, columna As Integer)
        ' First throws when the id is not in the grid. The new row is skipped because its id cell
        ' is empty.
        Dim fila = g.Rows.Cast(Of DataGridViewRow).First(Function(r) Not r.IsNewRow AndAlso CInt(r.Cells("id").Value) = id)
        ' A real click makes the row current before CellClick, so the same order is kept here.
        g.CurrentCell = fila.Cells("id")
        ' CellClick is raised through the protected OnCellClick with the column index given and
        ' the row's index.
        GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(g, {New DataGridViewCellEventArgs(columna, fila.Index)})
    End Sub

    ''' <summary>Opens VerPeticionesETT from its menu item and searches Madrid's requests of one day.</summary>
    Private Shared Function BuscarETT(dia As Date) As VerPeticionesETT
        ' The search uses Madrid and the same day in both pickers. The caller closes the form.
        Dim f = Abrir(Of VerPeticionesETT)("ToolStripMenuItem1")
        f.ComboBox2VPETT.Text = "Madrid"
        f.DateTimePicker1VPETT.Value = dia : f.DateTimePicker2VPETT.Value = dia
        f.Button1VPETT.PerformClick()
        Return f
    End Function

    ''' <summary>Runs accion on the first open form of type T as soon as it shows (a modal dialog the job opens).</summary>
    Private Shared Function AlAbrirse(Of T As Form)(accion As Action(Of T)) As Timer
        ' A WinForms timer ticks on the UI thread, so its ticks still run while a modal dialog's
        ' message loop waits for input.
        Dim reloj As New Timer With {.Interval = 100}
        AddHandler reloj.Tick, Sub()
                                   Dim f = Application.OpenForms.OfType(Of T)().FirstOrDefault()
                                   ' Until a form of that type is open and visible, a tick does
                                   ' nothing and waits for the next one.
                                   If f Is Nothing OrElse Not f.Visible Then Exit Sub
                                   ' Stopped before the action, so the action runs once even if it
                                   ' opens another dialog or takes longer than a tick.
                                   reloj.Stop()
                                   accion(f)
                               End Sub
        reloj.Start()
        ' Returned so the caller can dispose it with Using. If no such form ever appears, it keeps
        ' ticking until then.
        Return reloj
    End Function

    ''' <summary>
    ''' Kept across cases like sembrado, so the client rows below are inserted only once per run of
    ''' the class.
    ''' </summary>
    Private Shared clienteAsignado As Boolean

    ''' <summary>Assigns the user client 9601 (DETALLEEMPLEADOS), with its centre, category and department.</summary>
    Private Shared Sub AsignarCliente()
        If Not clienteAsignado Then
            clienteAsignado = True
            ' A first request too: the new one takes MAX(IDPETCLI) + 1.
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO DETALLEEMPLEADOS (IDEMPLEADO, empresa, idcliente, idsubcliente, centro) VALUES ('1', '1', 9601, '1', '1');
                INSERT INTO EnlaceDptoCat (IDCATEGORIA, iddpto) VALUES (9602, 1);
                INSERT INTO PETICIONESCLIENTES (IDPETCLI, PCVALIDADO, PCCOMPLETADA) VALUES (9600, 'S', 'S')")
            ' In no3001: the client, its subclient 1, category 9602, and the fcentr row joining
            ' category, subclient and client for company 1, centre 1.
            Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcodigo, clcentro, CLNOMBRE) VALUES ('1', 9601, '1', 'CLIENTE P1');
                INSERT INTO cencli (cclempresa, cclcodigo, cclcentrocliente, cclcentro, CCLNOMBRE, cclbloqueado) VALUES (1, '9601', 1, '1', 'BANQUETES P1', 'N');
                INSERT INTO catego (cacodigo, canombre) VALUES (9602, 'CAMARERO P1');
                INSERT INTO fcentr (ftcategoria, ftcencli, ftcliente, ftempresa, ftcentro) VALUES ('9602', '1', '9601', '1', '1')")
        End If
    End Sub

    ''' <summary>Opens PeticionesCliente from its menu item for the user with client 9601 assigned to it.</summary>
    Private Shared Function AbrirPeticionesCliente() As PeticionesCliente
        AsignarCliente()
        Dim f = Abrir(Of PeticionesCliente)("VerPeticionesToolStripMenuItem1")
        ' Another part may have assigned the user a client too.
        If CInt(f.ComboBox1NPC.SelectedValue) <> 9601 Then f.ComboBox1NPC.SelectedValue = 9601
        Return f
    End Function

    <Fact>
    Public Sub PeticionesClienteCreaLaPeticionDelClienteYLaSolicita()
        Using m As New Mensajes With {.Respuesta = DialogResult.Yes}
            Dim f = AbrirPeticionesCliente()
            Try
                ' The request covers two days, 5 and 6 May.
                f.DateTimePicker1NPC.Value = New Date(2031, 5, 5) : f.DateTimePicker2NPC.Value = New Date(2031, 5, 6)
                ' 09:00 to 17:00 with 8 hours and 2 units.
                f.MaskedTextBox1NPC.Text = "0900" : f.MaskedTextBox2NPC.Text = "1700" : f.TextBox2NPC.Text = "8"
                f.CantidadNPC.Text = "2" : f.TextBox1NPC.Text = "BARRA P1"
                ' Clicking PictureBox2NPC saves the request in PETICIONESCLIENTES.
                Pulsar(f.PictureBox2NPC)
                Dim filas = Entorno.Ejecutar("PRIVAVIA", "SELECT IDPETCLI, PCHORAS, PCCANTIDAD, PCIDSUBCLIENTE, PCCATEGORIA, PCTIPOCAT, PCUBICACION, PCVALIDADO FROM PETICIONESCLIENTES WHERE PCIDCLIENTE = '9601' AND PCUBICACION = 'BARRA P1'")
                Assert.Equal(1, filas.Rows.Count)
                Dim fila = filas.Rows(0)
                ' Stored: 8 hours, 2 units, subclient 1, the category's name and type, the
                ' location, and PCVALIDADO 'N' until it is requested.
                Assert.Equal({"8", "2", "1", "CAMARERO P1", "1", "BARRA P1", "N"}, {CDec(fila("PCHORAS")).ToString("0"), CStr(fila("PCCANTIDAD")), CStr(fila("PCIDSUBCLIENTE")), CStr(fila("PCCATEGORIA")), CStr(fila("PCTIPOCAT")), CStr(fila("PCUBICACION")), CStr(fila("PCVALIDADO"))})
                Assert.Contains("petición guardada con éxito", m.Textos)
                ' Single fails unless the new request appears exactly once among the pending
                ' requests.
                Dim pendiente = f.DataGridViewPC.Rows.Cast(Of DataGridViewRow).Single(Function(r) CInt(r.Cells("IDPETCLI").Value) = CInt(fila("IDPETCLI")))
                f.DataGridViewPC.ClearSelection()
                pendiente.Selected = True
                ' The fields are emptied so the load below has to refill them from the selected
                ' request.
                f.TextBox1NPC.Text = "" : f.CantidadNPC.Text = ""
                ' Clicking PictureBox1NPC loads the selected request back into the form: client,
                ' subclient, category, location and quantity.
                Pulsar(f.PictureBox1NPC)
                Assert.Equal("CLIENTE P1|BANQUETES P1|CAMARERO P1|BARRA P1|2", String.Join("|", f.ComboBox1NPC.Text, f.ComboBox2NPC.Text, f.ComboBox3NPC.Text, f.TextBox1NPC.Text, f.CantidadNPC.Text))
                ' Clicking PictureBox4NPC requests the selected pending request. PCVALIDADO
                ' becomes 'S' and the request moves to the requested grid.
                Pulsar(f.PictureBox4NPC)
                Assert.Equal("S", Entorno.Ejecutar("PRIVAVIA", "SELECT PCVALIDADO FROM PETICIONESCLIENTES WHERE PCIDCLIENTE = '9601' AND PCUBICACION = 'BARRA P1'").Rows(0)(0))
                Assert.Contains("Peticiones solicitadas con exito", m.Textos)
                Assert.Contains(f.DataGridsolicitados.Rows.Cast(Of DataGridViewRow), Function(r) CInt(r.Cells("IDPETCLI").Value) = CInt(fila("IDPETCLI")))
                ' The request reaches RecepcionNuevaPeticion, which makes its presences.
                Dim recepcion = Abrir(Of RecepcionNuevaPeticion)("PeticionesDeLosClientesToolStripMenuItem")
                recepcion.DataGridViewPetCli.ClearSelection()
                recepcion.DataGridViewPetCli.Rows.Cast(Of DataGridViewRow).Single(Function(r) Not r.IsNewRow AndAlso CInt(r.Cells("IDPETCLI").Value) = CInt(fila("IDPETCLI"))).Selected = True
                recepcion.ComboBox4RNPE.Text = "TEMPORAL"
                ' 2 units over 2 days make 4 presences, each linked to the request by
                ' IDPETICIONCLIENTE.
                Pulsar(recepcion.PictureBox1)
                Assert.Equal(4, Entorno.Ejecutar("PRIVAVIA", "SELECT * FROM Restauracion WHERE IDPETICIONCLIENTE = @id", "@id", CStr(fila("IDPETCLI"))).Rows.Count)
                recepcion.Close()
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub PeticionesClienteRechazaHorasCortasHoraIncompletaYMasDeCincuenta()
        Using m As New Mensajes
            Dim f = AbrirPeticionesCliente()
            Try
                f.DateTimePicker1NPC.Value = New Date(2031, 5, 12) : f.DateTimePicker2NPC.Value = New Date(2031, 5, 12)
                ' 09:00 to 11:00 with 2 hours is below the 4-hour minimum.
                f.MaskedTextBox1NPC.Text = "0900" : f.MaskedTextBox2NPC.Text = "1100" : f.TextBox2NPC.Text = "2"
                Pulsar(f.PictureBox2NPC)
                ' An exit of only two digits is refused with its own message.
                f.MaskedTextBox2NPC.Text = "17" : f.TextBox2NPC.Text = "8"
                Pulsar(f.PictureBox2NPC)
                ' 51 units is over the limit of 50.
                f.MaskedTextBox2NPC.Text = "1700" : f.CantidadNPC.Text = "51"
                Pulsar(f.PictureBox2NPC)
                Assert.Equal({"Mínimo 4 horas", "LA HORA DEBE TENER 4 CIFRAS", "No se permiten mas de 50"}, m.Textos.ToArray())
                ' None of the three tries stored a row for that day.
                Assert.Empty(Entorno.Ejecutar("PRIVAVIA", "SELECT * FROM PETICIONESCLIENTES WHERE PCFECHAINICIO = @d", "@d", New Date(2031, 5, 12)).Rows)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub RecepcionProcesaLaPeticionSeleccionadaEnUnaPresenciaPorUnidadYDiaYLaCompleta()
        ' Request 9550: 2 units from 2 to 3 June, 09:00 to 15:00, location TERRAZA. It is
        ' validated ('S') but not completed ('N'), so the reception grid lists it.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO PETICIONESCLIENTES (IDPETCLI, PCIDPADRE2, PCTIPOCONTRATO, PCVALIDADO, PCCOMPLETADA, PCIDEMP, PCTIPOCAT, PCCANTIDAD, PCFECHAINICIO, PCFECHAFIN,
            PCHORAENTRADA, PCHORASALIDA, PCHORAS, PCIDCLIENTE, PCIDSUBCLIENTE, PCEMPRESA, PCCENTRO, PCIDCATEGORIA, PCLIENTE, PCSUBCLIENTE, PCCATEGORIA, PCUBICACION, PCIMPREVISTO, PCTIPOCONTRATOSG)
            VALUES (9550, '9550', 'C', 'S', 'N', '1', 1, 2, @ini, @fin, '09:00', '15:00', 6, '9551', '1', '1', '1', '12', 'RECEPCION P1', 'SALA', 'CAMARERO', 'TERRAZA', 'N', 'TEMPORAL')",
            "@ini", New Date(2031, 6, 2), "@fin", New Date(2031, 6, 3))
        Using m As New Mensajes With {.Respuesta = DialogResult.Yes}
            Dim f = Abrir(Of RecepcionNuevaPeticion)("PeticionesDeLosClientesToolStripMenuItem")
            Try
                Dim ids = Function() f.DataGridViewPetCli.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CInt(r.Cells("IDPETCLI").Value)).ToList()
                Assert.Contains(9550, ids())
                ' The contract type combo is set before the click, like the user does.
                f.ComboBox4RNPE.Text = "TEMPORAL"
                f.DataGridViewPetCli.ClearSelection()
                ' IndexOf works because the ids list follows the grid's row order, new row
                ' excluded.
                f.DataGridViewPetCli.Rows(ids().IndexOf(9550)).Selected = True
                ' Clicking PictureBox1 processes the selected request.
                Pulsar(f.PictureBox1)
                Dim creadas = Entorno.Ejecutar("PRIVAVIA", "SELECT FECHAINICIO, TIPOCONTRATO, SALON, RECIBIDOPOR FROM Restauracion WHERE IDPETICIONCLIENTE = '9550' ORDER BY FECHAINICIO")
                ' One presence per unit and day: two on 2 June and two on 3 June.
                Assert.Equal({New Date(2031, 6, 2), New Date(2031, 6, 2), New Date(2031, 6, 3), New Date(2031, 6, 3)}, creadas.Rows.Cast(Of DataRow).Select(Function(r) CDate(r(0))).ToArray())
                ' Each presence is stored as PRESENCIA SIN, with the request's location as SALON
                ' and the signed-in user as RECIBIDOPOR.
                Assert.All(creadas.Rows.Cast(Of DataRow), Sub(r) Assert.Equal({"PRESENCIA SIN", "TERRAZA", "admin"}, {CStr(r(1)), CStr(r(2)), CStr(r(3))}))
                ' The request is marked completed ('S'), which also takes it off the reception
                ' grid.
                Assert.Equal("S", Entorno.Ejecutar("PRIVAVIA", "SELECT PCCOMPLETADA FROM PETICIONESCLIENTES WHERE IDPETCLI = 9550").Rows(0)(0))
                Assert.Contains("Se han creado 4", m.Textos)
                Assert.DoesNotContain(9550, ids())
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub VerPeticionesETTConfirmaTodasLasPresenciasDeLaPeticion()
        Dim dia = New Date(2031, 4, 16)
        ' Two shifts of one request: 9412 has IDPADRE 9411, the first row's ID. Both rows have
        ' worker 77 and are unconfirmed.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO Restauracion (ID, IDPADRE, NEXO, IDDPTO, EMPRESA, CENTRO, FECHAINICIO, FECHAFIN, HORAENTRADA, IDCLIENTE, CLIENTE, IDTRABAJADOR, TRABAJADOR, TIPOCONTRATO, CONFIRMADO, horas) VALUES " &
                         "(9411, 9411, 9411, '1', '1', '1', @d, @d, '09:00', 9411, 'CONFIRMA P1', 77, 'SANZ P1', 'EVENTUAL', 'N', 8), (9412, 9411, 9411, '1', '1', '1', @d, @d, '16:00', 9411, 'CONFIRMA P1', 77, 'SANZ P1', 'EVENTUAL', 'N', 8)", "@d", dia)
        Using m As New Mensajes With {.Respuesta = DialogResult.Yes}
            Dim f = BuscarETT(dia)
            Try
                ' A click on column 4 of the parent row confirms it.
                PulsarCelda(f.DataGridView1VPETT, 9411, 4)
                Dim filas = Entorno.Ejecutar("PRIVAVIA", "SELECT CONFIRMADO, OBSERVACIONPEDAL FROM Restauracion WHERE IDPADRE = 9411")
                ' Both rows of the request are confirmed, each with OBSERVACIONPEDAL 'L'.
                Assert.All(filas.Rows.Cast(Of DataRow), Sub(r) Assert.Equal({"S", "L"}, {CStr(r(0)), CStr(r(1))}))
                Assert.Equal({"Trabajador confirmado"}, m.Textos.ToArray())
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub VerPeticionesETTNoConfirmaSinTrabajadorNiConContratoNiTocaLaCancelada()
        Dim dia = New Date(2031, 4, 17)
        ' Each row has one obstacle: 9421 has worker 0 and an empty name, 9422 has CONTRATO 5, and
        ' 9423 has ESTADO 'P'.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO Restauracion (ID, IDPADRE, NEXO, IDDPTO, EMPRESA, CENTRO, FECHAINICIO, FECHAFIN, IDCLIENTE, IDTRABAJADOR, TRABAJADOR, CONTRATO, ESTADO, TIPOCONTRATO, CONFIRMADO, horas) VALUES " &
                         "(9421, 9421, 9421, '1', '1', '1', @d, @d, 9421, 0, '', NULL, NULL, 'EVENTUAL', 'N', 8), (9422, 9422, 9422, '1', '1', '1', @d, @d, 9421, 78, 'MORA P1', 5, NULL, 'EVENTUAL', 'N', 8), " &
                         "(9423, 9423, 9423, '1', '1', '1', @d, @d, 9421, 78, 'MORA P1', NULL, 'P', 'EVENTUAL', 'N', 8)", "@d", dia)
        Using m As New Mensajes With {.Respuesta = DialogResult.Yes}
            Dim f = BuscarETT(dia)
            Try
                ' Column 4 on the first two rows and column 1 on the third, each answered with its
                ' own message in that order.
                PulsarCelda(f.DataGridView1VPETT, 9421, 4)
                PulsarCelda(f.DataGridView1VPETT, 9422, 4)
                PulsarCelda(f.DataGridView1VPETT, 9423, 1)
                Assert.Equal({"Falta el trabajador", "Ya tiene contrato, no se puede modificar", "Esta cancelado, no se puede tocar"}, m.Textos.ToArray())
                ' Every row of the client is still CONFIRMADO 'N'.
                Assert.Empty(Entorno.Ejecutar("PRIVAVIA", "SELECT * FROM Restauracion WHERE IDCLIENTE = 9421 AND CONFIRMADO <> 'N'").Rows)
                ' Column 1 on the blocked row does not open ModificarPeticion.
                Assert.False(Application.OpenForms.OfType(Of ModificarPeticion)().Any())
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub VerPeticionesETTCancelaLaPeticionYPasaSusDiariosAPresenciasSinCubrir()
        Dim dia = New Date(2031, 4, 18)
        ' 9431 is the request. 9432 is a confirmed DIARIO DE CONTRATO row with IDPADRE 9431. Both
        ' have worker 78.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO Restauracion (ID, IDPADRE, NEXO, IDDPTO, EMPRESA, CENTRO, FECHAINICIO, FECHAFIN, IDCLIENTE, IDTRABAJADOR, TRABAJADOR, TIPOCONTRATO, CONFIRMADO, horas) VALUES " &
                         "(9431, 9431, 9431, '1', '1', '1', @d, @d, 9431, 78, 'MORA P1', 'EVENTUAL', 'N', 8), (9432, 9431, 9431, '1', '1', '1', @d, @d, 9431, 78, 'MORA P1', 'DIARIO DE CONTRATO', 'S', 8)", "@d", dia)
        Using m As New Mensajes With {.Respuesta = DialogResult.Yes}
            Dim f = BuscarETT(dia)
            Try
                ' A click on column 2 of the request cancels it.
                PulsarCelda(f.DataGridView1VPETT, 9431, 2)
                Assert.Equal("C", Entorno.Ejecutar("PRIVAVIA", "SELECT ESTADO FROM Restauracion WHERE ID = 9431").Rows(0)(0))
                Dim diario = Entorno.Ejecutar("PRIVAVIA", "SELECT TIPOCONTRATO, IDTRABAJADOR, ESTADO FROM Restauracion WHERE ID = 9432").Rows(0)
                ' The daily row becomes an uncovered presence: TIPOCONTRATO PRESENCIA SIN, with
                ' worker and ESTADO cleared.
                Assert.Equal("PRESENCIA SIN", diario("TIPOCONTRATO"))
                Assert.True(IsDBNull(diario("IDTRABAJADOR")) AndAlso IsDBNull(diario("ESTADO")))
                ' The cancel is logged once in MODIFPETICIONES under the user admin.
                Assert.Equal(1, Entorno.Ejecutar("PRIVAVIA", "SELECT * FROM MODIFPETICIONES WHERE IDPETICION = 9431 AND USUARIO = 'admin'").Rows.Count)
                Assert.Equal("Contrato eliminado y presencia enviadas a presencias sin cubrir", m.Textos.Last())
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ModificarPeticionDesdeElGridCortaLaFechaFinYAvisaAlGestor()
        Dim dia = New Date(2031, 4, 23)
        ' Two confirmed and accounted ('S') requests with CONTRATO 0, each ending two days after
        ' it starts.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO Restauracion (ID, IDPADRE, NEXO, IDDPTO, EMPRESA, CENTRO, FECHAINICIO, FECHAFIN, HORAENTRADA, HORASALIDA, IDCLIENTE, CLIENTE, IDTRABAJADOR, TRABAJADOR, CONTRATO, TIPOCONTRATO, CONFIRMADO, CONTABILIZADA, horas) VALUES " &
                         "(9441, 9441, 9441, '1', '1', '1', @d, @f, '09:00', '17:00', 9441, 'MODIFICA P1', 79, 'VEGA P1', 0, 'EVENTUAL', 'S', 'S', 8), " &
                         "(9442, 9442, 9442, '1', '1', '1', @d, @f, '10:00', '18:00', 9442, 'OTRA P1', 80, 'LUNA P1', 0, 'EXTRA', 'S', 'S', 8)", "@d", dia, "@f", dia.AddDays(2))
        Using m As New Mensajes With {.Respuesta = DialogResult.Yes}
            Dim f = BuscarETT(dia)
            Dim cliente As String = Nothing
            ' ModificarPeticion is modal, so its fields are set from a timer armed before the
            ' click that opens it.
            Using AlAbrirse(Of ModificarPeticion)(Sub(d)
                                                      ' The dialog's client box and contract combo are
                                                      ' captured to show they hold the clicked request's
                                                      ' values.
                                                      cliente = d.TextBox8.Text & "|" & d.ComboBox1.Text
                                                      ' The end date moves to 24 April, one day before the
                                                      ' seeded end of the 25th.
                                                      d.DateTimePicker2mc.Value = dia.AddDays(1)
                                                      d.Button2.PerformClick()
                                                  End Sub)
                Try
                    PulsarCelda(f.DataGridView1VPETT, 9441, 1)
                        Assert.Equal("9441 MODIFICA P1|EVENTUAL", cliente)
                    Dim fila = Entorno.Ejecutar("PRIVAVIA", "SELECT FECHAFIN, CONTABILIZADA FROM Restauracion WHERE ID = 9441").Rows(0)
                    ' The new end is stored, and CONTABILIZADA drops back to 'N'.
                    Assert.Equal(dia.AddDays(1), CDate(fila(0)))
                    Assert.Equal("N", fila(1))
                    ' A 'SOLICITAR MODIFICACION' row for the request is logged in MODIFPETICIONES.
                    Assert.Equal(1, Entorno.Ejecutar("PRIVAVIA", "SELECT * FROM MODIFPETICIONES WHERE IDPETICION = 9441 AND MODIFICACION = 'SOLICITAR MODIFICACION'").Rows.Count)
                    ' The manager's task in AGENDA2 names the request and shows the new end date
                    ' as dd/MM/yyyy.
                    Assert.Contains("Fecha fin Nueva: 24/04/2031", CStr(Entorno.Ejecutar("PRIVAVIA", "SELECT AG2OBSERVACION FROM AGENDA2 WHERE AG2OBSERVACION LIKE '%petición: 9441%'").Rows(0)(0)))
                    Assert.Equal({"Tarea enviada al gestor con exito."}, m.Textos.ToArray())
                    ' After the save the main window and the screen answer again, and the next request opens the dialog with its own values.
                    Assert.True(menu.Enabled AndAlso f.Enabled)
                    Using AlAbrirse(Of ModificarPeticion)(Sub(d)
                                                              cliente = d.TextBox8.Text & "|" & d.ComboBox1.Text
                                                              d.Button4.PerformClick()
                                                          End Sub)
                        ' This time the dialog is left with Button4 rather than Button2; only the
                        ' values it opened with are checked.
                        PulsarCelda(f.DataGridView1VPETT, 9442, 1)
                    End Using
                    Assert.Equal("9442 OTRA P1|EXTRA", cliente)
                    Assert.True(menu.Enabled AndAlso f.Enabled)
                Finally
                    f.Close()
                End Try
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub PresenciasSinCubrirCubreLaPresenciaConElTrabajadorElegido()
        Dim dia = New Date(2031, 7, 8)
        ' An uncovered presence (PRESENCIA SIN) with BBDD '1', no worker yet, and its time and
        ' client fields filled.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO Restauracion (ID, IDPADRE, NEXO, EMPRESA, CENTRO, FECHAINICIO, FECHAFIN, HORAENTRADA, HORASALIDA, horas, TIPOCONTRATO, BBDD, IDDPTO, IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, CLIENTE, SUBCLIENTE, CATEGORIA, PEDIDOPOR) VALUES " &
                         "(9801, 9801, 9801, '1', '1', @d, @d, '10:00', '16:00', 6, 'PRESENCIA SIN', '1', '3', 9801, '1', '12', 'PISOS P1', 'PLANTA', 'CAMARERA PISOS', 'JEFA P1')", "@d", dia)
        Using m As New Mensajes With {.Respuesta = DialogResult.Yes}
            Dim f = Abrir(Of PresenciasSinCubrirPisos)("PresenciasSinCubrirToolStripMenuItem")
            ' What PonTrabajadorPC hands back when a worker is picked in it.
            Using AlAbrirse(Of PonTrabajadorPC)(Sub(d)
                                                    AsignacionVariables.SYDANIATraPC = "4242" : AsignacionVariables.NomTraPC = "LOPEZ P1"
                                                    d.Close()
                                                    AsignacionVariables.VarDeVuelta = 1
                                                End Sub)
                Try
                    ' SelectedItem, not Text, so the combo's selection change handler runs for
                    ' Madrid.
                    f.ComboBox2VPETTSC.SelectedItem = "Madrid"
                    f.DateTimePicker1VPETTSC.Value = dia : f.DateTimePicker2VPETTSC.Value = dia
                    f.Button1VPETTSC.PerformClick()
                    ' Ticking Selpc picks this presence for the cover button below.
                    f.DataGridView1VPETTSC.Rows.Cast(Of DataGridViewRow).Single(Function(r) CInt(r.Cells("ID").Value) = 9801).Cells("Selpc").Value = True
                    ' Button1PRESC opens PonTrabajadorPC. The timer above sets the picked worker
                    ' and closes it.
                    f.Button1PRESC.PerformClick()
                    Dim cubierta = Entorno.Ejecutar("PRIVAVIA", "SELECT TIPOCONTRATO, IDTRABAJADOR, TRABAJADOR, CONFIRMADO, NEXO FROM Restauracion WHERE ID = 9801").Rows(0)
                    ' The presence becomes a confirmed DIARIO DE CONTRATO with the worker from
                    ' AsignacionVariables.
                    Assert.Equal({"DIARIO DE CONTRATO", "4242", "LOPEZ P1", "S"}, {CStr(cubierta(0)), CStr(cubierta(1)), CStr(cubierta(2)), CStr(cubierta(3))})
                    ' A separate DIARIO row shares the presence's NEXO: exactly one, with the same
                    ' worker and starting on the presence's day.
                    Dim contrato = Entorno.Ejecutar("PRIVAVIA", "SELECT IDTRABAJADOR, FECHAINICIO FROM Restauracion WHERE TIPOCONTRATO = 'DIARIO' AND NEXO = @n", "@n", cubierta(4))
                    Assert.Equal(1, contrato.Rows.Count)
                    ' Both sides are formatted with the current culture, so the comparison holds
                    ' whatever the date format.
                    Assert.Equal({"4242", dia.ToString()}, {CStr(contrato.Rows(0)(0)), CDate(contrato.Rows(0)(1)).ToString()})
                Finally
                    f.Close()
                End Try
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub PresenciasSinCubrirDeDosTrabajadoresHaceElContratoAlElegido()
        ' Two presences of one client on consecutive days, each already naming a different worker.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO Restauracion (ID, IDPADRE, NEXO, EMPRESA, CENTRO, FECHAINICIO, FECHAFIN, HORAENTRADA, HORASALIDA, horas, TIPOCONTRATO, BBDD, IDDPTO, IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, CLIENTE, SUBCLIENTE, CATEGORIA, PEDIDOPOR, IDTRABAJADOR, TRABAJADOR) VALUES " &
                         "(40201, 40201, 40201, '1', '1', @d1, @d1, '10:00', '16:00', 6, 'PRESENCIA SIN', '1', '3', 40201, '1', '12', 'PISOS G2', 'PLANTA', 'CAMARERA PISOS', 'JEFA G2', '40211', 'GOMEZ G2'), " &
                         "(40202, 40202, 40202, '1', '1', @d2, @d2, '10:00', '16:00', 6, 'PRESENCIA SIN', '1', '3', 40201, '1', '12', 'PISOS G2', 'PLANTA', 'CAMARERA PISOS', 'JEFA G2', '40212', 'RUIZ G2')", "@d1", New Date(2031, 7, 21), "@d2", New Date(2031, 7, 22))
        Using m As New Mensajes With {.Respuesta = DialogResult.Yes}
            Dim f = Abrir(Of PresenciasSinCubrirPisos)("PresenciasSinCubrirToolStripMenuItem")
            ' The worker of the second row is the one picked in SelecTrabajador.
            Using AlAbrirse(Of SelecTrabajador)(Sub(d)
                                                    AsignacionVariables.IDSelecPSC = "40212" : AsignacionVariables.NomSelecPSC = "RUIZ G2"
                                                    d.Close()
                                                End Sub)
                Try
                    f.ComboBox2VPETTSC.SelectedItem = "Madrid"
                    f.DateTimePicker1VPETTSC.Value = New Date(2031, 7, 21) : f.DateTimePicker2VPETTSC.Value = New Date(2031, 7, 22)
                    f.Button1VPETTSC.PerformClick()
                    ' The ID cells are compared as text, so the ticks work whatever type the
                    ' column holds.
                    For Each r In f.DataGridView1VPETTSC.Rows.Cast(Of DataGridViewRow).Where(Function(x) {"40201", "40202"}.Contains(Convert.ToString(x.Cells("ID").Value)))
                        r.Cells("Selpc").Value = True
                    Next
                    ' Covering two presences with different workers opens SelecTrabajador, which
                    ' the timer answers.
                    f.Button1PRESC.PerformClick()
                    ' All rows that share 40201's NEXO, ordered by ID.
                    Dim contrato = Entorno.Ejecutar("PRIVAVIA", "SELECT TIPOCONTRATO, IDTRABAJADOR FROM Restauracion WHERE NEXO = (SELECT NEXO FROM Restauracion WHERE ID = 40201) ORDER BY ID")
                    ' Both presences now carry worker 40212, and a single DIARIO contract for him
                    ' is added, with the highest ID of the three.
                    Assert.Equal({"DIARIO DE CONTRATO 40212", "DIARIO DE CONTRATO 40212", "DIARIO 40212"}, contrato.Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & r(1)).ToArray())
                Finally
                    f.Close()
                End Try
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ExportarParteNorviviaEscribeLosDiariosConfirmadosDelSubclienteYLosMarcaImpresos()
        Dim dia = New Date(2031, 8, 12)
        ' Client 658 with two subclients, 8 and 7, in company 1, centre 1.
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcodigo, clcentro, CLNOMBRE) VALUES ('1', 658, '1', 'NORVIVIA P1');
            INSERT INTO cencli (cclempresa, cclcodigo, cclcentrocliente, cclcentro, CCLNOMBRE) VALUES (1, '658', 8, '1', 'BODAS P1'), (1, '658', 7, '1', 'EVENTOS P1')")
        ' Both rows are in subclient 7 on the same day; only CONFIRMADO differs.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO Restauracion (ID, IDPADRE, NEXO, DEPARTAMENTO, FECHAINICIO, CONFIRMADO, ESTADO, IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, CATEGORIA, TIPOCONTRATO, TRABAJADOR, HORAENTRADA, HORASALIDA, horas, SALON, SUBCLIENTE) VALUES " &
                         "(9851, 9851, 9851, 'Restauracion', @d, 'S', 'L', 658, '7', '12', 'CAMARERO', 'DIARIO DE CONTRATO', 'RUIZ P1', '09:00', '15:00', 6, 'SALON NORTE', 'EVENTOS P1'), " &
                         "(9852, 9852, 9852, 'Restauracion', @d, 'N', 'L', 658, '7', '12', 'CAMARERO', 'DIARIO DE CONTRATO', 'SIN CONFIRMAR P1', '09:00', '15:00', 6, 'SALON NORTE', 'EVENTOS P1')", "@d", dia)
        Dim carpeta = IO.Path.Combine(Entorno.Compartida, "datos", "shercocap", "restauracion", "@")
        IO.Directory.CreateDirectory(carpeta)
        Using m As New Mensajes
            Dim f = Abrir(Of ExportarParteNorvivia)("NORVIVIAToolStripMenuItem")
            f.ComboBox6CPRIU.SelectedItem = "Restauracion"
            f.DateTimePicker1CPRIU.Value = dia
            ' Mono keeps the first subclient selected after the load sets the combo's text, so picking that one raises no change: the other is picked first.
            f.ComboBox1CPRIU.SelectedValue = 8 : f.ComboBox1CPRIU.SelectedValue = 7
            ' With CheckBox1CPRIU checked, the exported rows are marked printed.
            f.CheckBox1CPRIU.Checked = True
            f.Button1CPRIU.PerformClick()
            Assert.Equal({"Exportacion realizada con exito"}, m.Textos.ToArray())
        End Using
        ' The file name carries the subclient's name and the day as dd MM yyyy.
        Dim hoja = IO.File.ReadAllText(IO.Path.Combine(carpeta, "PETICION NORVIVIA EVENTOS P1 12 08 2031.xlsx"))
        Assert.Contains("RUIZ P1", hoja)
        Assert.DoesNotContain("SIN CONFIRMAR P1", hoja)
        ' Only the confirmed row is marked printed.
        Assert.Equal({9851}, Entorno.Ejecutar("PRIVAVIA", "SELECT ID FROM Restauracion WHERE impreso = '@' AND IDCLIENTE = 658").Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))).ToArray())
    End Sub

    <Fact>
    Public Sub ResponsablesPideElClienteYGuardaAltasYBajas()
        ' The client already has two responsibles.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESPONSABLES (Id, IDCENTRO, idcliente, IDEMPRESA, RESPONSABLE) VALUES (9901, '901', 9901, '1', 'ANA'), (9902, '901', 9901, '1', 'LUIS')")
        Using m As New Mensajes
            Dim f = Abrir(Of Responsables)("GestionResponsablesToolStripMenuItem")
            Try
                ' Guardar before any search is refused with the first message.
                f.ButtonGuardar.PerformClick()
                ' Buscar with company, centre and client all empty is refused with the second
                ' message.
                f.ButtonBuscar.PerformClick()
                f.TextBoxEmpresa.Text = "1" : f.TextBoxCentro.Text = "901" : f.TextBoxCliente.Text = "9901"
                f.ButtonBuscar.PerformClick()
                Dim g = f.DataGridView1
                Assert.Equal({"ANA", "LUIS"}, Textos(g, "RESPONSABLE"))
                ' LUIS deleted with the Delete key, two people typed into the grid's new row and a new row left blank.
                g.CurrentCell = g.Rows(1).Cells("RESPONSABLE") : g.ClearSelection() : g.Rows(1).Selected = True
                ' ProcessDeleteKey is the grid's own handling of the Delete key, so the selected
                ' row is removed as by the key.
                GetType(DataGridView).GetMethod("ProcessDeleteKey", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(g, {Keys.Delete})
                Teclear(g, g.NewRowIndex, "RESPONSABLE", "marta") : Intro(g)
                Teclear(g, g.NewRowIndex, "RESPONSABLE", "jose luis") : g.CurrentCell = g.Rows(0).Cells("RESPONSABLE")
                ' A single space counts as blank, so this new row is not stored.
                Teclear(g, g.NewRowIndex, "RESPONSABLE", " ") : Intro(g)
                f.ButtonGuardar.PerformClick()
                Dim filas = Entorno.Ejecutar("PRIVAVIA", "SELECT RESPONSABLE FROM RESPONSABLES WHERE idcliente = 9901 AND IDEMPRESA = '1' AND IDCENTRO = '901' ORDER BY RESPONSABLE")
                ' LUIS is gone, and the typed names are stored in capitals.
                Assert.Equal({"ANA", "JOSE LUIS", "MARTA"}, filas.Rows.Cast(Of DataRow).Select(Function(r) Convert.ToString(r(0))).ToArray())
                Assert.Equal({"ANA", "JOSE LUIS", "MARTA"}, Textos(g, "RESPONSABLE"))
                ' Exactly the two refusals and one save message, in that order.
                Assert.Equal({"Busca primero el cliente", "Falta la empresa, el centro o el cliente", "Cambios guardados"}, m.Textos.ToArray())
            Finally
                f.Close()
            End Try
        End Using
    End Sub
    <Fact>
    Public Sub ImortarPedidoCreaUnDiarioPorUnidadDeCadaLineaDelPedidoDeExcel()
        ' Mono reads the job's C:\Dallaren\pedido.xlsx as the relative path C:/Dallaren/pedido.xlsx.
        Dim carpeta = IO.Path.Combine(IO.Path.GetTempPath(), "p1-pedido-" & Entorno.Puerto)
        ' The "C:" and "Dallaren" folders are made inside it, so the job's path resolves to this
        ' file once it is the current directory.
        IO.Directory.CreateDirectory(IO.Path.Combine(carpeta, "C:", "Dallaren"))
        ' The sheet as text: a "#DATOS" line, then a header, then one order line per row, with ';'
        ' between columns.
        IO.File.WriteAllText(IO.Path.Combine(carpeta, "C:", "Dallaren", "pedido.xlsx"), "#DATOS" & vbCrLf &
            "FECHA;;FACTURAR;FUNCIONES;CANTIDAD;ENTRADA;HORAS;;SERVICIO;DIMENSION;SALON;EVENTO" & vbCrLf &
            "2031-09-03;;FACT P1;CAMARERO;2;900;8;;COMIDA;100;SALON P1;BODA P1" & vbCrLf)
        Dim antes = Environment.CurrentDirectory
        ' Switched so the relative path lands in the temp folder. It is restored in Finally so
        ' later cases keep their own current directory.
        Environment.CurrentDirectory = carpeta
        Try
            Using m As New Mensajes
                ' Nothing in the program opens this screen: it is shown as a form of its own.
                Dim f As New ImortarPedido
                f.Show()
                f.ComboBox6.SelectedItem = "Restauracion"
                f.TextBox5.Text = "JEFE P1"
                f.Button1.PerformClick()
                ' The one line asks for quantity 2, which gives two requests.
                Assert.Equal({"2 Peticiones importadas"}, m.Textos.ToArray())
            End Using
        Finally
            Environment.CurrentDirectory = antes
        End Try
        Dim filas = Entorno.Ejecutar("PRIVAVIA", "SELECT FECHAINICIO, HORAENTRADA, HORASALIDA, CATEGORIA, IDCLIENTE, SALON, TIPOCONTRATO, departamento, horas FROM Restauracion WHERE pedidopor = 'JEFE P1'")
        Assert.Equal(2, filas.Rows.Count)
        Assert.All(filas.Rows.Cast(Of DataRow), Sub(r)
                                                     Assert.Equal(New Date(2031, 9, 3), CDate(r(0)))
                                                     ' The line's ENTRADA 900 becomes 09:00 and 8 HORAS
                                                     ' end it at 17:00. SALON joins SERVICIO, SALON and
                                                     ' EVENTO with '/'. Every row gets category CAMARER@,
                                                     ' client 267, type DIARIO and department
                                                     ' Restauracion.
                                                     Assert.Equal({"09:00", "17:00", "CAMARER@", "267", "COMIDA/SALON P1/BODA P1", "DIARIO", "Restauracion", "8"}, {CStr(r(1)), CStr(r(2)), CStr(r(3)), CStr(r(4)), CStr(r(5)), CStr(r(6)), CStr(r(7)), CDec(r(8)).ToString("0")})
                                                 End Sub)
    End Sub

    <Fact>
    Public Sub HacerPeticionesFDPideEnNet4UnaPeticionPorTurnoYAsignaAlTrabajador()
        ' In no3001: a category with its CNO and occupation, its salary group and risk R1 with
        ' that risk's text, the fcentr salary row, worker 9961 with trfijodiscontinuo 'N', and an
        ' existing peticion 99600 in company 1, centre 1.
        Entorno.Ejecutar("no3001", "INSERT INTO catego (cacodigo, canombre, cacno, caocupa) VALUES (9961, 'COCINERO FD', '5120', 'OC1');
            INSERT INTO datcatcon (dcccategoria, dccgrutar, dccriesgolab) VALUES (9961, '7', 'R1');
            INSERT INTO riesgolab (ricodigo, ritexto) VALUES ('R1', 'CORTES');
            INSERT INTO fcentr (ftcategoria, ftcencli, ftcliente, ftempresa, ftcentro, ftcatesalario) VALUES ('9961', '2', '9961', '1', '1', 'S3');
            INSERT INTO trabajador (trtrabajador, trcodigo, trempresa, trfijodiscontinuo) VALUES (9961, 99610, '1', 'N');
            INSERT INTO peticion (ptcempresa, ptccentro, ptccodigo) VALUES (1, 1, 99600)")
        ' The shift is in HORAENTRADA2 and HORASALIDA2 on 2 April 2022, with SALON COCINA and
        ' GRUPO BANQUETE.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO Restauracion (ID, IDPADRE, NEXO, EMPRESA, CENTRO, IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, IDTRABAJADOR, FECHAINICIO, HORAENTRADA2, HORASALIDA2, horas2, TIPOCONTRATO, SALON, GRUPO) VALUES " &
                         "(9961, 9961, 9961, '1', '1', 9961, '2', 9961, 9961, @d, '08:00', '14:00', 6, 'EVENTUAL', 'COCINA', 'BANQUETE')", "@d", New Date(2022, 4, 2))
        Using m As New Mensajes
            Dim f = Abrir(Of HacerPeticionesFD)("PeticionesFDToolStripMenuItem")
            Try
                ' Button1 runs the job, which ends with the single message Fin.
                f.Button1.PerformClick()
                Assert.Equal({"Fin"}, m.Textos.ToArray())
            Finally
                f.Close()
            End Try
        End Using
        Dim peticion = Entorno.Ejecutar("no3001", "SELECT ptccodigo, ptccliente, ptccencli, ptcfuncion, ptctxtsupuesto, ptctxtriesgo, ptchordes1, ptchorhas1 FROM peticion WHERE ptccliente = '9961'")
        Assert.Equal(1, peticion.Rows.Count)
        Dim p = peticion.Rows(0)
        ' The new peticion is 99601, one above the seeded 99600. Its function text joins the day
        ' and the shift times. Its supposed-work text joins SALON and GRUPO with " / ". Its risk
        ' text comes from riesgolab. The times are written with a dot, as 08.00 and 14.00.
        Assert.Equal({"99601", "2", "02/04/2022 de 08:00 hasta 14:00", "COCINA / BANQUETE", "CORTES", "08.00", "14.00"}, {CStr(p(0)), CStr(p(2)), CStr(p(3)), CStr(p(4)), CStr(p(5)), CStr(p(6)), CStr(p(7))})
        ' The job sets the worker's trfijodiscontinuo to 'S'.
        Assert.Equal("S", Entorno.Ejecutar("no3001", "SELECT trfijodiscontinuo FROM trabajador WHERE trtrabajador = 9961").Rows(0)(0))
        Dim asignacion = Entorno.Ejecutar("no3001", "SELECT asgpeticion, asgcandidato, asgestado FROM asignaciones WHERE asgtrabajador = 9961").Rows(0)
        ' The assignment links the new peticion to candidate 99610, the worker's trcodigo, in
        ' state 'A'.
        Assert.Equal({"99601", "99610", "A"}, {CStr(asignacion(0)), CStr(asignacion(1)), CStr(asignacion(2))})
    End Sub

    <Fact>
    Public Sub VerificarPeticionesListaLosDiariosDelClienteYLosDaTodosPorRecibidos()
        Dim dia = New Date(2031, 10, 7)
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcodigo, clcentro, CLNOMBRE, CLBLOQUEADO) VALUES ('1', 9971, '1', 'VERIFICA P1', 'N');
            INSERT INTO cencli (cclempresa, cclcodigo, cclcentrocliente, cclcentro, CCLNOMBRE, cclbloqueado) VALUES (1, '9971', 2, '1', 'SALA P1', 'N')")
        ' 9971 and 9972 are DIARIO DE CONTRATO rows. 9973 is an EVENTUAL row of the same client
        ' and subclient.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO Restauracion (ID, IDPADRE, NEXO, EMPRESA, CENTRO, IDCLIENTE, IDSUBCLIENTE, CLIENTE, SUBCLIENTE, TRABAJADOR, IDTRABAJADOR, FECHAINICIO, FECHAFIN, HORAENTRADA2, HORASALIDA2, horas2, TIPOCONTRATO, departamento) VALUES " &
                         "(9971, 9971, 9971, '1', '1', 9971, '2', 'VERIFICA P1', 'SALA P1', 'ROJO P1', 91, @d, @d, '09:00', '15:00', 6, 'DIARIO DE CONTRATO', 'Restauracion'), " &
                         "(9972, 9972, 9972, '1', '1', 9971, '2', 'VERIFICA P1', 'SALA P1', 'AZUL P1', 92, @d, @d, '10:00', '16:00', 6, 'DIARIO DE CONTRATO', 'Restauracion'), " &
                         "(9973, 9973, 9973, '1', '1', 9971, '2', 'VERIFICA P1', 'SALA P1', 'SIN CONTRATO P1', 93, @d, @d, '10:00', '16:00', 6, 'EVENTUAL', 'Restauracion')", "@d", dia)
        Using m As New Mensajes With {.Respuesta = DialogResult.Yes}
            Dim f = Abrir(Of VerificarPeticiones)("ControlPartesToolStripMenuItem")
            Try
                f.ComboBox5VPADM.SelectedItem = "Madrid"
                f.DateTimePicker1VPADM.Value = dia : f.DateTimePicker2VPADM.Value = dia
                ' Button3VPADM loads the clients of the chosen centre and days, so the client
                ' combo can then take 9971.
                f.Button3VPADM.PerformClick()
                f.ComboBox4VPADM.SelectedValue = 9971
                f.Button1VPADM.PerformClick()
                Dim ids = f.DataGridView1VPADM.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CInt(r.Cells("id").Value)).OrderBy(Function(i) i).ToArray()
                ' Only the two daily contract rows are listed; the EVENTUAL 9973 is left out.
                Assert.Equal({9971, 9972}, ids)
                f.ComboBox3VPADM.SelectedValue = 2
                ' Button2VPADM marks the listed rows as received for subclient 2, after the Yes
                ' answer.
                f.Button2VPADM.PerformClick()
                ' The first collected message is left out of the check. The rest is the single
                ' confirmation.
                Assert.Equal({"Todos recibidos"}, m.Textos.Skip(1).ToArray())
            Finally
                f.Close()
            End Try
        End Using
        ' Both listed rows now have PARTEPENDIENTE 'N'.
        Dim recibidas = Entorno.Ejecutar("PRIVAVIA", "SELECT ID FROM Restauracion WHERE IDCLIENTE = 9971 AND PARTEPENDIENTE = 'N' ORDER BY ID")
        Assert.Equal({9971, 9972}, recibidas.Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))).ToArray())
    End Sub

    <Fact>
    Public Sub VerificarPeticionesSinSubclienteBuscaTodosYConTodosLosClientesLosDaPorRecibidos()
        Dim dia = New Date(2035, 5, 5)
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcodigo, clcentro, CLNOMBRE, CLBLOQUEADO) VALUES ('1', 5101, '1', 'VERIFICA G5', 'N');
            INSERT INTO cencli (cclempresa, cclcodigo, cclcentrocliente, cclcentro, CCLNOMBRE, cclbloqueado) VALUES (1, '5101', 2, '1', 'SALA DOS G5', 'N'), (1, '5101', 3, '1', 'SALA TRES G5', 'N')")
        ' The second diario has no hours yet.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO Restauracion (ID, IDPADRE, NEXO, EMPRESA, CENTRO, IDCLIENTE, IDSUBCLIENTE, CLIENTE, SUBCLIENTE, TRABAJADOR, IDTRABAJADOR, FECHAINICIO, FECHAFIN, HORAENTRADA2, HORASALIDA2, horas2, TIPOCONTRATO, departamento) VALUES " &
                         "(5101, 5101, 5101, '1', '1', 5101, '2', 'VERIFICA G5', 'SALA DOS G5', 'ROJO G5', 51, @d, @d, '09:00', '15:00', 6, 'DIARIO DE CONTRATO', 'Restauracion'), " &
                         "(5102, 5102, 5102, '1', '1', 5101, '3', 'VERIFICA G5', 'SALA TRES G5', 'AZUL G5', 52, @d, @d, '10:00', NULL, NULL, 'DIARIO DE CONTRATO', 'Restauracion')", "@d", dia)
        Using m As New Mensajes With {.Respuesta = DialogResult.Yes}
            Dim f = Abrir(Of VerificarPeticiones)("ControlPartesToolStripMenuItem")
            Try
                ' Every grid row is read here with no new-row filter; the case expects this grid
                ' to show no blank new row.
                Dim ids = Function() f.DataGridView1VPADM.Rows.Cast(Of DataGridViewRow).Select(Function(r) CInt(r.Cells("id").Value)).OrderBy(Function(i) i).ToArray()
                f.ComboBox5VPADM.SelectedItem = "Madrid"
                f.DateTimePicker1VPADM.Value = dia : f.DateTimePicker2VPADM.Value = dia
                f.Button3VPADM.PerformClick()
                ' A client and no sub-client: both sub-clients, the diario without hours too.
                f.ComboBox4VPADM.SelectedValue = 5101
                f.Button1VPADM.PerformClick()
                Assert.Equal({5101, 5102}, ids())
                ' With CheckBox4VPADM checked, the mark covers the client's rows in both
                ' subclients, even though the combo names subclient 2.
                f.CheckBox4VPADM.Checked = True
                f.ComboBox3VPADM.SelectedValue = 2
                f.Button2VPADM.PerformClick()
                Assert.Equal("Todos recibidos", m.Textos.Last())
            Finally
                f.Close()
            End Try
        End Using
        ' Both rows, in subclients 2 and 3, are marked received, including the one with no hours.
        Dim recibidas = Entorno.Ejecutar("PRIVAVIA", "SELECT ID FROM Restauracion WHERE IDCLIENTE = 5101 AND PARTEPENDIENTE = 'N' ORDER BY ID")
        Assert.Equal({5101, 5102}, recibidas.Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))).ToArray())
    End Sub

    <Fact>
    Public Sub CreaMailImprimeLosDiariosConfirmadosDelDiaConUnaHojaPorUbicacionYLosMarcaImpresos()
        Dim dia = New Date(2031, 11, 4)
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcodigo, clcentro, CLNOMBRE, CLBLOQUEADO) VALUES ('1', 9981, '1', 'MAIL P1', 'N')")
        ' Three confirmed rows, two in SALA A and one in SALA B, plus an unconfirmed row in SALA
        ' B, all with an empty GRUPO.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO Restauracion (ID, IDPADRE, NEXO, EMPRESA, CENTRO, IDCLIENTE, FECHAINICIO, CONFIRMADO, TIPOCONTRATO, TRABAJADOR, IDTRABAJADOR, CATEGORIA, HORAENTRADA, HORASALIDA, SALON, GRUPO) VALUES " &
                         "(9981, 9981, 9981, '1', '1', 9981, @d, 'S', 'DIARIO DE CONTRATO', 'ALBA P1', 81, 'CAMARERO', '09:00', '15:00', 'SALA A', ''), " &
                         "(9982, 9982, 9982, '1', '1', 9981, @d, 'S', 'DIARIO DE CONTRATO', 'BRUNO P1', 82, 'CAMARERO', '10:00', '16:00', 'SALA A', ''), " &
                         "(9983, 9983, 9983, '1', '1', 9981, @d, 'S', 'DIARIO DE CONTRATO', 'CARLA P1', 83, 'CAMARERO', '11:00', '17:00', 'SALA B', ''), " &
                         "(9984, 9984, 9984, '1', '1', 9981, @d, 'N', 'DIARIO DE CONTRATO', 'SIN CONFIRMAR P1', 84, 'CAMARERO', '11:00', '17:00', 'SALA B', '')", "@d", dia)
        ' These shared strings are emptied so that no subclient or location pick left in them
        ' narrows this print.
        AsignacionVariables.CadenaSublientes = "" : AsignacionVariables.cadenaUbicaciones = ""
        ' Impresora becomes the PrintDocument's PrintController below, and its Paginas is read
        ' after the print.
        Dim impresora As New Impresora
        Using m As New Mensajes
            Dim f = Abrir(Of CreaMail)("NormalToolStripMenuItem")
            ' The timer from CerrarDialogos is stopped in Finally so it does not outlive the case.
            Dim reloj = CerrarDialogos()
            Try
                f.ComboBox5CREM.SelectedItem = "Madrid"
                ' The list opens on its first client: the user's pick is a change from no client.
                f.ComboBox4CREM.SelectedIndex = -1
                f.ComboBox4CREM.SelectedValue = 9981
                f.DateTimePicker1CREM.Value = dia
                f.CheckBox1CREM.Checked = True
                ' With both boxes checked, the print produces one page per location and marks the
                ' printed rows.
                f.CheckBox2CREM.Checked = True
                f.PrintDocument1.PrintController = impresora
                f.Button1CREM.PerformClick()
                ' After printing, the screen has closed itself.
                Assert.True(f.IsDisposed)
            Finally
                reloj.Stop()
                f.Close()
            End Try
        End Using
        ' Two pages: one for SALA A and one for SALA B.
        Assert.Equal(2, impresora.Paginas)
        ' Only the three confirmed rows are marked printed.
        Assert.Equal({9981, 9982, 9983}, Entorno.Ejecutar("PRIVAVIA", "SELECT ID FROM Restauracion WHERE IDCLIENTE = 9981 AND IMPRESO = '@' ORDER BY ID").Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))).ToArray())
    End Sub
    <Fact>
    Public Sub HistorialPeticionesClienteListaLasPeticionesDelClienteEnLasFechasConSuEstado()
        AsignarCliente()
        ' 9610 is completed and 9611 is not, both inside 1 to 5 December. 9612 falls outside that
        ' range.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO PETICIONESCLIENTES (IDPETCLI, PCIDCLIENTE, PCIDSUBCLIENTE, PCEMPRESA, PCCENTRO, PCLIENTE, PCSUBCLIENTE, PCCATEGORIA, PCFECHAINICIO, PCVALIDADO, PCCOMPLETADA) VALUES " &
                         "(9610, '9601', '1', '1', '1', 'CLIENTE P1', 'BANQUETES P1', 'CAMARERO P1', @d1, 'S', 'S'), (9611, '9601', '1', '1', '1', 'CLIENTE P1', 'BANQUETES P1', 'CAMARERO P1', @d2, 'S', 'N'), " &
                         "(9612, '9601', '1', '1', '1', 'CLIENTE P1', 'BANQUETES P1', 'CAMARERO P1', @fuera, 'S', 'S')", "@d1", New Date(2031, 12, 1), "@d2", New Date(2031, 12, 2), "@fuera", New Date(2031, 12, 20))
        Using m As New Mensajes
            Dim f = Abrir(Of HistorialPeticionesCliente)("HistorialPeticionesClienteToolStripMenuItem")
            Try
                ' Another part may have assigned the user a client too.
                If CInt(f.ComboBox1HPECL.SelectedValue) <> 9601 Then f.ComboBox1HPECL.SelectedValue = 9601
                f.DateTimePicker1HPECL.Value = New Date(2031, 12, 1) : f.DateTimePicker2HPECL.Value = New Date(2031, 12, 5)
                ' Clicking PictureBox2HPECL runs the search for the chosen client and dates.
                Pulsar(f.PictureBox2HPECL)
                Dim filas = Function() f.DataGridHPECL.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("IDPETCLI").Value) & " " & CStr(r.Cells("estado").Value)).ToArray()
                ' Ids appear padded to eight digits. Each row's estado text follows PCCOMPLETADA,
                ' and 9612, dated the 20th, is absent.
                Assert.Equal({"00009611 Solicitada a Privavia", "00009610 Confirmada por Privavia"}, filas())
                ' With CheckBox3HPECL checked, only the completed request is kept.
                f.CheckBox3HPECL.Checked = True
                Pulsar(f.PictureBox2HPECL)
                Assert.Equal({"00009610 Confirmada por Privavia"}, filas())
                Assert.Empty(m.Textos)
            Finally
                f.Close()
            End Try
        End Using
    End Sub
    <Fact>
    Public Sub CreaMailConSubclientesElegidosImprimeYMarcaSoloLosDeEsosSubclientes()
        Dim dia = New Date(2031, 11, 5)
        ' Client 9991 with two open subclients, 2 and 3.
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcodigo, clcentro, CLNOMBRE, CLBLOQUEADO) VALUES ('1', 9991, '1', 'MAIL SUB P1', 'N');
            INSERT INTO cencli (cclempresa, cclcodigo, cclcentrocliente, cclcentro, CCLNOMBRE, cclbloqueado) VALUES (1, '9991', 2, '1', 'COMEDOR P1', 'N'), (1, '9991', 3, '1', 'TERRAZA P1', 'N')")
        ' One confirmed row in each subclient, on the same day.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO Restauracion (ID, IDPADRE, NEXO, EMPRESA, CENTRO, IDCLIENTE, IDSUBCLIENTE, FECHAINICIO, CONFIRMADO, TIPOCONTRATO, TRABAJADOR, IDTRABAJADOR, CATEGORIA, HORAENTRADA, HORASALIDA, SALON, GRUPO) VALUES " &
                         "(9991, 9991, 9991, '1', '1', 9991, '2', @d, 'S', 'DIARIO DE CONTRATO', 'DIEGO P1', 91, 'CAMARERO', '09:00', '15:00', 'COMEDOR', ''), " &
                         "(9992, 9992, 9992, '1', '1', 9991, '3', @d, 'S', 'DIARIO DE CONTRATO', 'ELENA P1', 92, 'CAMARERO', '09:00', '15:00', 'TERRAZA', '')", "@d", dia)
        AsignacionVariables.CadenaSublientes = "" : AsignacionVariables.cadenaUbicaciones = ""
        Dim impresora As New Impresora
        Using m As New Mensajes
            Dim f = Abrir(Of CreaMail)("NormalToolStripMenuItem")
            Dim reloj = CerrarDialogos()
            Try
                f.ComboBox5CREM.SelectedItem = "Madrid"
                f.ComboBox4CREM.SelectedIndex = -1
                f.ComboBox4CREM.SelectedValue = 9991
                f.DateTimePicker1CREM.Value = dia
                ' Button2CREM opens SeleccionaSubCliente. It is found among the open forms after
                ' the click returns, so it is not shown modally.
                f.Button2CREM.PerformClick()
                Dim subclientes = Application.OpenForms.OfType(Of SeleccionaSubCliente)().Single()
                Assert.Equal({"COMEDOR P1", "TERRAZA P1"}, subclientes.DataGridView1.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("cclnombre").Value)).OrderBy(Function(n) n).ToArray())
                ' Only subclient 2 is ticked in the picker's OK column.
                subclientes.DataGridView1.Rows.Cast(Of DataGridViewRow).Single(Function(r) Not r.IsNewRow AndAlso CInt(r.Cells("cclCENTROCLIENTE").Value) = 2).Cells("OK").Value = True
                ' Button1 confirms the pick for the print that follows.
                subclientes.Button1.PerformClick()
                f.CheckBox1CREM.Checked = True
                f.PrintDocument1.PrintController = impresora
                f.Button1CREM.PerformClick()
            Finally
                reloj.Stop()
                f.Close()
            End Try
        End Using
        ' One page, for the ticked subclient's single row.
        Assert.Equal(1, impresora.Paginas)
        ' Only that subclient's row is marked printed.
        Assert.Equal({9991}, Entorno.Ejecutar("PRIVAVIA", "SELECT ID FROM Restauracion WHERE IDCLIENTE = 9991 AND IMPRESO = '@'").Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))).ToArray())
    End Sub
    ''' <summary>Two confirmed daily rows of client CLIENTE on DIA, in SALA A and SALA B, with no group.</summary>
    Private Shared Sub DiariosSinGrupo(cliente As Integer, dia As Date)
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcodigo, clcentro, CLNOMBRE, CLBLOQUEADO) VALUES ('1', @c, '1', 'MAIL G3', 'N')", "@c", cliente)
        ' The second row's ID, IDPADRE and NEXO are computed by the server as @c + 1.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO Restauracion (ID, IDPADRE, NEXO, EMPRESA, CENTRO, IDCLIENTE, FECHAINICIO, CONFIRMADO, TIPOCONTRATO, TRABAJADOR, IDTRABAJADOR, CATEGORIA, HORAENTRADA, HORASALIDA, SALON) VALUES " &
                         "(@c, @c, @c, '1', '1', @c, @d, 'S', 'DIARIO DE CONTRATO', 'ANA G3', 1, 'CAMARERO', '09:00', '15:00', 'SALA A'), " &
                         "(@c + 1, @c + 1, @c + 1, '1', '1', @c, @d, 'S', 'DIARIO DE CONTRATO', 'BEA G3', 2, 'CAMARERO', '10:00', '16:00', 'SALA B')", "@c", cliente, "@d", dia)
        ' Emptied so that no earlier pick narrows the print.
        AsignacionVariables.CadenaSublientes = "" : AsignacionVariables.cadenaUbicaciones = ""
    End Sub

    ''' <summary>Prints client CLIENTE's sheet by location on DIA, answering the print dialog with RESPUESTA; returns the form and the pages printed.</summary>
    Private Shared Function ImprimirPorUbicacion(cliente As Integer, dia As Date, respuesta As DialogResult, ByRef f As CreaMail) As Integer
        Dim impresora As New Impresora
        Using m As New Mensajes
            f = Abrir(Of CreaMail)("NormalToolStripMenuItem")
            ' The print dialog gets the reply passed in, and the timer is stopped in Finally.
            Dim reloj = CerrarDialogos(respuesta)
            Try
                f.ComboBox5CREM.SelectedItem = "Madrid"
                f.ComboBox4CREM.SelectedIndex = -1
                f.ComboBox4CREM.SelectedValue = cliente
                f.DateTimePicker1CREM.Value = dia
                f.CheckBox1CREM.Checked = True
                f.CheckBox2CREM.Checked = True
                f.PrintDocument1.PrintController = impresora
                ' The screen is not closed here. The caller receives it through the ByRef
                ' parameter and closes it.
                f.Button1CREM.PerformClick()
            Finally
                reloj.Stop()
            End Try
        End Using
        ' The pages counted by Impresora; 0 when the print never ran.
        Return impresora.Paginas
    End Function

    <Fact>
    Public Sub CreaMailCanceladaLaImpresoraNoImprimeNiMarcaNada()
        DiariosSinGrupo(36310, New Date(2031, 11, 6))
        Dim f As CreaMail = Nothing
        Try
            ' With Cancel, nothing is printed and the screen stays open.
            Assert.Equal(0, ImprimirPorUbicacion(36310, New Date(2031, 11, 6), DialogResult.Cancel, f))
            Assert.False(f.IsDisposed)
        Finally
            f.Close()
        End Try
        ' Nothing is marked printed either.
        Assert.Equal(0, Entorno.Ejecutar("PRIVAVIA", "SELECT ID FROM Restauracion WHERE IDCLIENTE = 36310 AND IMPRESO = '@'").Rows.Count)
    End Sub

    <Fact>
    Public Sub CreaMailSinGrupoSacaUnaHojaPorSalon()
        DiariosSinGrupo(36320, New Date(2031, 11, 7))
        Dim f As CreaMail = Nothing
        Try
            ' Two pages: with no group, each SALON gets its own sheet.
            Assert.Equal(2, ImprimirPorUbicacion(36320, New Date(2031, 11, 7), DialogResult.OK, f))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub CreaMailSinPedidoElegidoNoFalla()
        Dim dia = New Date(2031, 11, 11)
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcodigo, clcentro, CLNOMBRE, CLBLOQUEADO) VALUES ('1', 36330, '1', 'MAIL PEDIDO G', 'N')")
        ' The client's only row on that day is of type PEDIDO.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO Restauracion (ID, IDPADRE, NEXO, EMPRESA, CENTRO, IDCLIENTE, FECHAINICIO, TIPOCONTRATO, TRABAJADOR) VALUES (36330, 36330, 36330, '1', '1', 36330, @d, 'PEDIDO', 'ANA G')", "@d", dia)
        AsignacionVariables.CadenaSublientes = ""
        Using m As New Mensajes
            Dim f = Abrir(Of CreaMail)("NormalToolStripMenuItem")
            Try
                f.ComboBox5CREM.SelectedItem = "Madrid"
                f.ComboBox4CREM.SelectedIndex = -1
                f.ComboBox4CREM.SelectedValue = 36330
                f.DateTimePicker1CREM.Value = dia
                ' Checking CheckBox4CREM fills the order list with the client's single order for
                ' that day.
                f.CheckBox4CREM.Checked = True
                Assert.Equal(1, f.ComboBox1CREM.Items.Count)
                ' The one order listed is the one shown, and its nexo is what printing reads.
                Assert.Equal("36330", AsignacionVariables.NEXO)
                ' The list loses its row, as when it is rebound to a day without orders (Mono drops it without the event).
                f.ComboBox1CREM.SelectedIndex = -1
            Finally
                f.Close()
            End Try
        End Using
    End Sub
    ''' <summary>Picks a company in a screen's owner-drawn company list as a click does: the item is selected, drawn, then clicked.</summary>
    Private Shared Sub ElegirEmpresa(lista As ListBox, empresa As String)
        ' CampoOculto is read late-bound with CallByName, so any item type with that property
        ' works. First throws if no item holds the company.
        Dim i = Enumerable.Range(0, lista.Items.Count).First(Function(n) CStr(CallByName(lista.Items(n), "CampoOculto", CallType.Get)) = empresa)
        lista.SelectedIndex = i
        ' The list is owner-drawn, so the selected item is drawn through OnDrawItem with a
        ' Graphics from the list itself.
        Using g = lista.CreateGraphics()
            GetType(ListBox).GetMethod("OnDrawItem", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lista, {New DrawItemEventArgs(g, lista.Font, lista.GetItemRectangle(i), i, DrawItemState.Selected)})
        End Using
        ' The click comes last, after the selection and the draw, as in a real click.
        Pulsar(lista)
    End Sub

    ''' <summary>Draws another company last, then clicks company 3, selected in the list: the screen colours its panel for company 3. A click with nothing selected does nothing.</summary>
    Friend Shared Sub ClicEnLaEmpresaSeleccionada(lista As ListBox, panel As Control)
        ' The first item holding company 3, and the first that does not. The list needs at least
        ' one of each.
        Dim tres = Enumerable.Range(0, lista.Items.Count).First(Function(n) CStr(CallByName(lista.Items(n), "CampoOculto", CallType.Get)) = "3")
        Dim otra = Enumerable.Range(0, lista.Items.Count).First(Function(n) CStr(CallByName(lista.Items(n), "CampoOculto", CallType.Get)) <> "3")
        lista.SelectedIndex = tres
        Using g = lista.CreateGraphics()
            ' The other company is drawn last, with state None, so the last item drawn differs
            ' from the selected one.
            GetType(ListBox).GetMethod("OnDrawItem", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lista, {New DrawItemEventArgs(g, lista.Font, lista.GetItemRectangle(otra), otra, DrawItemState.None)})
        End Using
        Pulsar(lista)
        ' DimGray is the colour the screen gives the panel for company 3.
        Assert.Equal(Drawing.Color.DimGray, panel.BackColor)
        lista.ClearSelected()
        Pulsar(lista)
        ' A click with nothing selected leaves the panel as it was.
        Assert.Equal(Drawing.Color.DimGray, panel.BackColor)
    End Sub

    <Fact>
    Public Sub ListasDeEmpresasTomanLaEmpresaSeleccionada()
        ' Guarded with IF NOT EXISTS, so company 3 is added only once whichever case runs first.
        Entorno.Ejecutar("no3001", "IF NOT EXISTS (SELECT 1 FROM empres WHERE epempresa = '3') INSERT INTO empres (epempresa, epnombre) VALUES ('3', 'OUTSOURCING')")
        ' Before the mend a click read the item drawn last, company 1, which opens PasandoTrabajadores.
        Using m As New Mensajes, d = AlAbrirse(Of PasandoTrabajadores)(Sub(x) x.Close())
            Dim n = Abrir(Of NuevaPeticion)("NuevaPeticionToolStripMenuItem")
            ' The same check on four screens, each closed before the next opens.
            ClicEnLaEmpresaSeleccionada(n.ListBoxempguvGC, n.Panel2)
            n.Close()
            Dim r = Abrir(Of RecepcionNuevaPeticion)("PeticionesDeLosClientesToolStripMenuItem")
            ClicEnLaEmpresaSeleccionada(r.ListBoxempguvGC, r.Panel2)
            r.Close()
            Dim v = Abrir(Of VerPeticionesPisos)("PeticionesToolStripMenuItem")
            ClicEnLaEmpresaSeleccionada(v.ListBoxempguvpp, v.Panelbudvpp)
            v.Close()
            Dim p = Abrir(Of presenciassincontrato)("PresenciasSinContratoToolStripMenuItem")
            ClicEnLaEmpresaSeleccionada(p.ListBoxempguvPS, p.Panel1)
            p.Close()
            ' Opening NuevaPeticion warns of the categories other tests left without a department.
            Assert.Empty(m.Textos.Where(Function(t) Not t.StartsWith("Hay categorias no definidas")))
        End Using
    End Sub

    <Fact>
    Public Sub VerPeticionesPisosListaLasPeticionesDelCentroYConPendientesSoloLosDiariosSinPisos()
        Dim dia = New Date(2031, 9, 16)
        ' 9701 has a PISOS row, 9702 has none, and 9703 is an unconfirmed EVENTUAL row.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO Restauracion (ID, IDPADRE, NEXO, EMPRESA, CENTRO, FECHAINICIO, FECHAFIN, IDCLIENTE, IDSUBCLIENTE, CLIENTE, SUBCLIENTE, CATEGORIA, TRABAJADOR, IDTRABAJADOR, TIPOCONTRATO, CONFIRMADO, horas) VALUES " &
                         "(9701, 9701, 9701, '1', '901', @d, @d, 9701, '1', 'PISOS P1', 'PLANTA', 'CAMARERA PISOS', 'LUNA P1', 71, 'DIARIO DE CONTRATO', 'S', 6), " &
                         "(9702, 9702, 9702, '1', '901', @d, @d, 9701, '1', 'PISOS P1', 'PLANTA', 'CAMARERA PISOS', 'MAR P1', 72, 'DIARIO DE CONTRATO', 'S', 6), " &
                         "(9703, 9703, 9703, '1', '901', @d, @d, 9701, '1', 'PISOS P1', 'PLANTA', 'CAMARERA PISOS', 'SOL P1', 73, 'EVENTUAL', 'N', 6);
            INSERT INTO PISOS (idpisos, IDPETICION, FECHA, HABITACIONES) VALUES (9701, 9701, @d, 14)", "@d", dia)
        Using m As New Mensajes
            Dim f = Abrir(Of VerPeticionesPisos)("PeticionesToolStripMenuItem")
            Try
                ' If picking company 1 opens PasandoTrabajadores, the timer closes it, and the
                ' Using then stops the timer.
                Using AlAbrirse(Of PasandoTrabajadores)(Sub(d) d.Close())
                    ElegirEmpresa(f.ListBoxempguvpp, "1")
                End Using
                ' Centre 901 is where the seeded rows are.
                f.ComboBox2.SelectedValue = "901"
                f.DateTimePicker1VPPIS.Value = dia : f.DateTimePicker2VPPIS.Value = dia
                f.Button1.PerformClick()
                Dim ids = Function() f.DataGridViewVerPetPis.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CInt(r.Cells("id").Value)).ToArray()
                ' With no filter, all three rows are listed.
                Assert.Equal({9701, 9702, 9703}, ids())
                f.CheckBoxPendientes.Checked = True
                f.Button1.PerformClick()
                ' With CheckBoxPendientes checked, only the daily contract row without a PISOS row
                ' remains.
                Assert.Equal({9702}, ids())
                Assert.Empty(m.Textos)
            Finally
                f.Close()
            End Try
        End Using
    End Sub
    <Fact>
    Public Sub VerPeticionesPisosRepiteElContratoElegidoEnLasFechasNuevasConSuPeticionYSusDiarios()
        Dim dia = New Date(2031, 9, 22)
        ' A confirmed EVENTUAL contract tied to N4 request 9711, with times, hours and many other
        ' fields the copy must carry.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO Restauracion (ID, IDPADRE, NEXO, EMPRESA, CENTRO, FECHAINICIO, FECHAFIN, HORAENTRADA, HORASALIDA, horas, HORASCONTRATO, IDCLIENTE, IDSUBCLIENTE, CLIENTE, SUBCLIENTE, IDCATEGORIA, CATEGORIA, TRABAJADOR, IDTRABAJADOR, TIPOCONTRATO, CONFIRMADO, IDPETICIONN4, departamento, IDDPTO, SALON, GRUPO, PEDIDOPOR, linea, contraserv, zona, IMPREVISTO) VALUES " &
                         "(9711, 9711, 9711, '1', '901', @d, @d, '08:00', '14:00', 6, 6, 9711, '1', 'COPIA P1', 'PLANTA', 12, 'CAMARERA PISOS', 'NIEVES P1', 75, 'EVENTUAL', 'S', 9711, 'PisosETT', 3, 'PLANTA 1', 'G1', 'JEFA P1', 'L1', 'C1', 'Z1', 'N')", "@d", dia)
        ' The matching peticion 9711 and its assignment to worker 75 in no3001, which the copy
        ' repeats under a new code.
        Entorno.Ejecutar("no3001", "INSERT INTO peticion (ptcempresa, ptccentro, ptccodigo, ptccliente, ptcfuncion) VALUES (1, 901, 9711, '9711', 'LIMPIEZA P1');
            INSERT INTO asignaciones (asgempresa, asgcentro, asgpeticion, asgcandidato, asgtrabajador, asgestado) VALUES (1, 901, 9711, '750', '75', 'A')")
        Using m As New Mensajes With {.Respuesta = DialogResult.Yes}
            Dim f = Abrir(Of VerPeticionesPisos)("PeticionesToolStripMenuItem")
            Try
                Using AlAbrirse(Of PasandoTrabajadores)(Sub(d) d.Close())
                    ElegirEmpresa(f.ListBoxempguvpp, "1")
                End Using
                f.ComboBox2.SelectedValue = "901"
                f.DateTimePicker1VPPIS.Value = dia : f.DateTimePicker2VPPIS.Value = dia
                f.Button1.PerformClick()
                f.DataGridViewVerPetPis.ClearSelection()
                f.DataGridViewVerPetPis.Rows.Cast(Of DataGridViewRow).Single(Function(r) Not r.IsNewRow AndAlso CInt(r.Cells("id").Value) = 9711).Selected = True
                Dim copiados As List(Of KeyValuePair(Of Integer, String)) = Nothing
                ' Two dialogs in turn: FechaCopiarCont takes the new dates, eight and nine days
                ' later, then ListadoCopiados shows the copied workers.
                Using fechas = AlAbrirse(Of FechaCopiarCont)(Sub(d)
                                                        d.DateCopINI.Value = dia.AddDays(8) : d.DateCopFIN.Value = dia.AddDays(9)
                                                        d.Button1.PerformClick()
                                                    End Sub),
                      listado = AlAbrirse(Of ListadoCopiados)(Sub(d)
                                                        ' ListadoCopiados holds pairs of worker id and name.
                                                        copiados = d.ListadoCopiados
                                                        ' Setting DialogResult to OK closes the modal list.
                                                        d.DialogResult = DialogResult.OK
                                                    End Sub)
                    f.ButRepCont.PerformClick()
                End Using
                ' Exactly one worker was copied: worker 75.
                Assert.Equal({"75 NIEVES P1"}, copiados.Select(Function(k) k.Key & " " & k.Value).ToArray())
                Assert.Equal("Contratos creados con exito con sus presencias.", m.Textos.Last())
            Finally
                f.Close()
            End Try
        End Using
        Dim nuevas = Entorno.Ejecutar("PRIVAVIA", "SELECT TIPOCONTRATO, FECHAINICIO, FECHAFIN, IDPETICIONN4, IDPADRE FROM Restauracion WHERE IDTRABAJADOR = 75 AND IDCLIENTE = 9711 AND ID <> 9711 ORDER BY ID")
        ' The copy: an EVENTUAL contract from 30/09 to 01/10 and one DIARIO DE CONTRATO per day,
        ' all with N4 request 9712, one above 9711.
        Assert.Equal({"EVENTUAL 30/09/2031 01/10/2031 9712", "DIARIO DE CONTRATO 30/09/2031 30/09/2031 9712", "DIARIO DE CONTRATO 01/10/2031 01/10/2031 9712"},
                     nuevas.Rows.Cast(Of DataRow).Select(Function(r) $"{r(0)} {CDate(r(1)):dd/MM/yyyy} {CDate(r(2)):dd/MM/yyyy} {r(3)}").ToArray())
        ' All three new rows share one IDPADRE.
        Assert.Single(nuevas.Rows.Cast(Of DataRow).Select(Function(r) CInt(r(4))).Distinct())
        Dim peticion = Entorno.Ejecutar("no3001", "SELECT ptcfuncion, ptcfechaini, ptchormar, ptchormie, ptchorjue FROM peticion WHERE ptcempresa = 1 AND ptccentro = 901 AND ptccodigo = 9712").Rows(0)
        ' 30 September 2031 is a Tuesday and 1 October a Wednesday, so ptchormar and ptchormie
        ' carry the 6 hours and Thursday's ptchorjue stays empty. The hours are read with the
        ' invariant culture.
        Assert.Equal({"LIMPIEZA P1", "30/09/2031", "6", "6", ""}, {CStr(peticion(0)), CDate(peticion(1)).ToString("dd/MM/yyyy"), Convert.ToDecimal(peticion(2), Globalization.CultureInfo.InvariantCulture).ToString("0"), Convert.ToDecimal(peticion(3), Globalization.CultureInfo.InvariantCulture).ToString("0"), Convert.ToString(peticion(4))})
        ' The new peticion's assignment names worker 75.
        Assert.Equal("75", Entorno.Ejecutar("no3001", "SELECT asgtrabajador FROM asignaciones WHERE asgcentro = 901 AND asgpeticion = 9712").Rows(0)(0))
        ' The copy's trace row, with its company and centre.
        Assert.Equal("1|901", String.Join("|", Entorno.Ejecutar("PRIVAVIA", "SELECT TRZEMPRESA, TRZCENTRO FROM TRAZAS WHERE TRZIDCANDIDATO = '9712'").Rows(0).ItemArray))
    End Sub
    ''' <summary>Opens VerPeticionesPisos on company 3's centre 4101 (added once) and the day given.</summary>
    Private Shared Function AbrirPisosG4(dia As Date) As VerPeticionesPisos
        ' Both inserts are guarded, so this helper can run in many cases.
        Entorno.Ejecutar("no3001", "IF NOT EXISTS (SELECT 1 FROM empres WHERE epempresa = '3') INSERT INTO empres (epempresa, epnombre) VALUES ('3', 'OUTSOURCING')")
        Entorno.Ejecutar("PRIVAVIA", "IF NOT EXISTS (SELECT 1 FROM centro WHERE ctrid = '4101') INSERT INTO centro (ctrid, ctrcentro) VALUES ('4101', 'CENTRO G4'); IF NOT EXISTS (SELECT 1 FROM DETALLECENTROS WHERE DETCCENTRO = '4101') INSERT INTO DETALLECENTROS (DETCCENTRO, DETCEMPRESA) VALUES ('4101', '3')")
        Dim f = Abrir(Of VerPeticionesPisos)("PeticionesToolStripMenuItem")
        ' Picking company 3 fills the centre combo, so 4101 can be selected next.
        ElegirEmpresa(f.ListBoxempguvpp, "3")
        f.ComboBox2.SelectedValue = "4101"
        f.DateTimePicker1VPPIS.Value = dia : f.DateTimePicker2VPPIS.Value = dia
        ' Returned before any search, so callers can fill the client box first.
        Return f
    End Function

    <Fact>
    Public Sub VerPeticionesPisosSinAutorizacionListaSoloSusClientesYLeDejaElegirElCliente()
        Dim dia = New Date(2031, 10, 1)
        ' 4121 is the user's client, through the DETALLEEMPLEADOS row; 4122 is another client.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO Restauracion (ID, IDPADRE, NEXO, EMPRESA, CENTRO, FECHAINICIO, FECHAFIN, IDCLIENTE, IDSUBCLIENTE, CLIENTE, TRABAJADOR, TIPOCONTRATO, CONFIRMADO) VALUES " &
                         "(4121, 4121, 4121, '3', '4101', @d, @d, 4121, '1', 'SUYO G4', 'ANA G4', 'EVENTUAL', 'N'), (4122, 4122, 4122, '3', '4101', @d, @d, 4122, '1', 'AJENO G4', 'EVA G4', 'EVENTUAL', 'N');
            INSERT INTO DETALLEEMPLEADOS (IDEMPLEADO, empresa, idcliente, idsubcliente, centro) VALUES ('1', '3', 4121, '1', '4101')", "@d", dia)
        ' Client 4121 also exists in no3001, so its name can be listed.
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clcodigo, clempresa, clcentro, CLNOMBRE, CLBLOQUEADO) VALUES (4121, '3', '4101', 'SUYO G4', 'N')")
        ' Saved here; the Finally restores both values and removes the DETALLEEMPLEADOS row.
        Dim autorizado = varAutorizado, nivel = VarAcceso
        ' A user who is not authorised, at level 5.
        varAutorizado = "N" : VarAcceso = "5"
        Using m As New Mensajes
            Dim f = AbrirPisosG4(dia)
            Try
                ' Without "Añadir ETT" the search still keeps to the user's clients.
                f.CheckBox7conett.Checked = False
                f.Button1.PerformClick()
                ' Only the user's client is listed.
                Assert.Equal({"4121"}, Textos(f.DataGridViewVerPetPis, "id"))
                f.TextBox11PP.Text = "4121"
                ' Enter is raised through the protected OnKeyPress, which opens the client list.
                GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.TextBox11PP, {New KeyPressEventArgs(ChrW(Keys.Enter))})
                Assert.True(f.ListBox3.Visible)
                ' ListBox3's items are DataRowView rows. Only the user's client is offered.
                Assert.Equal({"SUYO G4"}, f.ListBox3.Items.Cast(Of DataRowView).Select(Function(r) CStr(r("CLNOMBRE"))).ToArray())
                Assert.Empty(m.Textos)
            Finally
                f.Close()
                varAutorizado = autorizado : VarAcceso = nivel
                Entorno.Ejecutar("PRIVAVIA", "DELETE FROM DETALLEEMPLEADOS WHERE idcliente = 4121")
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub VerPeticionesPisosConEttAnadeSoloLosDiariosDelClienteBuscado()
        Dim dia = New Date(2031, 10, 2)
        ' ETT's daily rows of company 3's clients 41 and 42, coded in ZONA.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO Restauracion (ID, IDPADRE, NEXO, EMPRESA, CENTRO, FECHAINICIO, FECHAFIN, IDCLIENTE, IDSUBCLIENTE, CLIENTE, TRABAJADOR, TIPOCONTRATO, CONFIRMADO, ZONA) VALUES " &
                         "(4111, 4111, 4111, '1', '4101', @d, @d, 4111, '1', 'ETT G4', 'LUZ G4', 'DIARIO DE CONTRATO', 'N', '3041'), (4112, 4112, 4112, '1', '4101', @d, @d, 4112, '1', 'ETT G4', 'PAZ G4', 'DIARIO DE CONTRATO', 'N', '3042')", "@d", dia)
        Using m As New Mensajes
            Dim f = AbrirPisosG4(dia)
            Try
                ' With 41 in the client box, only 4111's daily row is added.
                f.TextBox11PP.Text = "41"
                f.Button1.PerformClick()
                Assert.Equal({"4111"}, Textos(f.DataGridViewVerPetPis, "id"))
                ' With the client box emptied no client's daily rows are added, as on a first search.
                f.TextBox11PP.Text = ""
                f.Button1.PerformClick()
                ' No rows at all: the two daily rows are company 1 and the search is for company
                ' 3.
                Assert.Empty(Textos(f.DataGridViewVerPetPis, "id"))
                Assert.Empty(m.Textos)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub VerPeticionesPisosDeNivel7BorraElFinDeLosIndefinidosAlBuscarFiltrarYOrdenar()
        Dim dia = New Date(2025, 3, 3)
        ' Three rows of one client: INDEFINIDO ending the same day, a NULL type, and FIN DE OBRA
        ' ending in 2032.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO Restauracion (ID, IDPADRE, NEXO, EMPRESA, CENTRO, FECHAINICIO, FECHAFIN, IDCLIENTE, IDSUBCLIENTE, CLIENTE, SUBCLIENTE, TRABAJADOR, IDTRABAJADOR, TIPOCONTRATO, CONFIRMADO) VALUES " &
                         "(4131, 4131, 4131, '3', '4101', @d, @d, 4131, '1', 'NIVEL7 G4', 'SUB G4', 'ROSA G4', 4131, 'INDEFINIDO', 'N'), (4132, 4132, 4132, '3', '4101', @d, @d, 4131, '1', 'NIVEL7 G4', 'SUB G4', 'LIS G4', 4132, NULL, 'N'), " &
                         "(4133, 4133, 4133, '3', '4101', @d, @f, 4131, '1', 'NIVEL7 G4', 'SUB G4', 'TERE G4', 4133, 'FIN DE OBRA', 'N')", "@d", dia, "@f", New Date(2032, 1, 31))
        Dim nivel = VarAcceso
        ' Level 7 for this case only, restored in Finally.
        VarAcceso = "7"
        Using m As New Mensajes
            Dim f = AbrirPisosG4(dia)
            Try
                f.TextBox11PP.Text = "4131"
                f.Button1.PerformClick()
                ' Each filter box twice, then two clicks on a column header: every pass restyles the rows.
                For Each caja In {f.TextBox3, f.TextBox4, f.TextBox5, f.TextBox6}
                    ' Each box is set and then emptied, so its filter runs twice and in the end
                    ' leaves every row.
                    caja.Text = "G4" : caja.Text = ""
                Next
                ' Two clicks on header 6 sort one way and then the other.
                For vez = 1 To 2
                    GetType(DataGridView).GetMethod("OnColumnHeaderMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.DataGridViewVerPetPis, {New DataGridViewCellMouseEventArgs(6, -1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))})
                Next
                Dim filas = f.DataGridViewVerPetPis.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).OrderBy(Function(r) CInt(r.Cells("id").Value)).ToList()
                Assert.Equal({4131, 4132, 4133}, filas.Select(Function(r) CInt(r.Cells("id").Value)).ToArray())
                ' Rows 4131 (INDEFINIDO) and 4133 (FIN DE OBRA) show no end date. Row 4132, with
                ' no type, keeps its end.
                Assert.Equal({"", "03/03/2025", ""}, filas.Select(Function(r) If(r.Cells("FECHAFIN").Value Is DBNull.Value, "", CDate(r.Cells("FECHAFIN").Value).ToString("dd/MM/yyyy"))).ToArray())
                ' Row 4131 shows no start either; the other two keep theirs.
                Assert.Equal({"", "03/03/2025", "03/03/2025"}, filas.Select(Function(r) If(r.Cells("FECHAINICIO").Value Is DBNull.Value, "", CDate(r.Cells("FECHAINICIO").Value).ToString("dd/MM/yyyy"))).ToArray())
                Assert.Empty(m.Textos)
            Finally
                f.Close()
                VarAcceso = nivel
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub VerPeticionesPisosNoRepiteElContratoSiElTrabajadorTieneOtroQueSolapaLasFechas()
        Dim dia = New Date(2031, 10, 3)
        ' For one worker: 4141 on the day itself, and 4142 from seven to eleven days later.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO Restauracion (ID, IDPADRE, NEXO, EMPRESA, CENTRO, FECHAINICIO, FECHAFIN, IDCLIENTE, IDSUBCLIENTE, CLIENTE, TRABAJADOR, IDTRABAJADOR, TIPOCONTRATO, CONFIRMADO) VALUES " &
                         "(4141, 4141, 4141, '3', '4101', @d, @d, 4141, '1', 'SOLAPE G4', 'MAR G4', 4141, 'EVENTUAL', 'N'), (4142, 4142, 4142, '3', '4101', @i, @f, 4141, '1', 'SOLAPE G4', 'MAR G4', 4141, 'EVENTUAL', 'N')",
                         "@d", dia, "@i", dia.AddDays(7), "@f", dia.AddDays(11))
        Using m As New Mensajes With {.Respuesta = DialogResult.Yes}
            Dim f = AbrirPisosG4(dia)
            Try
                f.Button1.PerformClick()
                f.DataGridViewVerPetPis.ClearSelection()
                f.DataGridViewVerPetPis.Rows.Cast(Of DataGridViewRow).Single(Function(r) Not r.IsNewRow AndAlso CInt(r.Cells("id").Value) = 4141).Selected = True
                ' The new dates start inside the other contract and end after it.
                Using fechas = AlAbrirse(Of FechaCopiarCont)(Sub(d)
                                                        ' Nine to fourteen days later: the new dates start
                                                        ' inside 4142 and end three days after it.
                                                        d.DateCopINI.Value = dia.AddDays(9) : d.DateCopFIN.Value = dia.AddDays(14)
                                                        d.Button1.PerformClick()
                                                    End Sub),
                      listado = AlAbrirse(Of ListadoCopiados)(Sub(d) d.DialogResult = DialogResult.Cancel)
                    f.ButRepCont.PerformClick()
                End Using
                ' The refusal names the worker and his clash in the chosen dates.
                Assert.Contains(m.Textos, Function(t) t.StartsWith("MAR G4 ya tiene algo en las fechas seleccionadas"))
            Finally
                f.Close()
            End Try
        End Using
        ' Still only the two seeded rows, so nothing was copied.
        Assert.Equal(2, CInt(Entorno.Ejecutar("PRIVAVIA", "SELECT COUNT(*) FROM Restauracion WHERE IDTRABAJADOR = 4141").Rows(0)(0)))
    End Sub
    <Fact>
    Public Sub PresenciasSinContratoListaLasPresenciasSinCubrirYDeLasReservadasSoloLasDelUsuario()
        Dim dia = New Date(2031, 10, 21)
        ' 9721 is free (BBDD '1'), 9722 is reserved by admin, 9723 is reserved by another user,
        ' and 9724 is EVENTUAL.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO Restauracion (ID, IDPADRE, NEXO, EMPRESA, CENTRO, FECHAINICIO, FECHAFIN, HORAENTRADA, HORASALIDA, horas, IDCLIENTE, IDSUBCLIENTE, CLIENTE, SUBCLIENTE, IDCATEGORIA, CATEGORIA, TIPOCONTRATO, BBDD, USUARIORESERVA, IDDPTO, idpadre2) VALUES " &
                         "(9721, 9721, 9721, '1', '901', @d, @d, '09:00', '15:00', 6, 9721, '1', 'SIN CUBRIR P1', 'SALA', 12, 'CAMARERO', 'PRESENCIA SIN', '1', NULL, 1, '9721'), " &
                         "(9722, 9722, 9722, '1', '901', @d, @d, '10:00', '16:00', 6, 9721, '1', 'SIN CUBRIR P1', 'SALA', 12, 'CAMARERO', 'PRESENCIA SIN', '2', 'admin', 1, '9722'), " &
                         "(9723, 9723, 9723, '1', '901', @d, @d, '11:00', '17:00', 6, 9721, '1', 'SIN CUBRIR P1', 'SALA', 12, 'CAMARERO', 'PRESENCIA SIN', '2', 'otro', 1, '9723'), " &
                         "(9724, 9724, 9724, '1', '901', @d, @d, '12:00', '18:00', 6, 9721, '1', 'SIN CUBRIR P1', 'SALA', 12, 'CAMARERO', 'EVENTUAL', '1', NULL, 1, '9724')", "@d", dia)
        Using m As New Mensajes
            Dim f = Abrir(Of presenciassincontrato)("PresenciasSinContratoToolStripMenuItem")
            Try
                Using AlAbrirse(Of PasandoTrabajadores)(Sub(d) d.Close())
                    ElegirEmpresa(f.ListBoxempguvPS, "1")
                End Using
                f.ComboBox2VPETTSC.SelectedValue = "901"
                f.DateTimePicker1VPETTSC.Value = dia : f.DateTimePicker2VPETTSC.Value = dia
                f.Button1VPETTSC.PerformClick()
                Dim ids = f.DataGridView1VPETTSC.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CInt(r.Cells("ID").Value)).ToArray()
                ' Listed: the free presence and the one the user reserved, in that order.
                Assert.Equal({9721, 9722}, ids)
                Assert.Empty(m.Textos)
            Finally
                f.Close()
            End Try
        End Using
    End Sub
    ''' <summary>Answers the InputBoxes the job shows next, one text each in turn, as the user types it and presses OK.</summary>
    Friend Shared Function ResponderInputBox(ParamArray textos() As String) As Timer
        ' Each InputBox that appears takes the next text from the queue.
        Dim pendientes As New Queue(Of String)(textos)
        Dim reloj As New Timer With {.Interval = 100}
        AddHandler reloj.Tick, Sub()
                                   ' An InputBox is found as a visible form whose exact type is
                                   ' Form and that holds a TextBox. The program's own screens are
                                   ' subclasses, so they are skipped.
                                   Dim caja = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType() Is GetType(Form) AndAlso f.Visible AndAlso f.Controls.OfType(Of TextBox).Any())
                                   ' Once the queue is empty, ticks do nothing until the caller
                                   ' disposes the timer.
                                   If caja Is Nothing OrElse pendientes.Count = 0 Then Exit Sub
                                   caja.Controls.OfType(Of TextBox).Single().Text = pendientes.Dequeue()
                                   ' The OK button is found by its DialogResult, not by its text.
                                   caja.Controls.OfType(Of Button).First(Function(b) b.DialogResult = DialogResult.OK).PerformClick()
                               End Sub
        reloj.Start()
        Return reloj
    End Function

    <Fact>
    Public Sub PresenciasSinContratoCambiaLasHorasDeLasElegidasYRechazaMasDeOcho()
        Dim dia = New Date(2031, 10, 22)
        ' Two uncovered presences with the same times and different categories.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO Restauracion (ID, IDPADRE, NEXO, EMPRESA, CENTRO, FECHAINICIO, FECHAFIN, HORAENTRADA, HORASALIDA, horas, IDCLIENTE, IDSUBCLIENTE, CLIENTE, SUBCLIENTE, IDCATEGORIA, CATEGORIA, TIPOCONTRATO, BBDD, IDDPTO, idpadre2) VALUES " &
                         "(9731, 9731, 9731, '1', '901', @d, @d, '09:00', '15:00', 6, 9731, '1', 'HORAS P1', 'SALA', 12, 'CAMARERO', 'PRESENCIA SIN', '1', 1, '9731'), " &
                         "(9732, 9732, 9732, '1', '901', @d, @d, '09:00', '15:00', 6, 9731, '1', 'HORAS P1', 'SALA', 13, 'COCINERO', 'PRESENCIA SIN', '1', 1, '9732')", "@d", dia)
        Using m As New Mensajes With {.Respuesta = DialogResult.Yes}
            Dim f = Abrir(Of presenciassincontrato)("PresenciasSinContratoToolStripMenuItem")
            Try
                Using AlAbrirse(Of PasandoTrabajadores)(Sub(d) d.Close())
                    ElegirEmpresa(f.ListBoxempguvPS, "1")
                End Using
                f.ComboBox2VPETTSC.SelectedValue = "901"
                f.DateTimePicker1VPETTSC.Value = dia : f.DateTimePicker2VPETTSC.Value = dia
                f.Button1VPETTSC.PerformClick()
                f.DataGridView1VPETTSC.ClearSelection()
                ' Every row is selected, so the change covers both.
                For Each r In f.DataGridView1VPETTSC.Rows.Cast(Of DataGridViewRow).Where(Function(x) Not x.IsNewRow)
                    r.Selected = True
                Next
                ' 08:00 to 17:00 is 9 hours and is refused.
                Using ResponderInputBox("0900", "1500", "0800", "1700")
                    f.Button2VPETT.PerformClick()
                End Using
                ' 10:00 to 16:30 is 6.5 hours and is applied to both.
                Using ResponderInputBox("0900", "1500", "1000", "1630")
                    f.Button2VPETT.PerformClick()
                End Using
                ' Questions starting with "¿Quieres" are filtered out. What remains is the refusal
                ' and then the success for 2 presences.
                Assert.Equal({"NO SE PUEDEN PONER MAS DE 8 HORAS", "2 presencias cambiadas con exito"}, m.Textos.Where(Function(t) Not t.StartsWith("¿Quieres")).ToArray())
            Finally
                f.Close()
            End Try
        End Using
        Dim filas = Entorno.Ejecutar("PRIVAVIA", "SELECT HORAENTRADA, HORASALIDA, HORAENTRADA2, HORASALIDA2, horas FROM Restauracion WHERE IDCLIENTE = 9731 ORDER BY ID")
        ' Both pairs of times changed, and horas is 6.5, printed with a decimal comma.
        Assert.All(filas.Rows.Cast(Of DataRow), Sub(r) Assert.Equal({"10:00", "16:30", "10:00", "16:30", "6,5"}, {CStr(r(0)), CStr(r(1)), CStr(r(2)), CStr(r(3)), CDec(r(4)).ToString("0.#")}))
    End Sub
    <Fact>
    Public Sub RecepcionCopiaLaPeticionElegidaEnElFormularioYComunicaQueEstaProcesada()
        ' Request 9560: 3 units on 10 June, location JARDIN, observation BODA.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO PETICIONESCLIENTES (IDPETCLI, PCIDPADRE2, PCTIPOCONTRATO, PCVALIDADO, PCCOMPLETADA, PCIDEMP, PCTIPOCAT, PCCANTIDAD, PCFECHAINICIO, PCFECHAFIN,
            PCHORAENTRADA, PCHORASALIDA, PCHORAS, PCIDCLIENTE, PCIDSUBCLIENTE, PCEMPRESA, PCCENTRO, PCIDCATEGORIA, PCLIENTE, PCSUBCLIENTE, PCCATEGORIA, PCUBICACION, PCOBSERVACIONES, PCIMPREVISTO, PCTIPOCONTRATOSG)
            VALUES (9560, '9560', 'C', 'S', 'N', '1', 1, 3, @ini, @ini, '10:00', '16:00', 6, '9561', '1', '1', '1', '12', 'COPIA PET P1', 'SALA', 'CAMARERO', 'JARDIN', 'BODA', 'N', 'TEMPORAL')",
            "@ini", New Date(2031, 6, 10))
        Using m As New Mensajes With {.Respuesta = DialogResult.Yes}
            Dim f = Abrir(Of RecepcionNuevaPeticion)("PeticionesDeLosClientesToolStripMenuItem")
            Try
                f.DataGridViewPetCli.ClearSelection()
                f.DataGridViewPetCli.Rows.Cast(Of DataGridViewRow).Single(Function(r) Not r.IsNewRow AndAlso CInt(r.Cells("IDPETCLI").Value) = 9560).Selected = True
                ' Clicking PictureBox4RNPE copies the selected request into the form.
                Pulsar(f.PictureBox4RNPE)
                ' Subclient, client id, quantity, location, observation and start date are copied
                ' into the form.
                Assert.Equal({"SALA", "9561", "3", "JARDIN", "BODA", "10/06/2031"}, {f.TextBox9RNPE.Text, f.TextBox11RNPE.Text, f.CantidadRNPE.Text, f.TextBox1RNPE.Text, f.TextBox6RNPE.Text, f.DateTimePicker1RNPE.Value.ToString("dd/MM/yyyy")})
                ' The request is marked completed, and the client is told.
                Assert.Equal("S", Entorno.Ejecutar("PRIVAVIA", "SELECT PCCOMPLETADA FROM PETICIONESCLIENTES WHERE IDPETCLI = 9560").Rows(0)(0))
                Assert.Equal("Se ha comunicado al clientes que la petición ha sido procesada", m.Textos.Last())
            Finally
                f.Close()
            End Try
        End Using
    End Sub
    <Fact>
    Public Sub PresenciasSinContratoEnviaElLlamamientoDeLasPresenciasDelTrabajadorEnUnPdf()
        Dim dia = New Date(2031, 10, 28)
        ' The folder where the job also writes the PDF file.
        IO.Directory.CreateDirectory(IO.Path.Combine(Entorno.Compartida, "datos", "fotos"))
        ' Two uncovered presences of worker 94 on consecutive days.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO Restauracion (ID, IDPADRE, NEXO, EMPRESA, CENTRO, FECHAINICIO, FECHAFIN, HORAENTRADA, HORASALIDA, horas, IDCLIENTE, IDSUBCLIENTE, CLIENTE, SUBCLIENTE, IDCATEGORIA, CATEGORIA, IDTRABAJADOR, TRABAJADOR, TIPOCONTRATO, BBDD, IDDPTO, idpadre2, SALON, PEDIDOPOR, GRUPO, PROYECTO) VALUES " &
                         "(9741, 9741, 9741, '1', '901', @d1, @d1, '09:00', '15:00', 6, 9741, '1', 'LLAMA P1', 'SALA', 12, 'CAMARERO', 94, 'PAZ P1', 'PRESENCIA SIN', '1', 1, '9741', 'TERRAZA', 'JEFA P1', '', ''), " &
                         "(9742, 9742, 9742, '1', '901', @d2, @d2, '09:00', '15:00', 6, 9741, '1', 'LLAMA P1', 'SALA', 12, 'CAMARERO', 94, 'PAZ P1', 'PRESENCIA SIN', '1', 1, '9742', 'TERRAZA', 'JEFA P1', '', '')", "@d1", dia, "@d2", dia.AddDays(1))
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trcodigo, trempresa, trcentro, trnombre) VALUES (94, 940, '1', '901', 'PAZ')")
        ' A session without company and centre: the job uses those chosen on the screen.
        Entorno.EntrarSinEmpresa()
        Using m As New Mensajes With {.Respuesta = DialogResult.Yes}
            Dim f = Abrir(Of presenciassincontrato)("PresenciasSinContratoToolStripMenuItem")
            Try
                Using AlAbrirse(Of PasandoTrabajadores)(Sub(d) d.Close())
                    ElegirEmpresa(f.ListBoxempguvPS, "1")
                End Using
                f.ComboBox2VPETTSC.SelectedValue = "901"
                ' The range covers both days.
                f.DateTimePicker1VPETTSC.Value = dia : f.DateTimePicker2VPETTSC.Value = dia.AddDays(1)
                f.Button1VPETTSC.PerformClick()
                For Each r In f.DataGridView1VPETTSC.Rows.Cast(Of DataGridViewRow).Where(Function(x) Not x.IsNewRow)
                    r.Cells("Selpc").Value = True
                Next
                ' Button1lla sends the call-up for the ticked presences.
                f.Button1lla.PerformClick()
                Assert.Equal("Llamamiento enviado con exito, dale al boton buscar para actualizar el estado", m.Textos.Last())
            Finally
                f.Close()
            End Try
        End Using
        ' Single: a single document holds both presences.
        Dim documento = Entorno.Ejecutar("PRIVAVIA", "SELECT DSID, DSNOMBREDOC, DSDOCUMENTO FROM DOCUMENTOS WHERE DSIDTRABAJADOR = '94'").Rows.Cast(Of DataRow).Single()
        ' Any PDF file begins with the bytes "%PDF".
        Assert.StartsWith("%PDF", Text.Encoding.ASCII.GetString(CType(documento("DSDOCUMENTO"), Byte()), 0, 4))
        ' The file is also saved in the folder under DSNOMBREDOC.
        Assert.True(IO.File.Exists(IO.Path.Combine(Entorno.Compartida, "datos", "fotos", CStr(documento("DSNOMBREDOC")))))
        Dim detalle = Entorno.Ejecutar("PRIVAVIA", "SELECT DDPIDPETICIONSG FROM DETALLEDOCUMENTOS WHERE DDPIDDOCUMENTO = @id ORDER BY DDPIDPETICIONSG", "@id", documento("DSID"))
        ' One detail row per presence, both tied to the document.
        Assert.Equal({"9741", "9742"}, detalle.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray())
        ' Both presences get ESTADODOCUMENTO 'E'.
        Assert.Equal({"E", "E"}, Entorno.Ejecutar("PRIVAVIA", "SELECT ESTADODOCUMENTO FROM Restauracion WHERE IDCLIENTE = 9741").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray())
    End Sub
    <Fact>
    Public Sub PresenciasSinContratoRechazaMasDeOchoHorasEnUnDiaYAtaCadaLlamamientoASuDocumento()
        Dim dia = New Date(2031, 11, 17)
        IO.Directory.CreateDirectory(IO.Path.Combine(Entorno.Compartida, "datos", "fotos"))
        ' Three 3-hour shifts on the first day, and one 6-hour shift on the next.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO Restauracion (ID, IDPADRE, NEXO, EMPRESA, CENTRO, FECHAINICIO, FECHAFIN, HORAENTRADA, HORASALIDA, horas, IDCLIENTE, IDSUBCLIENTE, CLIENTE, SUBCLIENTE, IDCATEGORIA, CATEGORIA, IDTRABAJADOR, TRABAJADOR, TIPOCONTRATO, BBDD, IDDPTO, idpadre2, SALON, PEDIDOPOR, GRUPO, PROYECTO) VALUES " &
                         "(7141, 7141, 7141, '1', '901', @d1, @d1, '08:00', '11:00', 3, 7141, '1', 'TURNOS G7', 'SALA', 12, 'CAMARERO', 7194, 'SOL G7', 'PRESENCIA SIN', '1', 1, '7141', 'TERRAZA', 'JEFA G7', '', ''), " &
                         "(7142, 7142, 7142, '1', '901', @d1, @d1, '12:00', '15:00', 3, 7141, '1', 'TURNOS G7', 'SALA', 12, 'CAMARERO', 7194, 'SOL G7', 'PRESENCIA SIN', '1', 1, '7142', 'TERRAZA', 'JEFA G7', '', ''), " &
                         "(7143, 7143, 7143, '1', '901', @d1, @d1, '16:00', '19:00', 3, 7141, '1', 'TURNOS G7', 'SALA', 12, 'CAMARERO', 7194, 'SOL G7', 'PRESENCIA SIN', '1', 1, '7143', 'TERRAZA', 'JEFA G7', '', ''), " &
                         "(7144, 7144, 7144, '1', '901', @d2, @d2, '09:00', '15:00', 6, 7141, '1', 'TURNOS G7', 'SALA', 12, 'CAMARERO', 7194, 'SOL G7', 'PRESENCIA SIN', '1', 1, '7144', 'TERRAZA', 'JEFA G7', '', '')", "@d1", dia, "@d2", dia.AddDays(1))
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trcodigo, trempresa, trcentro, trnombre) VALUES (7194, 71940, '1', '901', 'SOL')")
        Using m As New Mensajes With {.Respuesta = DialogResult.Yes}
            Dim f = Abrir(Of presenciassincontrato)("PresenciasSinContratoToolStripMenuItem")
            Try
                Using AlAbrirse(Of PasandoTrabajadores)(Sub(d) d.Close())
                    ElegirEmpresa(f.ListBoxempguvPS, "1")
                End Using
                f.ComboBox2VPETTSC.SelectedValue = "901"
                f.DateTimePicker1VPETTSC.Value = dia : f.DateTimePicker2VPETTSC.Value = dia.AddDays(1)
                f.Button1VPETTSC.PerformClick()
                Dim filas = f.DataGridView1VPETTSC.Rows.Cast(Of DataGridViewRow).Where(Function(x) Not x.IsNewRow).ToList()
                ' Three 3-hour shifts of one day add up to 9 hours.
                For Each r In filas.Where(Function(x) CInt(x.Cells("ID").Value) <> 7144)
                    r.Cells("Selpc").Value = True
                Next
                f.Button1lla.PerformClick()
                ' 3 + 3 + 3 = 9 hours on one day is refused.
                Assert.Equal("Ya has seleccionada presencias que suman mas de 8 horas en el mismo dia", m.Textos.Last())
                For Each r In filas
                    ' Only 7144 stays ticked.
                    r.Cells("Selpc").Value = (CInt(r.Cells("ID").Value) = 7144)
                Next
                ' The same call-up sent twice: the second document has the same file name as the first.
                f.Button1lla.PerformClick()
                GC.Collect() : GC.WaitForPendingFinalizers()
                f.Button1lla.PerformClick()
                Assert.Equal("Llamamiento enviado con exito, dale al boton buscar para actualizar el estado", m.Textos.Last())
            Finally
                f.Close()
            End Try
        End Using
        ' The refused shifts got no detail rows.
        Assert.Empty(Entorno.Ejecutar("PRIVAVIA", "SELECT DDPIDDOCUMENTO FROM DETALLEDOCUMENTOS WHERE DDPIDPETICIONSG IN ('7141', '7142', '7143')").Rows)
        ' Each document holds its own PDF and its own detail row.
        Dim documentos = Entorno.Ejecutar("PRIVAVIA", "SELECT DSID, (SELECT COUNT(*) FROM DETALLEDOCUMENTOS WHERE DDPIDDOCUMENTO = DSID AND DDPIDPETICIONSG = '7144') AS detalles, CASE WHEN DSDOCUMENTO IS NULL THEN 0 ELSE 1 END AS pdf FROM DOCUMENTOS WHERE DSIDTRABAJADOR = '7194' ORDER BY DSID")
        ' Two documents, each with one detail row for 7144 and a stored PDF.
        Assert.Equal({"1 1", "1 1"}, documentos.Rows.Cast(Of DataRow).Select(Function(r) $"{r("detalles")} {r("pdf")}").ToArray())
    End Sub

    <Fact>
    Public Sub PresenciasSinContratoJuntaLasPresenciasIgualesYSeleccionarTodosNoQuitaLaReservaDeOtro()
        Dim dia = New Date(2031, 11, 24)
        ' 7151 and 7152 share idpadre2 '7151', day, times and category. 7153 has its own idpadre2
        ' and other times.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO Restauracion (ID, IDPADRE, NEXO, EMPRESA, CENTRO, FECHAINICIO, FECHAFIN, HORAENTRADA, HORASALIDA, horas, IDCLIENTE, IDSUBCLIENTE, CLIENTE, SUBCLIENTE, IDCATEGORIA, CATEGORIA, TIPOCONTRATO, BBDD, IDDPTO, idpadre2) VALUES " &
                         "(7151, 7151, 7151, '1', '901', @d, @d, '09:00', '15:00', 6, 7151, '1', 'IGUALES G7', 'SALA', 12, 'CAMARERO', 'PRESENCIA SIN', '1', 1, '7151'), " &
                         "(7152, 7152, 7152, '1', '901', @d, @d, '09:00', '15:00', 6, 7151, '1', 'IGUALES G7', 'SALA', 12, 'CAMARERO', 'PRESENCIA SIN', '1', 1, '7151'), " &
                         "(7153, 7153, 7153, '1', '901', @d, @d, '16:00', '20:00', 4, 7151, '1', 'IGUALES G7', 'SALA', 12, 'CAMARERO', 'PRESENCIA SIN', '1', 1, '7153')", "@d", dia)
        Using m As New Mensajes
            Dim f = Abrir(Of presenciassincontrato)("PresenciasSinContratoToolStripMenuItem")
            Try
                Using AlAbrirse(Of PasandoTrabajadores)(Sub(d) d.Close())
                    ElegirEmpresa(f.ListBoxempguvPS, "1")
                End Using
                f.ComboBox2VPETTSC.SelectedValue = "901"
                f.DateTimePicker1VPETTSC.Value = dia : f.DateTimePicker2VPETTSC.Value = dia
                f.Button1VPETTSC.PerformClick()
                ' The two equal requests make one row that lacks 2 workers.
                Assert.Equal({"7152 2", "7153 1"}, f.DataGridView1VPETTSC.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) $"{r.Cells("ID").Value} {r.Cells("FALTAN").Value}").ToArray())
                ' The label counts 3 presences: the pair's two plus one.
                Assert.Equal("3", f.Label11VPETTSC.Text)
                ' Another user reserves one of the listed presences before this user selects them all.
                Entorno.Ejecutar("PRIVAVIA", "UPDATE Restauracion SET BBDD = '2', USUARIORESERVA = 'otro' WHERE ID = 7153")
                ' Button1 selects all after the other user's reservation has been written.
                f.Button1.PerformClick()
                Assert.Equal("Operación realizada con exito. Dale al boton buscar para actualizar", m.Textos.Last())
            Finally
                f.Close()
            End Try
        End Using
        ' The other user's reservation is untouched.
        Assert.Equal("2 otro", String.Join(" ", Entorno.Ejecutar("PRIVAVIA", "SELECT BBDD, USUARIORESERVA FROM Restauracion WHERE ID = 7153").Rows(0).ItemArray))
    End Sub

    <Fact>
    Public Sub PresenciasSinContratoSoloOfreceAlEmpleadoLosClientesDeSuCentro()
        ' The user has client 7181 in centre 7902; centre 901 has a client with that code too.
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE, CLBLOQUEADO) VALUES ('1', '7902', 7181, 'SUYO G7', 'N'), ('1', '901', 7181, 'AJENO G7', 'N')")
        ' The signed-in employee's client 7181 lies in centre 7902, not in 901.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO DETALLEEMPLEADOS (IDEMPLEADO, empresa, centro, idcliente, idsubcliente) VALUES (@id, '1', '7902', 7181, '1')", "@id", CStr(IDEmpleado))
        Dim autorizado = varAutorizado
        Using m As New Mensajes
            Dim f = Abrir(Of presenciassincontrato)("PresenciasSinContratoToolStripMenuItem")
            Try
                Using AlAbrirse(Of PasandoTrabajadores)(Sub(d) d.Close())
                    ElegirEmpresa(f.ListBoxempguvPS, "1")
                End Using
                f.ComboBox2VPETTSC.SelectedValue = "901"
                ' Set after the centre is chosen, so only the searches below run unauthorised.
                varAutorizado = "N"
                ' Part of the other centre's client name finds nothing.
                f.TextBox8VPETTSC.Text = "JENO G7"
                Assert.Equal(0, f.ListBox3VPETTSC.Items.Count)
                f.TextBox11VPETTSC.Text = "7181"
                ' Enter on the code box raises the search by code, through the protected
                ' OnKeyPress.
                GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.TextBox11VPETTSC, {New KeyPressEventArgs(ChrW(13))})
                ' The same code in centre 901 is not offered either.
                Assert.Equal(0, f.ListBox3VPETTSC.Items.Count)
                Assert.Empty(m.Textos)
            Finally
                varAutorizado = autorizado
                f.Close()
                Entorno.Ejecutar("PRIVAVIA", "DELETE FROM DETALLEEMPLEADOS WHERE idcliente = 7181")
            End Try
        End Using
    End Sub

    Private Shared usuarioCliente As Boolean

    ''' <summary>Signs in through Acceso as 'cliente p1', level 20, whose EMPLEADO row names client 9651, subclient 2, company 1, centre 901, and opens MDIMenu for it.</summary>
    Private Shared Function EntrarComoCliente() As MDIMenu
        If Not usuarioCliente Then
            usuarioCliente = True
            ' An EMPLEADO at level 20 in department Restauracion, linked to client 9651, subclient
            ' 2, company 1 and centre 901.
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO EMPLEADO (Id, Nombre, Pass, NivelAcceso, DPTO, Autorizado, OKCONDICIONES, GRADO, idcliente, idsubcliente, empresa, centro) VALUES (9650, 'cliente p1', 'clave20', '20', 'Restauracion', 'S', 'S', '1', 9651, 2, 1, 901);
                INSERT INTO EnlaceDptoCat (IDCATEGORIA, iddpto) VALUES (9652, 1)")
            Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcodigo, clcentro, CLNOMBRE) VALUES ('1', 9651, '901', 'USUARIO P1');
                INSERT INTO cencli (cclempresa, cclcodigo, cclcentrocliente, cclcentro, CCLNOMBRE) VALUES (1, '9651', 2, '901', 'COMEDOR P1');
                INSERT INTO catego (cacodigo, canombre) VALUES (9652, 'AYUDANTE P1');
                INSERT INTO fcentr (ftcategoria, ftcencli, ftcliente, ftempresa, ftcentro) VALUES ('9652', '2', '9651', '1', '901');
                INSERT INTO trabajador (trtrabajador, trempresa, trnombrecompleto, trnif, trbloqueado) VALUES (9653, '1', 'OLMO P1 JUAN', '1X', 'N'), (9654, '1', 'PINO P1 ANA', '2X', 'N')")
        End If
        ' Signs in on every call, because each construction runs Preparar, which signs in employee
        ' 1.
        Entorno.Entrar("cliente p1", "clave20")
        ' A window separate from the shared menu; callers dispose it in Finally.
        Dim m As New MDIMenu
        m.Show()
        Return m
    End Function

    ''' <summary>Fills NuevaPeticionUsuario's dates, hours and contract type and picks the worker from the list its search fills, as the user does.</summary>
    Private Shared Sub Rellenar(f As NuevaPeticionUsuario, desde As Date, hasta As Date, tipo As String, busca As String, trabajador As Integer, Optional salida As String = "1500")
        f.DateTimePicker1.Value = desde : f.DateTimePicker2.Value = hasta
        f.MaskedTextBox1.Text = "0900" : f.MaskedTextBox2.Text = salida
        f.ComboBox1.SelectedItem = tipo
        f.TextBox7.Text = busca
        ' SelectedValue works only once the search box above has filled ListBox5.
        f.ListBox5.SelectedValue = trabajador
        ' The click on the list takes the selected worker into the request.
        Pulsar(f.ListBox5)
    End Sub

    <Fact>
    Public Sub NuevaPeticionUsuarioGuardaLaPeticionDelClienteDelUsuarioYAbreSuContrato()
        Dim m20 As MDIMenu = Nothing
        Try
            Using m As New Mensajes With {.Respuesta = DialogResult.Yes}
                m20 = EntrarComoCliente()
                ' The Restauración menu is hidden at level 20.
                Assert.False(m20.RestauraciónToolStripMenuItem.Available)
                m20.NuevasPeticionesToolStripMenuItem.PerformClick()
                Dim f = m20.PanelContenedor.Controls.OfType(Of NuevaPeticionUsuario)().Single()
                ' Client, subclient and category are read from the user's EMPLEADO row.
                Assert.Equal({"USUARIO P1", "COMEDOR P1", "AYUDANTE P1"}, {f.LabelCliente.Text, f.LabelSubcliente.Text, f.ComboBox2.Text})
                f.TextBox6.Text = "boda"
                ' 09:00 to 15:30, 6.5 hours, from 15 to 21 December, for the OLMO worker 9653.
                Rellenar(f, New Date(2031, 12, 15), New Date(2031, 12, 21), "SEMANAL", "OLMO", 9653, "1530")
                Pulsar(f.PictureBox2)
                Assert.Equal("Registro Añadido Correctamente", m.Textos.Last())
                Dim fila = Entorno.Ejecutar("PRIVAVIA", "SELECT NEXO, FECHAINICIO, FECHAFIN, horas, HORASCONTRATO2, IDSUBCLIENTE, CATEGORIA, idtrabajador, trabajador, CONFIRMADO, TIPOCONTRATO, DOBLA, observaciones, RECIBIDOPOR, departamento, IDDPTO FROM Restauracion WHERE IDCLIENTE = 9651 AND TIPOCONTRATO = 'SEMANAL'").Rows.Cast(Of DataRow).Single()
                ' 6.5 hours a day, and 32.5 is five times 6.5. The observation is stored in
                ' capitals, with the client user as RECIBIDOPOR, department Restauracion and
                ' IDDPTO 1.
                Assert.Equal({"15/12/2031", "21/12/2031", "6,5", "32,5", "2", "AYUDANTE P1", "9653", "OLMO P1 JUAN", "S", "SEMANAL", "I", "BODA", "cliente p1", "Restauracion", "1"},
                             {CDate(fila(1)).ToString("dd/MM/yyyy"), CDate(fila(2)).ToString("dd/MM/yyyy"), CDec(fila(3)).ToString("0.#"), CDec(fila(4)).ToString("0.#"), CStr(fila(5)), CStr(fila(6)), CStr(fila(7)), CStr(fila(8)), CStr(fila(9)), CStr(fila(10)), CStr(fila(11)), CStr(fila(12)), CStr(fila(13)), CStr(fila(14)), CStr(fila(15))})
                ' The worker's contract form opens on the new request.
                Dim contrato = Application.OpenForms.OfType(Of DatosContrato2)().Single()
                ' The contract form shows the saved row's NEXO, the worker's full name and the
                ' client.
                Assert.Equal({CStr(fila(0)), "OLMO P1 JUAN", "USUARIO P1"}, {contrato.Label9DC.Text, contrato.Label10DC.Text, contrato.Label11.Text})
                contrato.Close()
            End Using
        Finally
            If m20 IsNot Nothing Then m20.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub NuevaPeticionUsuarioRechazaAlClienteUnaFechaPasadaYUnTrabajadorYaOcupadoEseDia()
        Dim ocupado = New Date(2031, 12, 11)
        ' Worker 9654 already has a daily contract on 11 December.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO Restauracion (ID, IDPADRE, NEXO, EMPRESA, CENTRO, IDCLIENTE, FECHAINICIO, FECHAFIN, idtrabajador, TIPOCONTRATO, horas) VALUES (9655, 9655, 9655, '1', '901', 9655, @d, @d, 9654, 'DIARIO DE CONTRATO', 8)", "@d", ocupado)
        Dim m20 As MDIMenu = Nothing
        Try
            Using m As New Mensajes With {.Respuesta = DialogResult.Yes}
                m20 = EntrarComoCliente()
                m20.NuevasPeticionesToolStripMenuItem.PerformClick()
                Dim f = m20.PanelContenedor.Controls.OfType(Of NuevaPeticionUsuario)().Single()
                ' Yesterday is refused.
                Rellenar(f, Date.Today.AddDays(-1), Date.Today.AddDays(-1), "DIARIO", "OLMO", 9653)
                Pulsar(f.PictureBox2)
                Rellenar(f, ocupado, ocupado, "DIARIO", "PINO", 9654)
                Pulsar(f.PictureBox2)
                ' The pick already finds the worker's day in the dates chosen, and asks for the hours first.
                Assert.Equal({"La fecha no puede ser inferior a la de hoy", "La fecha no puede ser inferior a la de hoy", "Introduce un numero de horas valido", "EL TRABAJADOR PINO P1 ANA YA TIENE UNA PETICION ASIGNADA EL MISMO DIA, SELECCIONA OTRO TRABAJADOR"},
                             m.Textos.Where(Function(t) Not t.StartsWith("SE VA A ASIGNAR")).ToArray())
            End Using
            ' No DIARIO row was stored for the user's client.
            Assert.Empty(Entorno.Ejecutar("PRIVAVIA", "SELECT * FROM Restauracion WHERE IDCLIENTE = 9651 AND TIPOCONTRATO = 'DIARIO'").Rows)
        Finally
            If m20 IsNot Nothing Then m20.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub NuevaPeticionUsuarioNoGuardaOchoHorasYMediaNiUnaSalidaAntesDeLaEntradaDeLaManana()
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trempresa, trnombrecompleto, trnif, trbloqueado) VALUES (41001, '1', 'ROBLE P3 LUIS', '41001X', 'N')")
        Dim m20 As MDIMenu = Nothing
        Try
            Using m As New Mensajes With {.Respuesta = DialogResult.Yes}
                m20 = EntrarComoCliente()
                m20.NuevasPeticionesToolStripMenuItem.PerformClick()
                Dim f = m20.PanelContenedor.Controls.OfType(Of NuevaPeticionUsuario)().Single()
                ' 09:00 to 17:30 is 8.5 hours; 10:00 to 08:00 ends the next day, 22 hours.
                For Each salida In {"1730", "0800"}
                    Rellenar(f, New Date(2032, 1, 12), New Date(2032, 1, 12), "DIARIO", "ROBLE", 41001, salida)
                    ' On the second pass the entry moves to 10:00, so the 08:00 exit falls on the
                    ' next day.
                    If salida = "0800" Then f.MaskedTextBox1.Text = "1000"
                    f.TextBox2.Text = "8"
                    Pulsar(f.PictureBox2)
                Next
                Assert.Equal({"NO SE PUEDEN PONER MAS DE 8 HORAS", "NO SE PUEDEN PONER MAS DE 8 HORAS"}, m.Textos.Where(Function(t) Not t.StartsWith("SE VA A ASIGNAR")).ToArray())
            End Using
            ' Neither try stored a row for the worker.
            Assert.Empty(Entorno.Ejecutar("PRIVAVIA", "SELECT * FROM Restauracion WHERE idtrabajador = 41001").Rows)
        Finally
            ' Any contract forms left open are closed before the window is disposed.
            For Each c In Application.OpenForms.OfType(Of DatosContrato2)().ToArray() : c.Close() : Next
            If m20 IsNot Nothing Then m20.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ExportarDallarenNoMarcaImpresasLasPeticionesSiLaHojaNoSeGuarda()
        Dim dia = New Date(2031, 3, 17)
        ' A confirmed row for the day, which would be exported.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO Restauracion (ID, IDPADRE, NEXO, DEPARTAMENTO, FECHAINICIO, CONFIRMADO, IDCLIENTE, IDCATEGORIA, TIPOCONTRATO, TRABAJADOR, HORAENTRADA, horas, NOVOSALON) VALUES " &
                         "(36830, 36830, 36830, 'Restauracion', @d, 'S', '267', '12', 'DIARIO DE CONTRATO', 'PEREZ G8', '09:00', 8, 'SALON G8')", "@d", dia)
        ' A folder stands where the sheet goes, so it cannot be saved.
        IO.Directory.CreateDirectory(IO.Path.Combine(Entorno.Compartida, "datos", "shercocap", "restauracion", "@", "PETICION PRIVAVIA RESTAURACION 17 03 2031.xlsx"))
        Dim f = Abrir(Of ExportarDallaren)("DallarenToolStripMenuItem1")
        Try
            f.ComboBox6.SelectedItem = "Restauracion"
            f.DateTimePicker1.Value = dia
            f.CheckBox1.Checked = True
            ' The save error escapes PerformClick.
            Assert.ThrowsAny(Of Exception)(Sub() f.Button1.PerformClick())
        Finally
            f.Close()
        End Try
        ' Since the sheet was never written, the row is not marked printed.
        Assert.Equal(0, Entorno.Ejecutar("PRIVAVIA", "SELECT ID FROM Restauracion WHERE impreso = '@' AND ID = 36830").Rows.Count)
    End Sub

    <Fact>
    Public Sub PeticionesClienteSinSubcentrosActivosListaSoloLasDelCliente()
        ' Client 38101's own request, and request 38102 of another client, 38109.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO DETALLEEMPLEADOS (IDEMPLEADO, empresa, idcliente, idsubcliente, centro) VALUES ('1', '1', 38101, '1', '1');
            INSERT INTO PETICIONESCLIENTES (IDPETCLI, PCIDCLIENTE, PCIDSUBCLIENTE, PCEMPRESA, PCCENTRO, PCVALIDADO, PCCOMPLETADA, PCFECHAINICIO) VALUES (38101, '38101', '1', '1', '1', 'S', 'N', @d), (38102, '38109', '1', '1', '1', 'S', 'N', @d)", "@d", New Date(2031, 8, 4))
        ' The client's only subcentre is blocked ('S').
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcodigo, clcentro, CLNOMBRE) VALUES ('1', 38101, '1', 'BLOQUEADO G1');
            INSERT INTO cencli (cclempresa, cclcodigo, cclcentrocliente, cclcentro, CCLNOMBRE, cclbloqueado) VALUES (1, '38101', 1, '1', 'SALA G1', 'S')")
        Try
            Using m As New Mensajes
                Dim f = AbrirPeticionesCliente()
                Try
                    f.ComboBox1NPC.SelectedValue = 38101
                    Dim ids = Textos(f.DataGridsolicitados, "IDPETCLI")
                    ' The user's client is listed with its id padded; the other client's request
                    ' is not.
                    Assert.Contains("00038101", ids)
                    Assert.DoesNotContain("00038102", ids)
                    Assert.Empty(m.Textos)
                Finally
                    f.Close()
                End Try
            End Using
        Finally
            ' Removed so other cases do not offer client 38101.
            Entorno.Ejecutar("PRIVAVIA", "DELETE FROM DETALLEEMPLEADOS WHERE idcliente = 38101")
        End Try
    End Sub

    <Fact>
    Public Sub HistorialPeticionesClienteDeOtraEmpresaListaSoloLasDeEseCliente()
        AsignarCliente()
        ' A client in company 3, centre 5, plus a request of client 9601 on the same day.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO DETALLEEMPLEADOS (IDEMPLEADO, empresa, idcliente, idsubcliente, centro) VALUES ('1', '3', 38110, '2', '5');
            INSERT INTO PETICIONESCLIENTES (IDPETCLI, PCIDCLIENTE, PCIDSUBCLIENTE, PCEMPRESA, PCCENTRO, PCVALIDADO, PCCOMPLETADA, PCFECHAINICIO) VALUES (38110, '38110', '2', '3', '5', 'S', 'N', @d), (38111, '9601', '1', '1', '1', 'S', 'N', @d)", "@d", New Date(2031, 12, 10))
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcodigo, clcentro, CLNOMBRE) VALUES ('3', 38110, '5', 'HISTORIAL G1');
            INSERT INTO cencli (cclempresa, cclcodigo, cclcentrocliente, cclcentro, CCLNOMBRE, cclbloqueado) VALUES (3, '38110', 2, '5', 'SALON G1', 'N')")
        Try
            Using m As New Mensajes
                Dim f = Abrir(Of HistorialPeticionesCliente)("HistorialPeticionesClienteToolStripMenuItem")
                Try
                    If CInt(f.ComboBox1HPECL.SelectedValue) <> 9601 Then f.ComboBox1HPECL.SelectedValue = 9601
                    f.ComboBox1HPECL.SelectedValue = 38110
                    f.DateTimePicker1HPECL.Value = New Date(2031, 12, 10) : f.DateTimePicker2HPECL.Value = New Date(2031, 12, 11)
                    Pulsar(f.PictureBox2HPECL)
                    ' Only client 38110's request is listed; 9601's 38111 on that day is not.
                    Assert.Equal({"00038110"}, Textos(f.DataGridHPECL, "IDPETCLI"))
                    Assert.Empty(m.Textos)
                Finally
                    f.Close()
                End Try
            End Using
        Finally
            Entorno.Ejecutar("PRIVAVIA", "DELETE FROM DETALLEEMPLEADOS WHERE idcliente = 38110")
        End Try
    End Sub

    <Fact>
    Public Sub HacerPeticionesFDPideUnaSolaVezPorTrabajadorYSaltaAlQueNoEstaEnLaEmpresa()
        ' A category, worker 38121 with code 381210, and an existing peticion 38120.
        Entorno.Ejecutar("no3001", "INSERT INTO catego (cacodigo, canombre, cacno) VALUES (38120, 'LIMPIADOR G1', '9120');
            INSERT INTO trabajador (trtrabajador, trcodigo, trempresa) VALUES (38121, 381210, '1');
            INSERT INTO peticion (ptcempresa, ptccentro, ptccodigo) VALUES (1, 1, 38120)")
        ' Two FD workers of that category; 38122 has no trabajador row in no3001.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO trabajadoresFD (fdidtrabajador, ifcategoria, pasados, fdnivelsalarial, fdcodigoriesgo, fdocupacion) VALUES ('38121', '38120', 0, 'N1', 'R1', 'OC1'), ('38122', '38120', 0, 'N1', 'R1', 'OC1')")
        ' Counts the peticion rows whose ptccliente is 3.
        Dim peticiones = Function() Entorno.Ejecutar("no3001", "SELECT COUNT(*) FROM peticion WHERE ptccliente = 3").Rows(0)(0)
        Dim antes = CInt(peticiones())
        Using m As New Mensajes
            Dim f = Abrir(Of HacerPeticionesFD)("PeticionesFDToolStripMenuItem")
            Try
                ' Button2 runs the job twice.
                f.Button2.PerformClick()
                f.Button2.PerformClick()
                Assert.Equal({"Fin", "Fin"}, m.Textos.ToArray())
            Finally
                f.Close()
            End Try
        End Using
        ' Both runs together add only one peticion.
        Assert.Equal(antes + 1, CInt(peticiones()))
        Assert.Equal(1, Entorno.Ejecutar("no3001", "SELECT * FROM asignaciones WHERE asgtrabajador = '38121'").Rows.Count)
        ' The worker missing from trabajador is skipped, with no assignment.
        Assert.Empty(Entorno.Ejecutar("no3001", "SELECT * FROM asignaciones WHERE asgtrabajador = '38122'").Rows)
    End Sub

    <Fact>
    Public Sub NuevaPeticionCuentaLosTurnosDeNocheYNoAdmiteMasDeOchoHoras()
        Using m As New Mensajes
            Dim f = Abrir(Of NuevaPeticion)("NuevaPeticionToolStripMenuItem")
            Try
                ' 22:10 to 06:00 is 1 h 50 min before midnight and 6 h after it, in the request and in a split shift's part.
                IntroEnLaSalida(f.MaskedTextBox1NPI, f.MaskedTextBox2NPI, "2210", "0600")
                IntroEnLaSalida(f.MaskedTextBox5, f.MaskedTextBox6, "2210", "0600")
                ' Both boxes show the shift, rounded here to two decimals.
                Assert.Equal({7.83, 7.83}, {Math.Round(CDbl(f.TextBox2NPI.Text), 2), Math.Round(CDbl(f.TextBox19.Text), 2)})
                Assert.DoesNotContain("NO SE PUEDEN PONER MAS DE 8 HORAS", m.Textos)
                ' 8.5 hours, and exits before a morning or noon entry (the next day), are more than 8.
                IntroEnLaSalida(f.MaskedTextBox1NPI, f.MaskedTextBox2NPI, "0900", "1730")
                ' 12:00 to 04:00 ends the next day, 16 hours.
                IntroEnLaSalida(f.MaskedTextBox1NPI, f.MaskedTextBox2NPI, "1200", "0400")
                ' 10:00 to 08:00 is 22 hours.
                IntroEnLaSalida(f.MaskedTextBox5, f.MaskedTextBox6, "1000", "0800")
                Assert.Equal(3, m.Textos.Where(Function(t) t = "NO SE PUEDEN PONER MAS DE 8 HORAS").Count())
                ' The refused part still shows its 22 hours.
                Assert.Equal("22", f.TextBox19.Text)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub RecepcionCuentaLasHorasDelTurnoYNoDejaElFinAntesDelInicio()
        Using m As New Mensajes
            Dim f = Abrir(Of RecepcionNuevaPeticion)("PeticionesDeLosClientesToolStripMenuItem")
            Try
                IntroEnLaSalida(f.MaskedTextBox1RNPE, f.MaskedTextBox2RNPE, "2210", "0600")
                Assert.Equal(7.83, Math.Round(CDbl(f.TextBox2RNPE.Text), 2))
                ' The shared CONTAA holds the same hours as the box.
                Assert.Equal(7.83, Math.Round(AsignacionVariables.CONTAA, 2))
                Assert.DoesNotContain("NO SE PUEDEN PONER MAS DE 8 HORAS", m.Textos)
                ' 8.5 hours, and an exit before a noon entry (the next day), are more than 8.
                IntroEnLaSalida(f.MaskedTextBox1RNPE, f.MaskedTextBox2RNPE, "0900", "1730") : IntroEnLaSalida(f.MaskedTextBox1RNPE, f.MaskedTextBox2RNPE, "1200", "0400")
                Assert.Equal(2, m.Textos.Where(Function(t) t = "NO SE PUEDEN PONER MAS DE 8 HORAS").Count())
                ' An end before the start brings the start back to it.
                f.DateTimePicker1RNPE.Value = New Date(2031, 6, 20)
                f.DateTimePicker2RNPE.Value = New Date(2031, 6, 18)
                ' An end date before the start moves the start back to the end, the 18th.
                Assert.Equal(New Date(2031, 6, 18), f.DateTimePicker1RNPE.Value.Date)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub NuevaPeticionListaLosResponsablesDelClienteYTomaElElegido()
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESPONSABLES (Id, IDCENTRO, idcliente, IDEMPRESA, RESPONSABLE) VALUES (38201, '901', 38201, '1', 'GARCIA G2')")
        Using m As New Mensajes
            Dim f = Abrir(Of NuevaPeticion)("NuevaPeticionToolStripMenuItem")
            Try
                ' Shared client, company and centre read by the responsible search.
                AsignacionVariables.CliNP = "38201" : AsignacionVariables.ValorEmpresaNP = "1" : AsignacionVariables.valorCentroNP = "901"
                f.TextBox5NPI.Text = "GARC"
                ' Typing part of a name shows the list of matches.
                Assert.True(f.ListBox6NPI.Visible)
                f.ListBox6NPI.SelectedIndex = 0
                ' The click takes the chosen name and hides the list.
                Pulsar(f.ListBox6NPI)
                Assert.Equal("GARCIA G2", f.TextBox5NPI.Text)
                Assert.False(f.ListBox6NPI.Visible)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub NuevaPeticionAvisaDeUnaCategoriaSinDepartamentoYDejaLosNombresDeLasEmpresas()
        ' A category with no department link; removed in Finally.
        Entorno.Ejecutar("no3001", "INSERT INTO catego (cacodigo, canombre) VALUES (38202, 'SIN DPTO G2')")
        Using m As New Mensajes
            Dim f = Abrir(Of NuevaPeticion)("NuevaPeticionToolStripMenuItem")
            Try
                Assert.Contains("Hay categorias no definidas en la tabla de asignación, ponte en contacto con informática para incluirla", m.Textos)
                Dim lista = f.ListBoxempguvGC
                Using g = lista.CreateGraphics()
                    For n = 0 To lista.Items.Count - 1
                        ' Every item is drawn once, and drawing must not change the items' names.
                        GetType(ListBox).GetMethod("OnDrawItem", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lista, {New DrawItemEventArgs(g, lista.Font, lista.GetItemRectangle(n), n, DrawItemState.None)})
                    Next
                End Using
                ' The items still show the company's name.
                Assert.Contains("EMPRESA P1", lista.Items.Cast(Of Object).Select(Function(i) i.ToString()))
            Finally
                f.Close()
                Entorno.Ejecutar("no3001", "DELETE FROM catego WHERE cacodigo = 38202")
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ExportarParteNorviviaMarcaImpresosSoloLosDelSubclienteExportado()
        Dim dia = New Date(2032, 3, 8)
        ' Added only when missing. The two subclients are 38301 and 38302.
        Entorno.Ejecutar("no3001", "IF NOT EXISTS (SELECT 1 FROM clientes WHERE clcodigo = 658) INSERT INTO clientes (clempresa, clcodigo, clcentro, CLNOMBRE) VALUES ('1', 658, '1', 'NORVIVIA G3');
            INSERT INTO cencli (cclempresa, cclcodigo, cclcentrocliente, cclcentro, CCLNOMBRE) VALUES (1, '658', 38301, '1', 'BODAS G3'), (1, '658', 38302, '1', 'CONGRESOS G3')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO Restauracion (ID, IDPADRE, NEXO, DEPARTAMENTO, FECHAINICIO, CONFIRMADO, ESTADO, IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, CATEGORIA, TIPOCONTRATO, TRABAJADOR, HORAENTRADA, HORASALIDA, horas, SUBCLIENTE) VALUES " &
                         "(38301, 38301, 38301, 'Restauracion', @d, 'S', 'L', 658, '38301', '12', 'CAMARERO', 'DIARIO DE CONTRATO', 'BODA G3', '09:00', '15:00', 6, 'BODAS G3'), " &
                         "(38302, 38302, 38302, 'Restauracion', @d, 'S', 'L', 658, '38302', '12', 'CAMARERO', 'DIARIO DE CONTRATO', 'CONGRESO G3', '09:00', '15:00', 6, 'CONGRESOS G3')", "@d", dia)
        IO.Directory.CreateDirectory(IO.Path.Combine(Entorno.Compartida, "datos", "shercocap", "restauracion", "@"))
        Using m As New Mensajes
            Dim f = Abrir(Of ExportarParteNorvivia)("NORVIVIAToolStripMenuItem")
            f.ComboBox6CPRIU.SelectedItem = "Restauracion"
            f.DateTimePicker1CPRIU.Value = dia
            ' 38302 first so that choosing 38301 is a change.
            f.ComboBox1CPRIU.SelectedValue = 38302 : f.ComboBox1CPRIU.SelectedValue = 38301
            f.CheckBox1CPRIU.Checked = True
            f.Button1CPRIU.PerformClick()
            Assert.Equal({"Exportacion realizada con exito"}, m.Textos.ToArray())
        End Using
        ' Only the exported subclient's row is marked printed.
        Assert.Equal({38301}, Entorno.Ejecutar("PRIVAVIA", "SELECT ID FROM Restauracion WHERE impreso = '@' AND ID IN (38301, 38302)").Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))).ToArray())
    End Sub

    <Fact>
    Public Sub ModificarPeticionNoAdmiteOchoHorasYMedia()
        Dim dia = New Date(2032, 4, 20)
        ' 08:00 to 16:00, 8 hours.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO Restauracion (ID, IDPADRE, NEXO, IDDPTO, EMPRESA, CENTRO, FECHAINICIO, FECHAFIN, HORAENTRADA, HORASALIDA, IDCLIENTE, CLIENTE, IDTRABAJADOR, TRABAJADOR, CONTRATO, TIPOCONTRATO, CONFIRMADO, horas) VALUES " &
                         "(38311, 38311, 38311, '1', '1', '1', @d, @d, '08:00', '16:00', 38311, 'MODIFICA G3', 38311, 'SOL G3', 0, 'EVENTUAL', 'S', 8)", "@d", dia)
        Using m As New Mensajes
            Dim f = BuscarETT(dia)
            Using AlAbrirse(Of ModificarPeticion)(Sub(d)
                                                      ' 08:00 to 16:30 is 8.5 hours.
                                                      d.MaskedTextBox1.Text = "08:00" : d.MaskedTextBox2.Text = "16:30"
                                                      ' Enter on the exit time; Mono's MaskedTextBox raises no KeyPress for it, so its handler is called.
                                                      GetType(ModificarPeticion).GetMethod("MaskedTextBox2_KeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(d, {d.MaskedTextBox2, New KeyPressEventArgs(ChrW(13))})
                                                      d.Button4.PerformClick()
                                                  End Sub)
                Try
                    PulsarCelda(f.DataGridView1VPETT, 38311, 1)
                    ' A single message, the refusal.
                    Assert.Equal({"NO SE PUEDEN PONER MAS DE 8 HORAS"}, m.Textos.ToArray())
                Finally
                    f.Close()
                End Try
            End Using
        End Using
    End Sub

    ''' <summary>Imports a DATOS sheet with these lines for responsible RESPONSABLE through ImortarPedido and returns its messages.</summary>
    Private Shared Function ImportarPedido(responsable As String, ParamArray lineas() As String) As String()
        ' A temp folder of its own, named with Entorno's port.
        Dim carpeta = IO.Path.Combine(IO.Path.GetTempPath(), "g3-pedido-" & Entorno.Puerto)
        IO.Directory.CreateDirectory(IO.Path.Combine(carpeta, "C:", "Dallaren"))
        IO.File.WriteAllText(IO.Path.Combine(carpeta, "C:", "Dallaren", "pedido.xlsx"), "#DATOS" & vbCrLf &
            "FECHA;;FACTURAR;FUNCIONES;CANTIDAD;ENTRADA;HORAS;;SERVICIO;DIMENSION;SALON;EVENTO" & vbCrLf & String.Join(vbCrLf, lineas) & vbCrLf)
        Dim antes = Environment.CurrentDirectory
        ' Restored in Finally.
        Environment.CurrentDirectory = carpeta
        Try
            Using m As New Mensajes, f As New ImortarPedido
                f.Show()
                f.ComboBox6.SelectedItem = "Restauracion"
                f.TextBox5.Text = responsable
                f.Button1.PerformClick()
                ' Returned before the Finally restores the directory.
                Return m.Textos.ToArray()
            End Using
        Finally
            Environment.CurrentDirectory = antes
        End Try
    End Function

    <Fact>
    Public Sub ImortarPedidoGuardaElServicioComoSalonDeUnaLineaSinSalon()
        ' Two lines; the second has no SALON.
        Assert.Equal({"2 Peticiones importadas"}, ImportarPedido("JEFE G3", "2032-09-03;;FACT G3;CAMARERO;1;900;8;;COMIDA;100;SALON G3;BODA G3", "2032-09-03;;FACT G3;CAMARERO;1;900;8;;CENA;100;;GALA G3"))
        Dim filas = Entorno.Ejecutar("PRIVAVIA", "SELECT SALON FROM Restauracion WHERE pedidopor = 'JEFE G3' ORDER BY ID")
        ' The first joins SERVICIO, SALON and EVENTO; the second keeps only its SERVICIO.
        Assert.Equal({"COMIDA/SALON G3/BODA G3", "CENA"}, filas.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray())
    End Sub

    <Fact>
    Public Sub ImortarPedidoConUnaFuncionDesconocidaNoGuardaNingunaLinea()
        ' A line with an unknown function stops the whole import. The valid first line is not
        ' stored either.
        Assert.Equal({"CATEGORIA NO DEFINIDA, PONTE EN CONTACTO CON EL DEPARTAMENTO DE INFORMATICA"}, ImportarPedido("JEFA G3", "2032-09-04;;FACT G3;CAMARERO;1;900;8;;COMIDA;100;SALON G3;BODA G3", "2032-09-04;;FACT G3;MALABARISTA;1;900;8;;COMIDA;100;SALON G3;BODA G3"))
        Assert.Empty(Entorno.Ejecutar("PRIVAVIA", "SELECT ID FROM Restauracion WHERE pedidopor = 'JEFA G3'").Rows)
    End Sub

    <Fact>
    Public Sub PeticionesClienteConCentrosEnDosEmpresasListaLasDeAmbosConLasCategoriasDeCadaCentro()
        ' Employee 40101's client 40101 has a centre in company 1, centre 1 and one in company 2, centre 4, each with its category.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO DETALLEEMPLEADOS (IDEMPLEADO, empresa, idcliente, idsubcliente, centro) VALUES ('40101', '1', 40101, '1', '1'), ('40101', '2', 40101, '2', '4');
            INSERT INTO EnlaceDptoCat (IDCATEGORIA, iddpto) VALUES (40101, 1), (40102, 1);
            INSERT INTO PETICIONESCLIENTES (IDPETCLI, PCIDCLIENTE, PCIDSUBCLIENTE, PCEMPRESA, PCCENTRO, PCVALIDADO, PCCOMPLETADA, PCFECHAINICIO) VALUES (40101, '40101', '1', '1', '1', 'N', 'N', @d), (40102, '40101', '2', '2', '4', 'N', 'N', @d)", "@d", New Date(2032, 5, 3))
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcodigo, clcentro, CLNOMBRE) VALUES ('1', 40101, '1', 'CADENA G1'), ('2', 40101, '4', 'CADENA G1');
            INSERT INTO cencli (cclempresa, cclcodigo, cclcentrocliente, cclcentro, CCLNOMBRE, cclbloqueado) VALUES (1, '40101', 1, '1', 'SALA G1', 'N'), (2, '40101', 2, '4', 'TERRAZA G1', 'N');
            INSERT INTO catego (cacodigo, canombre) VALUES (40101, 'COCINERO G1'), (40102, 'CAMARERO G1');
            INSERT INTO fcentr (ftcategoria, ftcencli, ftcliente, ftempresa, ftcentro) VALUES ('40101', '1', '40101', '1', '1'), ('40102', '2', '40101', '2', '4')")
        Dim usuario = AsignacionVariables.IDEmpleado
        ' Switched to employee 40101; restored in Finally.
        AsignacionVariables.IDEmpleado = "40101"
        Using m As New Mensajes
            Dim f = Abrir(Of PeticionesCliente)("VerPeticionesToolStripMenuItem1")
            Try
                ' Requests of both companies are listed.
                Assert.Equal({"00040101", "00040102"}, Textos(f.DataGridViewPC, "IDPETCLI").OrderBy(Function(t) t).ToArray())
                ' The category expected for each subcentre.
                Dim categoria = Function() If(f.ComboBox2NPC.Text = "SALA G1", "COCINERO G1", "CAMARERO G1")
                Assert.Equal(categoria(), f.ComboBox3NPC.Text)
                ' 1 - index switches between the two subcentres.
                f.ComboBox2NPC.SelectedIndex = 1 - f.ComboBox2NPC.SelectedIndex
                Assert.Equal(categoria(), f.ComboBox3NPC.Text)
                Assert.Empty(m.Textos)
            Finally
                f.Close()
                AsignacionVariables.IDEmpleado = usuario
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub PeticionesClienteCuentaElTurnoDeNocheYNoGuardaMasDeOchoHoras()
        Using m As New Mensajes
            Dim f = AbrirPeticionesCliente()
            Try
                f.DateTimePicker1NPC.Value = New Date(2031, 5, 19) : f.DateTimePicker2NPC.Value = New Date(2031, 5, 19)
                ' 22:10 to 06:00 is 7 h 50 min; 8.5 hours, and a morning entry with an earlier exit (the next day), are more than 8.
                For Each turno In {"2210 0600", "0900 1730", "1000 0800"}
                    ' Each shift with 8 hours and one unit.
                    f.MaskedTextBox1NPC.Text = turno.Split(" "c)(0) : f.MaskedTextBox2NPC.Text = turno.Split(" "c)(1) : f.TextBox2NPC.Text = "8" : f.CantidadNPC.Text = "1"
                    Pulsar(f.PictureBox2NPC)
                Next
                ' Only the night shift is saved; the other two are refused.
                Assert.Equal({"petición guardada con éxito", "NO SE PUEDEN PONER MAS DE 8 HORAS", "NO SE PUEDEN PONER MAS DE 8 HORAS"}, m.Textos.ToArray())
                Dim horas = Entorno.Ejecutar("PRIVAVIA", "SELECT PCHORAS FROM PETICIONESCLIENTES WHERE PCFECHAINICIO = @d", "@d", New Date(2031, 5, 19))
                ' The stored hours are the night shift's 7.83.
                Assert.Equal({7.83D}, horas.Rows.Cast(Of DataRow).Select(Function(r) Math.Round(CDec(r(0)), 2)).ToArray())
            Finally
                f.Close()
            End Try
        End Using
    End Sub
End Class
