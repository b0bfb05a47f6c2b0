' Tests that drive the program's Windows Forms screens as a user would and then check both the
' database rows they write and the messages they show. Each test seeds rows with Ejecutar and
' opens a form. It fills the form's controls and fires its clicks and grid events through the
' reflection helpers Lanzar, Celda and Campo. It then asserts on the tables and on the texts that
' the Mensajes object collects. Dialogos closes named modal dialogs that would otherwise block the
' test. Tests that change shared AsignacionVariables values or the thread culture put them back in
' a Finally block so later tests start from the same state.
Imports System.Reflection
Imports BelteLio

''' <summary>P7: agenda, appointments, contacts, clients, users and the control screens.</summary>
Public Class P7Tests
    ''' <summary>
    ''' xUnit builds a new instance for every test, so this constructor runs before each test and
    ''' seeds the lookup rows that the agenda tests use as type, reception and department '701' and
    ''' '702'.
    ''' </summary>
    Public Sub New()
        Entorno.Preparar()
        ' Each INSERT is guarded by IF NOT EXISTS, so running the constructor many times leaves
        ' exactly one row per id instead of failing on a duplicate key or adding copies.
        Ejecutar("PRIVAVIA", "IF NOT EXISTS (SELECT 1 FROM AG2TIPOS WHERE AG2TID = '701')
            INSERT INTO AG2TIPOS (AG2TID, AG2TNOMBRE) VALUES ('701', 'Llamada P7')
            IF NOT EXISTS (SELECT 1 FROM AG2TIPORECEPCION WHERE AG2RID = '701')
            INSERT INTO AG2TIPORECEPCION (AG2RID, AG2RNOMBRE) VALUES ('701', 'Telefono P7')
            IF NOT EXISTS (SELECT 1 FROM AG2PARAQUIEN WHERE AG2PID = '701')
            INSERT INTO AG2PARAQUIEN (AG2PID, AG2PNOMBRE, AG2PHOTEL) VALUES ('701', 'INFORMATICA', 0)
            IF NOT EXISTS (SELECT 1 FROM AG2PARAQUIEN WHERE AG2PID = '702')
            INSERT INTO AG2PARAQUIEN (AG2PID, AG2PNOMBRE, AG2PHOTEL) VALUES ('702', 'RRHH P7', 0)")
    End Sub

    ''' <summary>Raises a control's protected On... method, as a user's click does.</summary>
    Private Shared Sub Lanzar(control As Object, metodo As String, e As EventArgs)
        ' The lookup uses e's runtime type as the single parameter type, so the argument must be
        ' exactly the type that the On... method declares: EventArgs.Empty matches
        ' OnClick(EventArgs), and a DataGridViewCellMouseEventArgs matches OnRowHeaderMouseClick.
        ' If no method matches, GetMethod returns Nothing and Invoke throws, which makes the test
        ' fail at this line.
        control.GetType().GetMethod(metodo, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {e.GetType()}, Nothing).Invoke(control, {e})
        ' Lets the form process any queued window messages (posted work, repaints, list reloads)
        ' before the caller asserts on what the click changed.
        Application.DoEvents()
    End Sub

    ''' <summary>Picks a list entry by its value, as a user's choice does (the combo may already show it).</summary>
    Private Shared Sub Elegir(combo As ComboBox, valor As Object)
        ' Clearing the selection first makes the next assignment a real change, so the combo's
        ' selection events fire even when it already showed this value.
        combo.SelectedIndex = -1
        combo.SelectedValue = valor
        ' Processes the messages raised by the selection change so that the form's handlers finish
        ' before the test goes on.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Inserts a task for employee '1' with type 701 and reception 701, using the given department
    ''' both as the target and as the origin, and returns its new id.
    ''' </summary>
    Private Shared Function Tarea(detalle As String, paraquien As Integer) As Integer
        ' SCOPE_IDENTITY() returns the identity of this insert as a numeric value in the first
        ' cell, and CInt turns it into the Integer that the tests look up in the grid.
        Return CInt(Ejecutar("PRIVAVIA", "INSERT INTO AGENDA2 (AG2IDEMPLEADO, AG2IDPARAQUIEN, AG2IDTIPO, AG2IDRECEPCION, AG2OBSERVACION, AG2IDORIGEN, AG2FECHA, AG2EMPRESA)
            VALUES ('1', @p, 701, 701, @d, @p, GETDATE(), 3); SELECT SCOPE_IDENTITY() AS id", "@p", paraquien, "@d", detalle).Rows(0)(0))
    End Function

    ''' <summary>
    ''' Finds the grid row whose AG2ID cell equals the id. First throws when the task is not listed,
    ''' so calling it also acts as a check that the row appears.
    ''' </summary>
    Private Shared Function Fila(f As AgendaV2, id As Integer) As DataGridViewRow
        Return f.DataGridViewAG2.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells("AG2ID").Value) = id)
    End Function

    ''' <summary>
    ''' A task for department 701 must be listed with the department and type names from the seeded
    ''' lookups, and no message may appear.
    ''' </summary>
    <Fact>
    Public Sub AgendaListaLasTareasDelDepartamento()
        ' The task is inserted before the form opens, so the form's first load has to pick it up.
        Dim id = Tarea("Tarea lista P7", 701)
        Using f As New AgendaV2, m As New Mensajes
            f.Show()
            Dim r = Fila(f, id)
            Assert.Equal("INFORMATICA", r.Cells("AG2PNOMBRE").Value)
            Assert.Equal("Llamada P7", r.Cells("AG2TNOMBRE").Value)
            Assert.Empty(m.Textos)
        End Using
        ' A machine that writes dates month first lists the same task.
        Dim cultura = Threading.Thread.CurrentThread.CurrentCulture
        ' With a month-first culture the form must still list the task, which checks that loading
        ' works when dates are written month first.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Try
            Using f As New AgendaV2, m As New Mensajes
                f.Show()
                Assert.Equal("Tarea lista P7", Fila(f, id).Cells("AG2OBSERVACION").Value)
            End Using
        Finally
            ' Restores the thread's culture, because xUnit may run later tests on this same
            ' thread.
            Threading.Thread.CurrentThread.CurrentCulture = cultura
        End Try
    End Sub

    ''' <summary>
    ''' Saving a new task through the form writes one row with the chosen department and employee
    ''' '1', and the form's own reload shows it.
    ''' </summary>
    <Fact>
    Public Sub AgendaNuevaTareaSeGuardaYSeLista()
        Using f As New AgendaV2, m As New Mensajes
            f.Show()
            ' All three combos get the seeded id "701"; the save's error messages in the next test
            ' show which of these choices it requires.
            Elegir(f.ComboBoxagnptp, "701")
            Elegir(f.ComboBoxagnpre, "701")
            Elegir(f.ComboBoxagdptnt, "701")
            f.TextBoxdetalle.Text = "Nueva tarea P7"
            ' The save is a PictureBox, which has no PerformClick, so its protected OnClick is
            ' raised instead.
            Lanzar(f.PictureBoxagbnp, "OnClick", EventArgs.Empty)
            Dim t = Ejecutar("PRIVAVIA", "SELECT AG2ID, AG2IDPARAQUIEN, AG2IDEMPLEADO, AG2ESTADO FROM AGENDA2 WHERE AG2OBSERVACION = 'Nueva tarea P7'")
            ' Exactly one row shows that a single click saved a single task.
            Assert.Equal(1, t.Rows.Count)
            Assert.Equal(701, CInt(t.Rows(0)("AG2IDPARAQUIEN")))
            Assert.Equal("1", t.Rows(0)("AG2IDEMPLEADO"))
            ' The save's own reload lists the task with its department of origin.
            Assert.Contains("Dpto origen: INFORMATICA", CStr(Fila(f, CInt(t.Rows(0)("AG2ID"))).Cells("Nombre").Value))
            ' A manual refresh must keep the new task listed; Fila throws if it has vanished.
            f.Buttonagact.PerformClick()
            Assert.NotNull(Fila(f, CInt(t.Rows(0)("AG2ID"))))
            Assert.Empty(m.Textos)
        End Using
    End Sub

    ''' <summary>
    ''' Three save attempts, each missing something different, must yield three messages in this
    ''' order and save nothing.
    ''' </summary>
    <Fact>
    Public Sub AgendaNuevaTareaRechazaLoQueFalta()
        Using f As New AgendaV2, m As New Mensajes
            f.Show()
            ' A worker number and a candidate number together give the first message.
            f.TextBoxcanditti.Text = "5"
            f.TextBoxAGTTINT.Text = "6"
            Lanzar(f.PictureBoxagbnp, "OnClick", EventArgs.Empty)
            f.TextBoxcanditti.Text = ""
            f.TextBoxAGTTINT.Text = ""
            ' With both numbers cleared but no action chosen, the second attempt gives "Tienes que
            ' seleccionar una acción".
            Lanzar(f.PictureBoxagbnp, "OnClick", EventArgs.Empty)
            Elegir(f.ComboBoxagnptp, "701")
            Elegir(f.ComboBoxagnpre, "701")
            Elegir(f.ComboBoxagdptnt, "701")
            ' The combos are now chosen but the detail text is empty, so the third attempt gives
            ' the detail message.
            Lanzar(f.PictureBoxagbnp, "OnClick", EventArgs.Empty)
            Assert.Equal({"no puedes tener numero de trabajador y candidato a la vez", "Tienes que seleccionar una acción", "Tienes que poner el detalle de la tarea"}, m.Textos.ToArray())
        End Using
    End Sub

    ''' <summary>
    ''' Closing a task must set AG2ESTADO to 2, write a detail row that starts with "Tarea cerrada:
    ''' " followed by the typed action, ask for confirmation once and reset the shown id to "0".
    ''' </summary>
    <Fact>
    Public Sub AgendaCerrarUnaTareaDejaLaTrazaYElEstado()
        Dim id = Tarea("Tarea a cerrar P7", 701)
        ' Respuesta = Yes is the answer that Mensajes gives to the confirmation question, so the
        ' close goes ahead.
        Using f As New AgendaV2, m As New Mensajes With {.Respuesta = DialogResult.Yes}
            f.Show()
            ' The grid needs a current cell on the task's row before the header click, because the
            ' event arguments below take their row index from CurrentCell.
            f.DataGridViewAG2.CurrentCell = Fila(f, id).Cells("AG2ID")
            ' Column index -1 marks a row-header click; the left button with one click is what the
            ' form's handler receives from a user.
            Lanzar(f.DataGridViewAG2, "OnRowHeaderMouseClick", New DataGridViewCellMouseEventArgs(-1, f.DataGridViewAG2.CurrentCell.RowIndex, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
            f.TextBoxNACC.Text = "Resuelto P7"
            ' Checked marks the action as closing the task, which is what leads to state 2 and the
            ' "Tarea cerrada" text below.
            f.CheckBoxCERENT.Checked = True
            Lanzar(f.PictureBoxNTRZ, "OnClick", EventArgs.Empty)
            Assert.Equal(2, CInt(Ejecutar("PRIVAVIA", "SELECT AG2ESTADO FROM AGENDA2 WHERE AG2ID = @id", "@id", id).Rows(0)(0)))
            Assert.Equal("Tarea cerrada: Resuelto P7", Ejecutar("PRIVAVIA", "SELECT DAG2ACCION FROM DETALLEAGENDA2 WHERE DAG2IDAGENDA = @id", "@id", CStr(id)).Rows(0)(0))
            Assert.Equal({$"¿Estas seguro de cerrar la tarea {id}?"}, m.Textos.ToArray())
            ' After the close the form clears its current task, so the shown id goes back to "0".
            Assert.Equal("0", f.Labelagid.Text)
        End Using
    End Sub

    ''' <summary>
    ''' A task sent to department 702 must not take a new action. The form refuses it with a message
    ''' and leaves the detail table empty.
    ''' </summary>
    <Fact>
    Public Sub AgendaNoDejaTocarUnaTareaEscaladaAOtroDepartamento()
        Dim id = Tarea("Tarea de otro P7", 702)
        ' Dialogos closes a modal form named "NONONONO" if one opens, so the test does not hang on
        ' it and can check afterwards that it appeared.
        Using f As New AgendaV2, m As New Mensajes, d As New Dialogos("NONONONO")
            f.Show()
            ' Clicking before any row is chosen must give the first message, "No se ha
            ' seleccionado ninguna tarea".
            Lanzar(f.PictureBoxNTRZ, "OnClick", EventArgs.Empty)
            f.DataGridViewAG2.CurrentCell = Fila(f, id).Cells("AG2ID")
            Lanzar(f.DataGridViewAG2, "OnRowHeaderMouseClick", New DataGridViewCellMouseEventArgs(-1, f.DataGridViewAG2.CurrentCell.RowIndex, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
            f.TextBoxNACC.Text = "Algo P7"
            Lanzar(f.PictureBoxNTRZ, "OnClick", EventArgs.Empty)
            Assert.Equal("No se ha seleccionado ninguna tarea", m.Textos(0))
            ' StartsWith is used because the message goes on past this opening text.
            Assert.StartsWith("Esta tarea ha sido escalada a otro departamento", m.Textos(1))
            Assert.Equal({"NONONONO"}, d.Vistos.ToArray())
            ' Zero detail rows for the task proves that the refused action was never written.
            Assert.Equal(0, Ejecutar("PRIVAVIA", "SELECT * FROM DETALLEAGENDA2 WHERE DAG2IDAGENDA = @id", "@id", CStr(id)).Rows.Count)
        End Using
    End Sub

    ''' <summary>
    ''' Choosing a company in the list must load only the centres that DETALLECENTROS links to it:
    ''' company '75' gets centre '755', and centre '756' belongs to company '76'.
    ''' </summary>
    <Fact>
    Public Sub AgendaEmpresaElegidaCargaSusCentros()
        Ejecutar("PRIVAVIA", "INSERT INTO no3001.dbo.empres (epempresa, epnombre) VALUES ('75', 'EMPRESA A P7'), ('76', 'EMPRESA B P7');
            INSERT INTO centro (ctrid, ctrcentro) VALUES ('755', 'CENTRO A P7'), ('756', 'CENTRO B P7');
            INSERT INTO DETALLECENTROS (DETCCENTRO, DETCEMPRESA) VALUES ('755', '75'), ('756', '76')")
        Using f As New AgendaV2, m As New Mensajes, d As New Dialogos("PasandoTrabajadores")
            f.Show()
            Dim lista = f.ListBoxempguvGCnt
            ' The list holds AgendaV2.listavvr items, and the one whose CampoOculto is "75" is
            ' selected as a user would select it. Single throws if the list has none or several
            ' such items.
            lista.SelectedItem = lista.Items.Cast(Of AgendaV2.listavvr).Single(Function(i) i.CampoOculto = "75")
            Application.DoEvents()
            ' Selecting alone is not enough here; the centres load on the list's click, which is
            ' raised after the selection.
            Lanzar(lista, "OnClick", EventArgs.Empty)
            Dim centros = CType(f.ComboBoxDelSel.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("ctrcentro"))).ToArray()
            Assert.Equal({"CENTRO A P7"}, centros)
            ' No "PasandoTrabajadores" dialog may open while the centres load.
            Assert.Empty(d.Vistos)
        End Using
    End Sub

    ''' <summary>
    ''' A task with no observation (AG2OBSERVACION left NULL) must stay listed after the detail
    ''' filter is typed and then cleared.
    ''' </summary>
    <Fact>
    Public Sub AgendaFiltroVacioNoOcultaTareasSinDetalle()
        ' AG2OBSERVACION is left out of the column list, so the new row has no detail text for the
        ' filter to match.
        Dim id = CInt(Ejecutar("PRIVAVIA", "INSERT INTO AGENDA2 (AG2IDEMPLEADO, AG2IDPARAQUIEN, AG2IDTIPO, AG2IDRECEPCION, AG2IDORIGEN, AG2FECHA, AG2EMPRESA)
            VALUES ('1', 701, 701, 701, 701, GETDATE(), 3); SELECT SCOPE_IDENTITY() AS id").Rows(0)(0))
        Using f As New AgendaV2, m As New Mensajes
            f.Show()
            f.TextBoxdet.Text = "P7"
            ' Emptying the filter must bring back every task, including those whose detail is
            ' NULL.
            f.TextBoxdet.Text = ""
            Assert.Contains(f.DataGridViewAG2.Rows.Cast(Of DataGridViewRow), Function(r) CInt(r.Cells("AG2ID").Value) = id)
        End Using
    End Sub

    ''' <summary>
    ''' A task with no origin department must still be listed. Its name cell must hold "Dpto origen:
    ''' " followed directly by a line feed, which is the empty origin.
    ''' </summary>
    <Fact>
    Public Sub AgendaListaUnaTareaSinDepartamentoDeOrigen()
        ' AG2IDORIGEN is left out, so the origin is NULL.
        Dim id = CInt(Ejecutar("PRIVAVIA", "INSERT INTO AGENDA2 (AG2IDEMPLEADO, AG2IDPARAQUIEN, AG2IDTIPO, AG2IDRECEPCION, AG2OBSERVACION, AG2FECHA, AG2EMPRESA)
            VALUES ('1', 701, 701, 701, 'Sin origen P7', GETDATE(), 3); SELECT SCOPE_IDENTITY() AS id").Rows(0)(0))
        Try
            Using f As New AgendaV2, m As New Mensajes
                f.Show()
                Assert.Contains("Dpto origen: " & vbLf, CStr(Fila(f, id).Cells("Nombre").Value))
                Assert.Empty(m.Textos)
            End Using
        Finally
            ' The row is deleted in Finally because this test inserts it with no P7 text in a
            ' searchable detail and it must not reach the lists of later tests.
            Ejecutar("PRIVAVIA", "DELETE FROM AGENDA2 WHERE AG2ID = @id", "@id", id)
        End Try
    End Sub

    ''' <summary>
    ''' Two advance tasks of 150 are selected together. Only the worker with a contract covering
    ''' today must be marked in AGNET4 and receive an email; the other is skipped.
    ''' </summary>
    <Fact>
    Public Sub AgendaAnticipoEntraEnNominaYAvisaAlTrabajador()
        Dim hoy = Date.Today
        ' The contract for worker 70720 started two years ago and ends in a year, so it covers
        ' today; worker 70721 has no contract row.
        Ejecutar("PRIVAVIA", "IF NOT EXISTS (SELECT 1 FROM AG2TIPOS WHERE AG2TID = '703') INSERT INTO AG2TIPOS (AG2TID, AG2TNOMBRE) VALUES ('703', 'Anticipo');
            INSERT INTO no3001.dbo.trabajador (trtrabajador, trempresa, trcentro, trnombrecompleto, tremail) VALUES (70720, '75', '1', 'Ana Anticipo P7', 'ana.p7@example.com'), (70721, '75', '1', 'Sin contrato P7', 'luis.p7@example.com');
            INSERT INTO no3001.dbo.contra (ctcontrato, cttrabajador, ctempresa, ctcentro, ctfechaini, ctfechafinprev) VALUES ('70720', '70720', '75', '1', @i, @f)",
            "@i", hoy.AddYears(-2), "@f", hoy.AddYears(1))
        ' The same task is inserted once per worker id, and the array keeps the new ids in the
        ' same order, so ids(0) is the worker with the contract.
        Dim ids = {"70720", "70721"}.Select(Function(t) CInt(Ejecutar("PRIVAVIA", "INSERT INTO AGENDA2 (AG2IDEMPLEADO, AG2IDPARAQUIEN, AG2IDTIPO, AG2IDRECEPCION, AG2OBSERVACION, AG2IDORIGEN, AG2FECHA, AG2EMPRESA, AG2centro, AG2IDTRABAJADOR, AG2CANTIDAD)
            VALUES ('1', 701, 703, 701, 'Anticipo P7', 701, GETDATE(), 75, '1', @t, 150); SELECT SCOPE_IDENTITY() AS id", "@t", t).Rows(0)(0))).ToArray()
        ' Servicios records what the program sends; its "mail" list is read below.
        Using f As New AgendaV2, m As New Mensajes With {.Respuesta = DialogResult.Yes}, servicios As New Servicios
            f.Show()
            ' The grid selects a row when it loads, so the selection is cleared before exactly the
            ' two seeded rows are chosen.
            f.DataGridViewAG2.ClearSelection()
            For Each id In ids
                Fila(f, id).Selected = True
            Next
            Lanzar(f.PictureBoxaanticipo, "OnClick", EventArgs.Empty)
            ' AGNET4 = 1 on the contracted worker's task marks the advance as passed on.
            Assert.Equal(1, CInt(Ejecutar("PRIVAVIA", "SELECT AGNET4 FROM AGENDA2 WHERE AG2ID = @id", "@id", ids(0)).Rows(0)(0)))
            ' Single fails if no email or more than one was sent, so the worker without a contract
            ' must not get one.
            Dim correo = servicios.Recibidos("mail").Single()
            Assert.Contains("To: ana.p7@example.com", correo)
            ' The message must also carry the STARTTLS marker that Servicios records for it.
            Assert.Contains("X-Tls: STARTTLS", correo)
        End Using
    End Sub

    ''' <summary>
    ''' Saving a contact with fields missing must complain about each one in turn. Once all three
    ''' are filled, it must write the row and list it.
    ''' </summary>
    <Fact>
    Public Sub ContactosGuardaUnContactoYLoLista()
        Using f As New BaseContactos, m As New Mensajes
            f.Show()
            ' The first click has every field empty and gives the client-name message; each later
            ' click fills one more field.
            f.Button1VPETTSCbc.PerformClick()
            f.TextBox1bc.Text = "Cliente P7"
            f.Button1VPETTSCbc.PerformClick()
            f.TextBox2bc.Text = "Ana P7"
            f.Button1VPETTSCbc.PerformClick()
            f.TextBox3bc.Text = "ana@p7.test"
            ' The fourth click has all three fields filled, so it is the one that saves.
            f.Button1VPETTSCbc.PerformClick()
            Assert.Equal({"Falta el nombre del cliente", "Falta el nombre de la persona de contacto", "Falta el correo electronico"}, m.Textos.ToArray())
            ' The row is looked up by client and email, and its contact column must hold the typed
            ' person.
            Assert.Equal("Ana P7", Ejecutar("PRIVAVIA", "SELECT BCCONTACTO FROM BASECONTACTOS WHERE BCCLIENTE = 'Cliente P7' AND BCEMAIL = 'ana@p7.test'").Rows(0)(0))
            Assert.Contains(CType(f.DataGridView1bc.DataSource, DataTable).Rows.Cast(Of DataRow), Function(r) r("BCCLIENTE").ToString() = "Cliente P7")
        End Using
    End Sub

    ''' <summary>
    ''' The birthday list for company '4' must show the worker born on today's day and month who has
    ''' a contract, and leave out the one with the same birth date and no contract.
    ''' </summary>
    <Fact>
    Public Sub CumpleanosListaLosTrabajadoresConContratoQueCumplenHoy()
        Dim hoy = Date.Today
        ' Both workers are born exactly 30 years before today. Only 70701 gets a contract, begun
        ' two months ago, so the contract is the only difference between them.
        Ejecutar("PRIVAVIA", "INSERT INTO no3001.dbo.empres (epempresa, epnombre) VALUES ('4', 'Empresa P7');
            INSERT INTO no3001.dbo.trabajador (trtrabajador, trempresa, trcentro, trnombrecompleto, trfechanac) VALUES (70701, '4', '1', 'Cumple P7', @n), (70702, '4', '1', 'Sin contrato P7', @n);
            INSERT INTO no3001.dbo.contra (ctcontrato, cttrabajador, ctempresa, ctcentro, ctfechaini) VALUES ('7070', '70701', '4', '1', @i)",
            "@n", hoy.AddYears(-30), "@i", hoy.AddMonths(-2))
        Using f As New ControlCumple, m As New Mensajes
            f.Show()
            Elegir(f.ComboBox1, "4")
            f.Button1.PerformClick()
            Dim filas = CType(f.DataGridView1.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) r("trnombrecompleto").ToString()).ToArray()
            Assert.Contains("Cumple P7", filas)
            Assert.DoesNotContain("Sin contrato P7", filas)
            Assert.Empty(m.Textos)
        End Using
    End Sub

    ''' <summary>
    ''' The switch must move both connection strings to the test catalogs on the test port and set
    ''' ModoSG to "100". A second click must bring back the normal catalogs with ModoSG "001" and
    ''' ModoSG2 empty.
    ''' </summary>
    <Fact>
    Public Sub CambiarBBDDPasaAPruebasYVuelve()
        ' Both connection strings are saved first so that Finally can restore them even if an
        ' assert fails in between.
        Dim privavia = AsignacionVariables.CadenaConexionPrivavia, sydania = AsignacionVariables.CadenaConexionSYDANIA
        Try
            Using f As New CambiarBBDD
                f.Show()
                ' The label shows "Normal" before the first click.
                Assert.Equal("Normal", f.Label3bbdd.Text)
                Lanzar(f.PictureBox1bbdd, "OnClick", EventArgs.Empty)
                Assert.Equal("100", AsignacionVariables.ModoSG)
                Assert.Contains("Data Source=127.0.0.1," & Entorno.Puerto & ";", AsignacionVariables.CadenaConexionPrivavia)
                Assert.Contains("initial catalog=PRIVAVIAPRUEBAS;", AsignacionVariables.CadenaConexionPrivavia)
                Assert.Contains("initial catalog=no3100;", AsignacionVariables.CadenaConexionSYDANIA)
                ' Opening the connection checks that the test catalog the string now names can
                ' really be reached, not just that the text changed.
                Using cn As New SqlClient.SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
                    cn.Open()
                End Using
                Lanzar(f.PictureBox1bbdd, "OnClick", EventArgs.Empty)
                Assert.Equal("001", AsignacionVariables.ModoSG)
                Assert.Equal("", AsignacionVariables.ModoSG2)
                Assert.Contains("initial catalog=PRIVAVIA;", AsignacionVariables.CadenaConexionPrivavia)
                Assert.Contains("initial catalog=no3001;", AsignacionVariables.CadenaConexionSYDANIA)
            End Using
        Finally
            ' These are shared global values, so they are reset whatever happened, to keep later
            ' tests on the normal databases.
            AsignacionVariables.ModoSG = "001"
            AsignacionVariables.ModoSG2 = ""
            AsignacionVariables.CadenaConexionPrivavia = privavia
            AsignacionVariables.CadenaConexionSYDANIA = sydania
        End Try
    End Sub

    ''' <summary>
    ''' A client manager creates a user for their client. A first try without a user name must fail,
    ''' and the saved user must get level "20", authorized "N", and the current client, company and
    ''' centre.
    ''' </summary>
    <Fact>
    Public Sub UsuariosDeClienteDaDeAltaUnUsuarioDelCliente()
        ' A user of its own for the client of company 4, so that the other parts' users list no client of another company.
        Ejecutar("PRIVAVIA", "INSERT INTO EMPLEADO (Id, Nombre, Pass, NivelAcceso, Autorizado, OKCONDICIONES, empresa, centro) VALUES (7078, 'gestor p7', 'c7', '10', 'S', 'S', 1, 1);
            INSERT INTO DETALLEEMPLEADOS (IDEMPLEADO, empresa, idcliente, idsubcliente, centro) VALUES ('7078', '4', 7077, '1', '1');
            INSERT INTO no3001.dbo.clientes (clempresa, clcodigo, clcentro, CLNOMBRE) VALUES ('4', 7077, '1', ' Cliente usuarios P7');
            INSERT INTO no3001.dbo.cencli (cclempresa, cclcodigo, cclcentrocliente, cclcentro, CCLNOMBRE) VALUES (4, '7077', 1, '1', 'Hotel P7')")
        ' Logs in as the seeded manager, so the current client, company and centre compared below
        ' are this user's.
        Entorno.Entrar("gestor p7", "c7")
        Using g As New GestionUsuariosCliente, m As New Mensajes
            g.Show()
            ' The click opens the program's default NuevoUsuario instance, which the test then
            ' takes from My.Forms.
            Lanzar(g.PictureBox1GCGSH, "OnClick", EventArgs.Empty)
            Dim f = BelteLio.My.MyProject.Forms.NuevoUsuario
            Assert.True(f.Visible)
            f.TextBox1.Text = "Usuario Cliente P7"
            ' Only the name is filled at this point, and this click gives "Falta el nombre de
            ' usuario".
            f.Button1.PerformClick()
            f.TextBox2.Text = "ucp7"
            f.TextBox3.Text = "clave7"
            f.TextBox4.Text = "ucp7@p7.test"
            f.Button1.PerformClick()
            Dim u = Ejecutar("PRIVAVIA", "SELECT NivelAcceso, autorizado, idcliente, empresa, centro FROM EMPLEADO WHERE NOMBRE = 'ucp7'")
            ' The new user's level, authorization, client, company and centre are turned to
            ' strings so they can be compared with the global values in one array.
            Assert.Equal({"20", "N", AsignacionVariables.Cli, AsignacionVariables.valorEmpresa, AsignacionVariables.valorCentro}, u.Rows(0).ItemArray.Select(Function(v) v.ToString()).ToArray())
            Assert.Equal({"Falta el nombre de usuario", "Usuario añadido con exito"}, m.Textos.ToArray())
        End Using
    End Sub

    ''' <summary>Sets a private field of a form, as the program's own list choice does.</summary>
    Private Shared Sub Campo(f As Object, nombre As String, valor As Object)
        ' GetField with these flags finds only non-public instance fields declared on the form's
        ' own class. If the name is wrong, GetField returns Nothing and SetValue throws.
        f.GetType().GetField(nombre, BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(f, valor)
    End Sub

    ''' <summary>Makes a grid cell current and raises a cell event on it, as a user's click does.</summary>
    Private Shared Sub Celda(g As DataGridView, metodo As String, fila As DataGridViewRow, Optional columna As Integer = 0)
        ' A hidden cell cannot be made current in a DataGridView, so when the requested column is
        ' hidden, the first visible column is used for CurrentCell instead.
        g.CurrentCell = fila.Cells(If(g.Columns(columna).Visible, columna, g.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.Visible).Index))
        ' The event still reports the requested column, so the handler sees that column even when
        ' CurrentCell sits on another one.
        Lanzar(g, metodo, New DataGridViewCellEventArgs(columna, fila.Index))
    End Sub

    ''' <summary>Clicks the MDIMenu item and returns the screen it opened in PanelContenedor.</summary>
    Private Shared Function AbrirDelMenu(Of T As Form)(menu As MDIMenu, item As String) As T
        ' Menu items are found by name among public and non-public properties of the menu, because
        ' the designer may declare them either way. PerformClick then runs the item's real
        ' handler.
        CType(menu.GetType().GetProperty(item, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(menu), ToolStripMenuItem).PerformClick()
        Application.DoEvents()
        ' Single fails if the click left no screen of type T in the panel, or more than one.
        Return menu.PanelContenedor.Controls.OfType(Of T)().Single()
    End Function

    ''' <summary>
    ''' A uniform request must first refuse a missing garment and then a zero quantity, and save
    ''' only when the quantity is 2. Picking another garment and then the first again must keep the
    ''' first garment's own ids.
    ''' </summary>
    <Fact>
    Public Sub AgendaSolicitudDeUniformeGuardaLaTarea()
        ' Two garments of one brand, each with 10 units in size '7071', and a contract for worker
        ' 70710 with company '3' and centre '1' that covers today.
        Ejecutar("PRIVAVIA", "INSERT INTO PRENDAS (IDPRENDA, PRENDA, IDMARCA) VALUES (7070, 'Abrigo P7', '7071'), (7071, 'Chaqueta P7', '7071');
            INSERT INTO TALLAS (IDTALLA, TALLA) VALUES ('7071', 'XP7');
            INSERT INTO TIPOMARCA (MAID, MANOMBRE) VALUES ('7071', 'Marca P7');
            INSERT INTO STOCKROPA (SKIDPRODUCTO, skcantidad, sksexo, SKTALLA, SKMARCA) VALUES ('7070', 10, '0', '7071', '7071'), ('7071', 10, '0', '7071', '7071');
            INSERT INTO no3001.dbo.contra (ctcontrato, cttrabajador, ctempresa, ctcentro, ctfechaini, ctfechafinprev) VALUES ('70710', '70710', '3', '1', @i, @f)",
            "@i", Date.Today.AddYears(-2), "@f", Date.Today.AddYears(1))
        Using f As New AgendaV2, m As New Mensajes
            f.Show()
            ' The private fields are set as the program's own list choice would set them, giving
            ' the request company "3" and centre "1".
            Campo(f, "varagempresau", "3")
            Campo(f, "primercentroAG", "1")
            f.TextBoxUFTTI.Text = "70710"
            ' The first click, before a garment is chosen, gives "Tienes que seleccionar una
            ' prenda".
            Lanzar(f.PictureBoxufsolicita, "OnClick", EventArgs.Empty)
            ' The lists' first garment and size, picked first as the lists open, take their own ids.
            f.ComboBoxgtprenda.SelectedValue = 7070
            f.ComboBoxufsexo.SelectedItem = "FEMENINO"
            f.ComboBoxuftalla.SelectedValue = "7071"
            f.TextBoxufcant.Text = "0"
            ' A quantity of "0" is refused with "Tienes que poner una cantidad valida".
            Lanzar(f.PictureBoxufsolicita, "OnClick", EventArgs.Empty)
            f.TextBoxufcant.Text = "2"
            Lanzar(f.PictureBoxufsolicita, "OnClick", EventArgs.Empty)
            Assert.Equal({"Tienes que seleccionar una prenda", "Tienes que poner una cantidad valida"}, m.Textos.ToArray())
            Dim t = Ejecutar("PRIVAVIA", "SELECT AG2PRENDA, AG2TALLA, AG2SEXO, AG2CANTPRENDA, AG2IDTIPO, AG2IDPARAQUIEN, AG2CODALMACEN, AG2IDPRENDA, AG2IDMARCA FROM AGENDA2 WHERE AG2IDTRABAJADOR = '70710'")
            ' The stored code AG2CODALMACEN joins garment, sex and size: "Abrigo P7" & "FEMENINO"
            ' & "XP7".
            Assert.Equal({"Abrigo P7", "XP7", "FEMENINO", "2", "14", "11", "Abrigo P7FEMENINOXP7", "7070", "7071"}, t.Rows(0).ItemArray.Select(Function(v) v.ToString()).ToArray())
            ' After another garment, the list's first takes its own id again.
            Elegir(f.ComboBoxgtprenda, 7071)
            ' Going back to the first garment must leave it at index 0 with its ids, not the ids
            ' of the garment chosen before.
            Elegir(f.ComboBoxgtprenda, 7070)
            Assert.Equal(0, f.ComboBoxgtprenda.SelectedIndex)
            Lanzar(f.PictureBoxufsolicita, "OnClick", EventArgs.Empty)
            ' Both saved rows must hold garment 7070 and brand 7071, concatenated as "70707071".
            Assert.Equal({"70707071", "70707071"}, Ejecutar("PRIVAVIA", "SELECT AG2IDPRENDA, AG2IDMARCA FROM AGENDA2 WHERE AG2IDTRABAJADOR = '70710'").Rows.Cast(Of DataRow).Select(Function(r) String.Concat(r.ItemArray)).ToArray())
        End Using
    End Sub

    ''' <summary>
    ''' An appointment inside the 09:00–14:00 availability is saved once. Times not on 15-minute
    ''' steps, times that overlap it and times outside availability are refused, each with its own
    ''' message.
    ''' </summary>
    <Fact>
    Public Sub CitasNuevaCitaEnHoraDisponibleSeGuardaYNoSeRepite()
        Dim dia = Date.Today.AddDays(30)
        ' The availability runs from the day before to the day after the chosen day, so only the
        ' hours decide whether a time is free.
        Ejecutar("PRIVAVIA", "INSERT INTO DISPONIBILIDADCITAS (DCTFECHAINICIO, DCTFECHAFIN, DCTHORAINICIO, DCTHORAFIN) VALUES (@a, @b, '09:00', '14:00')", "@a", dia.AddDays(-1), "@b", dia.AddDays(1))
        Using f As New AgendaCitas, m As New Mensajes
            f.Show()
            f.ComboBoxempnc.SelectedItem = "OUTSOURCING"
            f.DateTimePickerfcitanueva.Value = dia
            f.TextBoxncasunt.Text = "Cita P7"
            f.TextBoxnctra.Text = "70711"
            f.MaskedTextBoxnchora.Text = "10:10"
            f.MaskedTextBoxnchoraf.Text = "10:30"
            ' 10:10 is not on a quarter-hour step, so this click gives the 15-minute message.
            f.Buttonncgua.PerformClick()
            f.MaskedTextBoxnchora.Text = "10:00"
            ' 10:00–10:30 is on the grid and free, so it is saved.
            f.Buttonncgua.PerformClick()
            Dim c = Ejecutar("PRIVAVIA", "SELECT CTFECHA, CTHORAINICIO, CTHORAFIN, ctempresa, ctcentro, CTPROCEDENCIA FROM CITASAGENDA WHERE CTIDTRABAJADOR = '70711'")
            Assert.Equal(1, c.Rows.Count)
            Assert.Equal(dia, CDate(c.Rows(0)("CTFECHA")))
            ' Skip(1) leaves out the date; with "OUTSOURCING" chosen the row is stored with
            ' company "3" and centre "1", and "admin" as its source.
            Assert.Equal({"10:00:00", "10:30:00", "3", "1", "admin"}, c.Rows(0).ItemArray.Skip(1).Select(Function(v) v.ToString()).ToArray())
            f.TextBoxncasunt.Text = "Otra cita P7"
            f.TextBoxnctra.Text = "70712"
            f.MaskedTextBoxnchora.Text = "10:15"
            f.MaskedTextBoxnchoraf.Text = "10:45"
            f.DateTimePickerfcitanueva.Value = dia
            ' 10:15–10:45 overlaps the saved 10:00–10:30, so it is refused.
            f.Buttonncgua.PerformClick()
            f.MaskedTextBoxnchora.Text = "15:00"
            f.MaskedTextBoxnchoraf.Text = "15:30"
            ' 15:00–15:30 lies after the 14:00 end of availability, so it is refused as well.
            f.Buttonncgua.PerformClick()
            Assert.Equal({"La hora tiene que ir en franjas de 15 minutos", "Cita añadida con éxito", "La hora NO esta disponible", "La hora NO esta disponible"}, m.Textos.ToArray())
        End Using
    End Sub

    ''' <summary>
    ''' A new appointment that encloses a booked one must be refused even though neither edge falls
    ''' inside it. The next free slot must be accepted.
    ''' </summary>
    <Fact>
    Public Sub CitasNoSeSolapaConLaQueQuedaDentroYAceptaLaHoraLibreSiguiente()
        Dim dia = Date.Today.AddDays(31)
        Ejecutar("PRIVAVIA", "INSERT INTO DISPONIBILIDADCITAS (DCTFECHAINICIO, DCTFECHAFIN, DCTHORAINICIO, DCTHORAFIN) VALUES (@a, @b, '09:00', '14:00')", "@a", dia.AddDays(-1), "@b", dia.AddDays(1))
        ' Two bookings on the day, 10:15–10:30 and 12:30–13:00, for another worker.
        Ejecutar("PRIVAVIA", "INSERT INTO CITASAGENDA (CTFECHA, CTHORAINICIO, CTHORAFIN, CTIDTRABAJADOR) VALUES (@d, '10:15', '10:30', '70713'), (@d, '12:30', '13:00', '70713')", "@d", dia)
        Using f As New AgendaCitas, m As New Mensajes
            f.Show()
            f.ComboBoxempnc.SelectedItem = "OUTSOURCING"
            f.DateTimePickerfcitanueva.Value = dia
            f.TextBoxncasunt.Text = "Cita larga P7"
            f.TextBoxnctra.Text = "70714"
            f.MaskedTextBoxnchora.Text = "10:00"
            f.MaskedTextBoxnchoraf.Text = "11:00"
            ' 10:00–11:00 contains the whole 10:15–10:30 booking, so it must be refused.
            f.Buttonncgua.PerformClick()
            f.MaskedTextBoxnchora.Text = "11:30"
            f.MaskedTextBoxnchoraf.Text = "12:00"
            ' 11:30–12:00 ends before 12:30, so it is free.
            f.Buttonncgua.PerformClick()
            Assert.Equal({"La hora NO esta disponible", "Cita añadida con éxito"}, m.Textos.ToArray())
        End Using
        ' Only the second attempt was stored, which is checked after the form is closed.
        Assert.Equal({"11:30:00"}, Ejecutar("PRIVAVIA", "SELECT CTHORAINICIO FROM CITASAGENDA WHERE CTIDTRABAJADOR = '70714'").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString()).ToArray())
    End Sub

    ''' <summary>
    ''' An availability range is added once, and a narrower range with the same hours inside it is
    ''' refused. The management screen then shows the chosen range's end and resets its checkboxes.
    ''' </summary>
    <Fact>
    Public Sub DisponibilidadSeAñadeYNoSeSolapa()
        Dim dia = Date.Today.AddDays(400)
        Using f As New DisponibilidadCitas, m As New Mensajes
            f.Show()
            f.DateTimePickerDCTHASTA.Value = dia.AddDays(2)
            f.DateTimePickerDCTDESDE.Value = dia
            f.MaskedTextBoxdcthi.Text = "08:00"
            f.MaskedTextBoxdcthf.Text = "12:00"
            ' The first range spans three days, from dia to dia plus 2, from 08:00 to 12:00.
            Lanzar(f.PictureBox3PREP, "OnClick", EventArgs.Empty)
            f.DateTimePickerDCTHASTA.Value = dia.AddDays(1)
            ' The same start and hours up to dia plus 1 overlap the saved range, so this click
            ' gives the interference message.
            Lanzar(f.PictureBox3PREP, "OnClick", EventArgs.Empty)
            Dim d = Ejecutar("PRIVAVIA", "SELECT DCTFECHAINICIO, DCTFECHAFIN FROM DISPONIBILIDADCITAS WHERE DCTHORAFIN = '12:00'")
            Assert.Equal(1, d.Rows.Count)
            ' The one stored row keeps the first range's start and end.
            Assert.Equal({dia, dia.AddDays(2)}, {CDate(d.Rows(0)(0)), CDate(d.Rows(0)(1))})
            Assert.Contains(CType(f.DataGridViewDCT.DataSource, DataTable).Rows.Cast(Of DataRow), Function(r) r("DCTHORAFIN").ToString() = "12:00")
            Assert.Equal({"Esta disponibilidad interfiere con otra ya puesta o esta repetida"}, m.Textos.ToArray())
        End Using
        Using g As New GestionDisponibilidad
            g.Show()
            g.MonthCalendar1.SetSelectionRange(#12/1/2025#, #12/4/2025#)
            g.Button2.PerformClick()
            ' After Button2 the label shows the end of the selected range in day-first form.
            Assert.Equal("04/12/2025", g.Label2.Text)
            g.CheckBox1Disp.Checked = True : g.CheckBox2Disp.Checked = True : g.CheckBox3Disp.Checked = True
            Lanzar(g.PictureBox1vp, "OnClick", EventArgs.Empty)
            ' After the click the first three checkboxes are unchecked and only the fourth is
            ' checked.
            Assert.Equal({False, False, False, True}, {g.CheckBox1Disp.Checked, g.CheckBox2Disp.Checked, g.CheckBox3Disp.Checked, g.CheckBox4Disp.Checked})
        End Using
    End Sub

    ''' <summary>
    ''' In the old agenda, opening an advance and pressing Button1 must mark it accepted, and
    ''' pressing Button2 on another must mark it rejected. Both are written to the same row's flags.
    ''' </summary>
    <Fact>
    Public Sub AgendaAntiguaAceptaYRechazaAnticipos()
        Ejecutar("PRIVAVIA", "INSERT INTO AGENDA (IDAGENDA, TRABAJADOR, PARAQUIEN, PAPELESPAROBSERVA, ANTICIPOCANTIDAD, ANTICIPOENTREGADO, citacerrada, ANTICIPOACEPTADO, ANTICIPORECHAZADO) VALUES
            ('7071', 'Anticipo uno P7', 'Anticipo', 'Anticipo', '100', 'N', 'N', 'N', 'N'), ('7072', 'Anticipo dos P7', 'Anticipo', 'Anticipo', '50', 'N', 'N', 'N', 'N')")
        Using f As New VerCitas, m As New Mensajes
            f.Show()
            ' CheckBox3's click lists the advances, so the seeded rows appear in the grid.
            Lanzar(f.CheckBox3, "OnClick", EventArgs.Empty)
            For Each id In {"7071", "7072"}
                Dim fila = f.DataGridView1.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("IDAGENDA").Value.ToString() = id)
                ' A double-click on column 2 of the row opens DatosCita for that advance.
                Celda(f.DataGridView1, "OnCellContentDoubleClick", fila, 2)
                Dim d = BelteLio.My.MyProject.Forms.DatosCita
                Assert.True(d.Visible)
                Assert.Equal(id, d.LabelID.Text)
                ' Button1 accepts the first advance and Button2 rejects the second.
                If id = "7071" Then d.Button1.PerformClick() Else d.Button2.PerformClick()
            Next
            Dim a = Ejecutar("PRIVAVIA", "SELECT IDAGENDA, ANTICIPOACEPTADO, ANTICIPORECHAZADO FROM AGENDA WHERE IDAGENDA IN ('7071', '7072') ORDER BY IDAGENDA")
            ' Each string joins the id with the accepted and rejected flags, so "7071SN" is
            ' accepted only and "7072NS" is rejected only.
            Assert.Equal({"7071SN", "7072NS"}, a.Rows.Cast(Of DataRow).Select(Function(r) String.Concat(r.ItemArray)).ToArray())
            Assert.Empty(m.Textos)
        End Using
    End Sub

    ''' <summary>
    ''' Of the unmarked advances, only this year's must remain after Button1 filters, and "Otro
    ''' concepto" must open in DatosCita from the list that CheckBox4 shows.
    ''' </summary>
    <Fact>
    Public Sub VerCitasListaAnticiposSinMarcarSoloDelAñoYAbreOtroConcepto()
        ' An advance of this month not yet accepted or rejected (both flags NULL), one of the same month a year ago, and an open "Otro concepto".
        Dim mes = Format(Date.Today, "yyyyMM")
        ' Both FECHACITA values are built from a year and month followed by "05", one for this
        ' month and one for the same month a year earlier.
        Ejecutar("PRIVAVIA", "INSERT INTO AGENDA (IDAGENDA, FECHACITA, TRABAJADOR, PARAQUIEN, PAPELESPAROBSERVA, ANTICIPOCANTIDAD, ANTICIPOENTREGADO, citacerrada, EMPRESA) VALUES
            ('1101', @este, 'Anticipo nuevo P7', 'Anticipo', 'Anticipo', '80', 'N', 'N', 'ETT'), ('1102', @pasado, 'Anticipo viejo P7', 'Anticipo', 'Anticipo', '90', 'N', 'N', 'ETT'),
            ('1103', @este, 'Otro concepto P7', 'Administracion', 'Otro concepto', NULL, NULL, 'N', 'ETT')", "@este", mes & "05", "@pasado", Format(Date.Today.AddYears(-1), "yyyyMM") & "05")
        Using f As New VerCitas, m As New Mensajes
            f.Show()
            Lanzar(f.CheckBox3, "OnClick", EventArgs.Empty)
            Assert.Contains(f.DataGridView1.Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells("IDAGENDA").Value) = "1101")
            f.Button1.PerformClick()
            ' Of the rows whose ids start with "110", only 1101 may remain, since 1102 is from
            ' last year and 1103 is not an advance.
            Assert.Equal({"1101"}, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("IDAGENDA").Value)).Where(Function(i) i.StartsWith("110")).ToArray())
            Lanzar(f.CheckBox4, "OnClick", EventArgs.Empty)
            Celda(f.DataGridView1, "OnCellContentDoubleClick", f.DataGridView1.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("IDAGENDA").Value) = "1103"), 2)
            Dim d = BelteLio.My.MyProject.Forms.DatosCita
            Assert.True(d.Visible)
            Assert.Equal("1103", d.LabelID.Text)
            ' The dialog is closed by hand because it is the program's default instance and would
            ' otherwise stay open for later tests.
            d.Close()
            Assert.Empty(m.Textos)
        End Using
    End Sub

    ''' <summary>
    ''' Registering a client in SGM must give it the next id after the current maximum and store its
    ''' company and centre. It must also add the SGM manager as a new contact, and a second try must
    ''' report the client as existing.
    ''' </summary>
    <Fact>
    Public Sub AltaClienteSGMDaDeAltaAlClienteYSuResponsable()
        ' The seeded row with Id 7000 ensures MAX(Id) is at least 7000, so the expected next id
        ' below is known.
        Ejecutar("PRIVAVIA", "INSERT INTO SGMCLIENTES (Id, idcliente, empresa, centro) VALUES (7000, 7000, '9', '9');
            INSERT INTO no3001.dbo.clientes (clempresa, clcodigo, clcentro, CLNOMBRE, CLBLOQUEADO) VALUES ('1', 7081, '1', 'Cliente SGM P7', 'N');
            INSERT INTO no3001.dbo.contacencli (coclcempresa, coclccentro, coclcliente, coclcentrocliente, coclnumcont, coclnombre) VALUES ('1', '1', '7081', '3', '1', 'Jefe P7')")
        ' For example, with 7000 as the highest id the new client must get 7001.
        Dim siguiente = CInt(Ejecutar("PRIVAVIA", "SELECT MAX(Id) FROM SGMCLIENTES").Rows(0)(0)) + 1
        Using f As New AltaClienteSGM, m As New Mensajes With {.Respuesta = DialogResult.Yes}
            f.Show()
            f.ComboBox5.SelectedItem = "Madrid"
            f.TextBox11.Text = "7081"
            ' With no email yet, the first click gives "Falta poner el correo del responsable
            ' SGM".
            Lanzar(f.PictureBox3, "OnClick", EventArgs.Empty)
            f.TextBox1.Text = "sgm@p7.test"
            f.TextBox5.Text = "Responsable P7"
            ' The second click asks for confirmation, answered Yes, and registers the client.
            Lanzar(f.PictureBox3, "OnClick", EventArgs.Empty)
            ' The third click finds the client already registered and only reports it.
            Lanzar(f.PictureBox3, "OnClick", EventArgs.Empty)
            Dim s = Ejecutar("PRIVAVIA", "SELECT Id, empresa, centro, USUARIO FROM SGMCLIENTES WHERE idcliente = 7081")
            Assert.Equal({CStr(siguiente), "1", "1", "admin"}, s.Rows(0).ItemArray.Select(Function(v) v.ToString()).ToArray())
            Dim c = Ejecutar("PRIVAVIA", "SELECT coclnombre, coclcargo, coclnumcont, coclcentrocliente FROM no3001.dbo.contacencli WHERE coclcliente = '7081' AND coclemail = 'sgm@p7.test'")
            ' Contact number 1 already exists for the client, so the manager becomes contact 2
            ' with the SGM manager title and sub-client '3' from that contact.
            Assert.Equal({"Responsable P7", "RESPONSABLE SGM", "2", "3"}, c.Rows(0).ItemArray.Select(Function(v) v.ToString()).ToArray())
            Assert.Equal({"Falta poner el correo del responsable SGM", "Se va a dar de alta al cliente ", "EL cliente  ya existe"}, m.Textos.ToArray())
        End Using
    End Sub

    ''' <summary>
    ''' Adding a user without an access level must fail. With level 5 the user is saved unauthorized
    ''' and listed. Choosing a company and then a user must list that user's sub-clients and client.
    ''' </summary>
    <Fact>
    Public Sub ControlDeUsuariosDaDeAltaUnUsuario()
        ' Company '3' is added only if missing, because other tests may already have created it.
        Ejecutar("PRIVAVIA", "IF NOT EXISTS (SELECT 1 FROM no3001.dbo.empres WHERE epempresa = '3') INSERT INTO no3001.dbo.empres (epempresa, epnombre) VALUES ('3', 'OUTSOURCING');
            INSERT INTO EMPLEADO (Id, Nombre, Pass, NivelAcceso, Autorizado) VALUES (7091, 'usuario p7c', 'x', '7', 'S');
            INSERT INTO DETALLEEMPLEADOS (IDEMPLEADO, empresa, idcliente, idsubcliente, centro) VALUES ('7091', '3', 7082, '1', '1');
            INSERT INTO no3001.dbo.clientes (clempresa, clcodigo, clcentro, CLNOMBRE, CLBLOQUEADO) VALUES ('3', 7082, '1', 'Cliente usuarios P7', 'N');
            INSERT INTO no3001.dbo.cencli (cclempresa, cclcodigo, cclcentrocliente, cclcentro, CCLNOMBRE, cclbloqueado) VALUES (3, '7082', 1, '1', 'Sub usuarios P7', 'N')")
        Using f As New ControlDeUsuarios, m As New Mensajes
            f.Show()
            f.TextBox3CDEM.Text = "7090"
            f.TextBox11CDEM.Text = "usuario p7b"
            f.TextBox1CDEM.Text = "clave7"
            f.TextBox2CDEM.Text = "u@p7.test"
            ' No level chosen yet, so this click gives "Nivel de acceso no seleccionado".
            Lanzar(f.PictureBox1CDEM, "OnClick", EventArgs.Empty)
            f.ComboBox1CDEM.SelectedItem = "Nivel 5 (Administracion)"
            Lanzar(f.PictureBox1CDEM, "OnClick", EventArgs.Empty)
            Dim u = Ejecutar("PRIVAVIA", "SELECT NivelAcceso, Pass, correo, autorizado, SYDANIA, grado FROM EMPLEADO WHERE NOMBRE = 'usuario p7b'")
            ' Trim is applied because some of these columns come back padded with spaces.
            Assert.Equal({"5", "clave7", "u@p7.test", "N", "7090", "3"}, u.Rows(0).ItemArray.Select(Function(v) v.ToString().Trim()).ToArray())
            Assert.Contains(CType(f.DataGridView3CDEM.DataSource, DataTable).Rows.Cast(Of DataRow), Function(r) r("NOMBRE").ToString() = "usuario p7b")
            Assert.Equal({"Nivel de acceso no seleccionado", "Usuario añadido con exito"}, m.Textos.ToArray())
            ' Choosing a company and then a user lists the company's clients and the user's.
            Elegir(f.ComboBox6CDEM, "3")
            Dim c = f.DataGridView3CDEM.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("NOMBRE").Value.ToString() = "usuario p7c")
            ' The cell must be current before the content click, as a user's click would make it.
            f.DataGridView3CDEM.CurrentCell = c.Cells(1)
            Lanzar(f.DataGridView3CDEM, "OnCellContentClick", New DataGridViewCellEventArgs(1, c.Index))
            Assert.Contains(CType(f.DataGridView1CDEM.DataSource, DataTable).Rows.Cast(Of DataRow), Function(r) r("cclnombre").ToString() = "Sub usuarios P7")
            ' Single fails unless exactly one client row is listed for the seeded user.
            Assert.Equal("Cliente usuarios P7", CType(f.DataGridView2CDEM.DataSource, DataTable).Rows.Cast(Of DataRow).Single()("clnombre"))
        End Using
    End Sub

    ''' <summary>
    ''' Adding an employee from company ETT and centre Malaga must store centre "2". Editing an
    ''' existing employee must change the email and leave the password as it was.
    ''' </summary>
    <Fact>
    Public Sub DetalleEmpleadosGuardaElCentroDelNuevoYNoCambiaLaClaveOculta()
        Ejecutar("PRIVAVIA", "INSERT INTO EMPLEADO (Id, Nombre, Pass, NivelAcceso, correo, Autorizado, SYDANIA, GRADO) VALUES (7093, 'responsable p7', 'secreta7', '7', 'r@p7.test', 'S', '7093', '3')")
        Dim acceso = AsignacionVariables.VarAcceso
        Try
            ' The access level is set to "7" for this screen and restored in Finally, since it is
            ' global.
            AsignacionVariables.VarAcceso = "7"
            Using f As New ControlDetalleEmpleados, m As New Mensajes
                f.Show()
                f.ComboBox6CDEM.SelectedItem = "ETT"
                f.ComboBox5CDEM.SelectedItem = "Malaga"
                f.ComboBox1CDEM.SelectedIndex = 0
                f.TextBox3CDEM.Text = "7094"
                f.TextBox11CDEM.Text = "nuevo p7"
                f.TextBox1CDEM.Text = "clave94"
                f.TextBox2CDEM.Text = "n@p7.test"
                ' The first image saves a new employee from the filled fields.
                Lanzar(f.PictureBox1CDEM, "OnClick", EventArgs.Empty)
                Assert.Equal("2", Ejecutar("PRIVAVIA", "SELECT centro FROM EMPLEADO WHERE Nombre = 'nuevo p7'").Rows(0)(0).ToString())
                Dim c = f.DataGridView3CDEM.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("NOMBRE").Value.ToString() = "responsable p7")
                f.DataGridView3CDEM.CurrentCell = c.Cells(1)
                ' Clicking the existing employee's row loads them into the form for editing.
                Lanzar(f.DataGridView3CDEM, "OnCellContentClick", New DataGridViewCellEventArgs(1, c.Index))
                f.ComboBox1CDEM.SelectedIndex = 0
                f.TextBox2CDEM.Text = "otro@p7.test"
                ' The second image saves the edit, and only the first save's message is expected
                ' in total.
                Lanzar(f.PictureBox2CDEM, "OnClick", EventArgs.Empty)
                Assert.Equal({"Usuario añadido con exito"}, m.Textos.ToArray())
            End Using
        Finally
            AsignacionVariables.VarAcceso = acceso
        End Try
        ' The row is read after the form is closed: the password must still be the seeded one and
        ' the email the new one.
        Dim u = Ejecutar("PRIVAVIA", "SELECT Pass, correo FROM EMPLEADO WHERE Id = 7093")
        Assert.Equal({"secreta7", "otro@p7.test"}, {CStr(u.Rows(0)(0)), CStr(u.Rows(0)(1))})
    End Sub

    ''' <summary>
    ''' Searching free clients while a coordinator is chosen must show only the free client. Every
    ''' free client must be labelled with its company, and adding with no coordinator matched must
    ''' write nothing.
    ''' </summary>
    <Fact>
    Public Sub CoordinadoresListaLosClientesLibresConSuEmpresaAunqueSeFiltren()
        ' Client 7123 sub-client 4 is taken; 712 sub-client 34 is free (their codes run together the same).
        Ejecutar("PRIVAVIA", "INSERT INTO EMPLEADO (Id, Nombre, Pass, NivelAcceso, DPTO, Autorizado) VALUES (7702, 'Coord libres P7', 'x', '2', 'PISOS', 'S');
            INSERT INTO no3001.dbo.clientes (clempresa, clcodigo, clcentro, CLNOMBRE, CLBLOQUEADO) VALUES ('3', 7123, '1', 'Cliente largo P7', 'N'), ('3', 712, '1', 'Cliente corto P7', 'N'), ('3', 7124, '1', 'Cliente otro P7', 'N');
            INSERT INTO no3001.dbo.cencli (cclempresa, cclcodigo, cclcentrocliente, cclcentro, CCLNOMBRE, cclbloqueado) VALUES (3, '7123', 4, '1', 'Sub cuatro P7', 'N'), (3, '712', 34, '1', 'Sub treinta P7', 'N'), (3, '7124', 1, '1', 'Sub uno P7', 'N');
            INSERT INTO CLIASIGCOORDINADOR (CACIDEMPLEADO, CACIDCLIENTE, CACIDSUBCLIENTE, CACEMPRESA, CACCENTRO) VALUES ('7702', '7123', '4', '3', '1')")
        Using f As New ControlCoordinadores, m As New Mensajes
            f.Show()
            f.ComboBoxEmpCoo.SelectedItem = "OUTSOURCING"
            Dim c = f.DataGridViewCoo.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("Nombre").Value.ToString() = "Coord libres P7")
            f.DataGridViewCoo.CurrentCell = c.Cells(1)
            ' The header click chooses the coordinator and loads their lists.
            Lanzar(f.DataGridViewCoo, "OnRowHeaderMouseClick", New DataGridViewCellMouseEventArgs(-1, c.Index, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
            ' The coordinator's lists loaded again while the free clients are searched.
            f.TextBoxclid.Text = "Cliente corto P7"
            ' Clicking again with the search text set reloads the lists with the filter applied,
            ' and the result must be only client 712.
            Lanzar(f.DataGridViewCoo, "OnRowHeaderMouseClick", New DataGridViewCellMouseEventArgs(-1, c.Index, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
            Assert.Equal({"712"}, f.DataGridViewcoocli.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("CLCODIGO").Value.ToString()).ToArray())
            f.TextBoxclid.Text = ""
            ' After the filter is cleared, every free row must show company "OUT".
            Assert.All(CType(f.DataGridViewcoocli.DataSource, DataTable).Rows.Cast(Of DataRow), Sub(r) Assert.Equal("OUT", r("empresa")))
            ' With no coordinator left in the list, adding does nothing.
            f.TextBoxusu.Text = "Nadie P7"
            Lanzar(f.PictureBox2, "OnClick", EventArgs.Empty)
            ' The only row is the seeded assignment, so the add with an unmatched name wrote
            ' nothing.
            Assert.Equal(1, Ejecutar("PRIVAVIA", "SELECT cacid FROM CLIASIGCOORDINADOR WHERE CACIDEMPLEADO = '7702'").Rows.Count)
            Assert.Empty(m.Textos)
        End Using
    End Sub

    ''' <summary>
    ''' Assigning a free client to a coordinator must store client, sub-client, company and centre,
    ''' and drop the client from the free list.
    ''' </summary>
    <Fact>
    Public Sub CoordinadoresAsignaUnClienteAlCoordinador()
        Ejecutar("PRIVAVIA", "INSERT INTO EMPLEADO (Id, Nombre, Pass, NivelAcceso, DPTO, Autorizado) VALUES (7701, 'Coord P7', 'x', '2', 'PISOS', 'S');
            INSERT INTO no3001.dbo.clientes (clempresa, clcodigo, clcentro, CLNOMBRE, CLBLOQUEADO) VALUES ('3', 7079, '1', 'Cliente coord P7', 'N');
            INSERT INTO no3001.dbo.cencli (cclempresa, cclcodigo, cclcentrocliente, cclcentro, CCLNOMBRE, cclbloqueado) VALUES (3, '7079', 1, '1', 'Sub coord P7', 'N')")
        Using f As New ControlCoordinadores, m As New Mensajes
            f.Show()
            f.ComboBoxEmpCoo.SelectedItem = "OUTSOURCING"
            Dim c = f.DataGridViewCoo.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("Nombre").Value.ToString() = "Coord P7")
            f.DataGridViewCoo.CurrentCell = c.Cells(1)
            Lanzar(f.DataGridViewCoo, "OnRowHeaderMouseClick", New DataGridViewCellMouseEventArgs(-1, c.Index, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
            ' The grid selects a row on load, so the selection is cleared and only client 7079 is
            ' chosen.
            f.DataGridViewcoocli.ClearSelection()
            f.DataGridViewcoocli.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("CLCODIGO").Value.ToString() = "7079").Selected = True
            Lanzar(f.PictureBox2, "OnClick", EventArgs.Empty)
            Dim a = Ejecutar("PRIVAVIA", "SELECT CACIDCLIENTE, CACIDSUBCLIENTE, CACEMPRESA, CACCENTRO FROM CLIASIGCOORDINADOR WHERE CACIDEMPLEADO = '7701'")
            ' Sub-client 1, company 3 and centre 1 come from the seeded cencli row.
            Assert.Equal({"7079", "1", "3", "1"}, a.Rows(0).ItemArray.Select(Function(v) v.ToString()).ToArray())
            Assert.DoesNotContain(CType(f.DataGridViewcoocli.DataSource, DataTable).Rows.Cast(Of DataRow), Function(r) r("CLCODIGO").ToString() = "7079")
            Assert.Empty(m.Textos)
        End Using
    End Sub

    ''' <summary>
    ''' A client's configuration must load its unblocked sub-client only, create a config row with
    ''' no rest days set, and save a cell edit straight away. An edit that changes nothing must keep
    ''' the value.
    ''' </summary>
    <Fact>
    Public Sub ConfigClienteCargaLosSubclientesYGuardaUnCambio()
        Ejecutar("PRIVAVIA", "INSERT INTO no3001.dbo.clientes (clempresa, clcodigo, clcentro, CLNOMBRE, CLBLOQUEADO) VALUES ('3', 7080, '1', 'Cliente config P7', 'N');
            INSERT INTO no3001.dbo.cencli (cclempresa, cclcodigo, cclcentrocliente, cclcentro, CCLNOMBRE, cclbloqueado) VALUES (3, '7080', 1, '1', 'Sub config P7', 'N'), (3, '7080', 2, '1', 'Sub bloqueado P7', 'S')")
        Using f As New ConfigCliente, m As New Mensajes
            f.Show()
            f.ComboBox4empcu.SelectedItem = "OUTSOURCING"
            f.ComboBoxcentcu.Text = "Madrid"
            ' A search before any client is typed gives no message here.
            f.ButBuscCF.PerformClick()
            ' Button1 without a client gives "No se ha puesto cliente".
            f.Button1.PerformClick()
            f.TextBox11NPI.Text = "7080"
            ' With client 7080 typed, Button1 gives "Operación finalizada" and creates the
            ' configuration row.
            f.Button1.PerformClick()
            f.ButBuscCF.PerformClick()
            Assert.Equal({"No se ha puesto cliente", "Operación finalizada"}, m.Textos.ToArray())
            ' Single holds because sub-client 2 is blocked ('S') and must not be listed.
            Dim r = f.DataGridView1.Rows.Cast(Of DataGridViewRow).Single()
            Assert.Equal("Sub config P7", r.Cells("cclnombre").Value)
            Assert.Equal(DBNull.Value, Ejecutar("PRIVAVIA", "SELECT CFCDIASDESCANDOOBLG FROM CONFIGCLIENTEV2 WHERE CFCIDCLIENTE = '7080'").Rows(0)(0))
            ' Setting the cell value alone writes to the table, as the query right after it shows.
            r.Cells("CFCMAXHORSEMANA").Value = 40
            Dim c = Ejecutar("PRIVAVIA", "SELECT CFCIDSUBCLIENTE, CFCEMPRESA, CFCCENTRO, CFCMAXHORSEMANA FROM CONFIGCLIENTEV2 WHERE CFCIDCLIENTE = '7080'")
            Assert.Equal(1, c.Rows.Count)
            Assert.Equal({"1", "3", "1", "40"}, c.Rows(0).ItemArray.Select(Function(v) v.ToString()).ToArray())
            f.ButBuscCF.PerformClick()
            f.DataGridView1.CurrentCell = f.DataGridView1.Rows(0).Cells("CFCMAXHORSEMANA")
            ' Entering and leaving edit mode without changing the cell must leave the stored 40 in
            ' place.
            f.DataGridView1.BeginEdit(True) : f.DataGridView1.EndEdit()
            Assert.Equal("40", Ejecutar("PRIVAVIA", "SELECT CFCMAXHORSEMANA FROM CONFIGCLIENTEV2 WHERE CFCIDCLIENTE = '7080'").Rows(0)(0))
        End Using
    End Sub

    ''' <summary>
    ''' A legend code that counts both hours and rooms must be refused. Counting hours only it must
    ''' be saved with the panel's colour, and saving the same code again must be refused.
    ''' </summary>
    <Fact>
    Public Sub LeyendaAñadeUnaSiglaYRechazaRepetidasOMezcladas()
        Using f As New LeyendaExcel, m As New Mensajes
            f.Show()
            ' The three colour parts 10, 20 and 30 are expected back in CULYRGB1 to CULYRGB3.
            f.PanelColor.BackColor = Drawing.Color.FromArgb(10, 20, 30)
            f.TextBoxLSIG.Text = "P7X"
            f.TextBoxLdes.Text = "Sigla P7"
            f.CheckBoxLHo.Checked = True
            f.CheckBoxLHA.Checked = True
            ' Both boxes are checked, so this click gives "No puede ser horas y habitaciones a la
            ' vez".
            Lanzar(f.PictureBox3PREP, "OnClick", EventArgs.Empty)
            f.CheckBoxLHA.Checked = False
            Lanzar(f.PictureBox3PREP, "OnClick", EventArgs.Empty)
            ' The code "P7X" was saved by the click before, so this one gives "No se puede repetir
            ' las siglas".
            Lanzar(f.PictureBox3PREP, "OnClick", EventArgs.Empty)
            Dim l = Ejecutar("PRIVAVIA", "SELECT CULYDESCRIPCION, CULYRGB1, CULYRGB2, CULYRGB3, CULYCONTHOR, CULYCONTHABITA FROM CUADRANTELEYENDA WHERE CULYNOMBRE = 'P7X'")
            Assert.Equal(1, l.Rows.Count)
            Assert.Equal({"Sigla P7", "10", "20", "30", "1", "0"}, l.Rows(0).ItemArray.Select(Function(v) v.ToString()).ToArray())
            Assert.Equal({"No puede ser horas y habitaciones a la vez", "No se puede repetir las siglas"}, m.Textos.ToArray())
        End Using
    End Sub

    ''' <summary>
    ''' The differences screen opened from the menu must show the seeded contract with a difference
    ''' of 2. Clicking its row must mark the novation and log it, and double-clicking a client must
    ''' fill its code and name.
    ''' </summary>
    <Fact>
    Public Sub ModificacionesDetectadasSeAbreDelMenuYMarcaLaNovacion()
        Ejecutar("PRIVAVIA", "INSERT INTO MODIFPETICIONES (IDMODIFICACION, IDPETICION, MODIFICACION) VALUES (7000, 1, 'Inicial P7');
            INSERT INTO RESTAURACION (Id, IDCLIENTE, DOBLA, CONTRATO, TIPOCONTRATO, LETRACONTRATO, empresa, centro, horas, HORAS2, OKNOVACION, fechainicio, TRABAJADOR) VALUES (70791, '7079', 'N', 70791, 'diario de contrato', 'D', '1', '1', 4, 6, NULL, @d, 'Novacion P7');
            INSERT INTO no3001.dbo.clientes (clempresa, clcodigo, clcentro, CLNOMBRE, CLBLOQUEADO) VALUES ('1', 7096, '1', 'Cliente novacion P7', 'N');
            INSERT INTO no3001.dbo.contra (ctcontrato, cttrabajador, ctempresa, ctcentro, ctfechaini, ctfechafinprev, cthorassemana) VALUES ('70791', '70791', '1', '1', @d, @d, '20')", "@d", Date.Today)
        Using menu As New MDIMenu, m As New Mensajes
            menu.Show()
            Dim f = AbrirDelMenu(Of Modificacionesdetectadas)(menu, "DiferenciasToolStripMenuItem")
            f.ComboBox5MODDT.SelectedItem = "Madrid"
            f.DateTimePickerMD1.Value = Date.Today
            f.DateTimePickerMD2.Value = Date.Today
            f.CheckBox3MODDT.Checked = True
            f.CheckBox4MODDT.Checked = False
            f.Button6MODDT.PerformClick()
            Dim fila = f.DataGridView1MODDT.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells("id").Value.ToString() = "70791")
            Assert.Equal(2D, CDec(fila.Cells("Diferencia").Value))
            Dim siguiente = CInt(Ejecutar("PRIVAVIA", "SELECT MAX(IDMODIFICACION) FROM MODIFPETICIONES").Rows(0)(0)) + 1
            ' The next MODIFPETICIONES id is read before the click, so the new log row must get
            ' the maximum plus one.
            Celda(f.DataGridView1MODDT, "OnCellClick", fila)
            Assert.Equal("S", Ejecutar("PRIVAVIA", "SELECT OKNOVACION FROM RESTAURACION WHERE Id = 70791").Rows(0)(0))
            ' The log row for petition 70791 must carry that id, "HACER NOVACION" and user
            ' "admin".
            Assert.Equal({CStr(siguiente), "HACER NOVACION", "admin"}, Ejecutar("PRIVAVIA", "SELECT IDMODIFICACION, MODIFICACION, USUARIO FROM MODIFPETICIONES WHERE IDPETICION = 70791").Rows(0).ItemArray.Select(Function(v) v.ToString()).ToArray())
            f.TextBox6MODDT.Text = "novacion P7"
            ' The typed text finds the client, and a double-click on its row copies code 7096 and
            ' the full name into the boxes.
            Celda(f.DataGridView2MODDT, "OnCellContentDoubleClick", f.DataGridView2MODDT.Rows(0), 1)
            Assert.Equal({"7096", "Cliente novacion P7"}, {f.TextBox4MODDT.Text, f.TextBox6MODDT.Text})
            Assert.Empty(m.Textos)
        End Using
    End Sub

    ''' <summary>
    ''' Each control screen runs its search without raising an error message. The only text expected
    ''' is the one from controlComparacion, which is given nothing to compare.
    ''' </summary>
    <Fact>
    Public Sub ListasDeControlBuscanSinErrores()
        Ejecutar("PRIVAVIA", "INSERT INTO MODIFPETICIONES (IDMODIFICACION, IDPETICION, MODIFICACION, USUARIO, FECHAMOD) VALUES (7090, 7090, 'Cambio de hora P7', 'admin', GETDATE())")
        Using menu As New MDIMenu, m As New Mensajes
            menu.Show()
            AbrirDelMenu(Of ControlPedidosAño)(menu, "PresenciasPorAñosToolStripMenuItem").Button1.PerformClick()
            Using c As New ControlModificaciones
                c.Show()
                c.Button1.PerformClick()
                c.TextBoxPet.Text = "7090"
                c.Button1.PerformClick()
                ' Filtering by petition 7090 returns the seeded change as its first row.
                Assert.Equal("Cambio de hora P7", CType(c.DataGridView1.DataSource, DataTable).Rows(0)("MODIFICACION"))
            End Using
            Using p As New ControlPedidos : p.Show() : p.Button1.PerformClick() : End Using
            Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, IDTRABAJADOR, TRABAJADOR, empresa, centro, fechainicio) VALUES (7095, 7095, 'Anual P7', '1', '1', '2024-01-15'); INSERT INTO pisos (IDPETICION, IDLABOR, HORASTOTAL) VALUES (7095, 600, 8)")
            Using a As New Controlanual, d As New Dialogos("DetalleRatio")
                a.Show() : a.Button1u.PerformClick()
                Dim fila = a.DataGridViewratiosa.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells("trabajador").Value.ToString() = "Anual P7")
                a.DataGridViewratiosa.CurrentCell = fila.Cells(1)
                ' The cell click opens the modal DetalleRatio, which Dialogos closes, and stores
                ' the row's id in IDRatio2.
                Lanzar(a.DataGridViewratiosa, "OnCellClick", New DataGridViewCellEventArgs(0, fila.Index))
                Assert.Equal({"DetalleRatio"}, d.Vistos.ToArray())
                Assert.Equal("7095", AsignacionVariables.IDRatio2)
            End Using
            Using a As New Auditoria : a.Show() : a.Button1.PerformClick() : End Using
            Using c As New ControlPresenciasComparavb : c.Show() : End Using
            ' controlComparacion's click with no petition or text gives the one message asserted
            ' below.
            Using c As New controlComparacion : c.Show() : Lanzar(c.PictureBox2, "OnClick", EventArgs.Empty) : End Using
            Assert.Equal({"Falta el nº de petición o el texto en la obervación"}, m.Textos.ToArray())
        End Using
    End Sub

    ''' <summary>
    ''' The comparison must subtract from each payroll concept only the hours invoiced under the
    ''' concept it shows. A user who is not authorized must be limited to assigned clients.
    ''' </summary>
    <Fact>
    Public Sub ControlComparacionRestaLoFacturadoDelConceptoMostradoYSoloDeClientesAsignados()
        Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE, CLBLOQUEADO) VALUES ('1', '1', 5701, 'COMPARA G5', 'N');
            INSERT INTO cencli (cclempresa, cclcentro, cclcodigo, cclcentrocliente, CCLNOMBRE) VALUES (1, '1', '5701', 1, 'SUB COMPARA G5');
            INSERT INTO trabajador (trtrabajador, trempresa, trcentro, trnombrecompleto) VALUES ('5701', '1', '1', 'OBRERO G5');
            INSERT INTO contra (ctempresa, ctcentro, ctcontrato, cttrabajador, ctcliente, ctcencli, ctcpd) VALUES ('1', '1', '57010', '5701', 5701, '1', 5701)")
        ' Payroll: 10 hours of concept 33333 and 8 of 34; invoiced: 8 of 3333 (33333's), 1 of 11 and 6 of 14 (34's).
        Ejecutar("no3001", "INSERT INTO varvar (vvempresa, vvcentro, vvcontrato, vvtrabajador, vvcodigo, vvvalor, vvfecha) VALUES ('1', '1', '57010', '5701', 33333, 10, '2025-03-10 00:00:00'), ('1', '1', '57010', '5701', 34, 8, '2025-03-10 00:00:00');
            INSERT INTO movtos (mvempresa, mvcentro, mvcliente, mvcencli, mvtrabajador, mvcpd, mvconcepto, mvunidad, mvfacturada, mvfecha) VALUES ('1', '1', '5701', '1', '5701', '5701', '3333', 8, 'S', '2025-03-10 00:00:00'), ('1', '1', '5701', '1', '5701', '5701', '11', 1, 'S', '2025-03-10 00:00:00'), ('1', '1', '5701', '1', '5701', '5701', '14', 6, 'S', '2025-03-10 00:00:00')")
        Using c As New controlComparacion, m As New Mensajes
            c.Show()
            c.ComboBox4VPETT.SelectedItem = "ETT"
            c.ComboBox2VPETT.SelectedItem = "Madrid"
            c.ComboBox5PETT.SelectedItem = "2025"
            c.ComboBox7PETT.SelectedItem = "MARZO"
            c.TextBox11VPETT.Text = "5701"
            ' The lambda reads the grid again on each call, joining the payroll concept, invoiced
            ' concept, invoiced hours and difference of each row, sorted.
            Dim filas = Function() c.DataGridPETT1.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) $"{r.Cells("conceptonom").Value} {r.Cells("conceptofac").Value} {r.Cells("facturadas").Value} {r.Cells("diferencia").Value:0.##}").OrderBy(Function(x) x).ToArray()
            Lanzar(c.PictureBox2, "OnClick", EventArgs.Empty)
            ' 33333 had 10 hours and 8 invoiced as 3333, giving 2. Concept 34 had 8 hours and 6
            ' invoiced as 14, giving 2, and the 1 hour under 11 is not subtracted.
            Assert.Equal({"33333 3333 8 2", "34 14 6 2"}, filas())
            ' A user who is not authorized compares only a client assigned to them.
            Ejecutar("PRIVAVIA", "INSERT INTO DETALLEEMPLEADOS (IDEMPLEADO, idcliente, idsubcliente, empresa, centro) VALUES ('1', 5701, '1', '1', '1')")
            Dim autorizado = AsignacionVariables.varAutorizado
            Try
                AsignacionVariables.varAutorizado = "N"
                Lanzar(c.PictureBox2, "OnClick", EventArgs.Empty)
                ' With the assignment in place the same two rows appear.
                Assert.Equal(2, filas().Length)
                c.TextBox11VPETT.Text = ""
                Lanzar(c.PictureBox2, "OnClick", EventArgs.Empty)
                ' With no client typed, the unauthorized user gets no rows and the authorization
                ' message.
                Assert.Empty(filas())
                Assert.Equal({"No tienes autorizacion para gestionar a este cliente"}, m.Textos.ToArray())
            Finally
                ' Restores the global flag and removes the assignment so that later tests see
                ' neither change.
                AsignacionVariables.varAutorizado = autorizado
                Ejecutar("PRIVAVIA", "DELETE FROM DETALLEEMPLEADOS WHERE IDEMPLEADO = '1' AND idcliente = 5701")
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Without workers, the audit must sum hours per client and category: 6 + 6 = 12 normal hours
    ''' and 2 + 1 = 3 night hours from N1.
    ''' </summary>
    <Fact>
    Public Sub AuditoriaSinTrabajadorSumaPorClienteYCategoria()
        Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, EMPRESA, CLIENTE, CATEGORIA, TRABAJADOR, FECHAINICIO, TIPOCONTRATO, HORAS2, N1, N2, N3) VALUES (7096, '1', 'AUDITORIA P7', 'CAMARERO', 'UNO P7', '2029-03-02', 'DIARIO DE CONTRATO', 6, 2, 0, 0), (7097, '1', 'AUDITORIA P7', 'CAMARERO', 'DOS P7', '2029-03-09', 'DIARIO DE CONTRATO', 6, 1, 0, 0)")
        Using f As New Auditoria, m As New Mensajes
            f.Show()
            f.ComboBoxañolis.Text = "2029"
            f.CheckBoxsintrab.Checked = True
            f.CheckBoxlistcli.Checked = True
            f.Button1.PerformClick()
            Dim filas = CType(f.DataGridViewListotl.DataSource, DataTable).Rows.Cast(Of DataRow).Where(Function(r) r("Cliente").ToString() = "AUDITORIA P7")
            Assert.Equal({"Complemento Horas nocturnas 3", "Horas normales 12"}, filas.Select(Function(r) r("concepto").ToString() & " " & CDec(r("Horas")).ToString("0.##")).OrderBy(Function(s) s).ToArray())
            ' The rooms listing must also run without any message.
            f.CheckBoxlisthab.Checked = True
            f.Button1.PerformClick()
            Assert.Empty(m.Textos)
        End Using
    End Sub

    ''' <summary>
    ''' The salary sum is 1000 + 100 + 50 = 1150. Holidays add 1150 / 11 ≈ 104.55, for about 1254.55
    ''' in total, and text that is not a number gives a message.
    ''' </summary>
    <Fact>
    Public Sub PresupuestoSumaLosSalariosYLasVacaciones()
        Using f As New Presupuestos, m As New Mensajes
            f.Show()
            f.TBSalario.Text = "1000"
            f.TBpluses.Text = "100"
            f.TBVSalario.Text = "50"
            ' Comparing with ToString("C") keeps the test right in whatever currency format the
            ' machine uses.
            Assert.Equal(1150D.ToString("C"), f.LBLSumSalarios.Text)
            f.CheckBoxVacaciones.Checked = True
            Assert.Equal((1150D / 11).ToString("C"), f.LblVacaciones.Text)
            Assert.Equal((1150D + 1150D / 11).ToString("C"), f.LblSalarioVacaciones.Text)
            f.TBpluses.Text = "abc"
            Assert.Equal({"Debe indicar un numero valido"}, m.Textos.ToArray())
        End Using
    End Sub

    ''' <summary>
    ''' A salary typed after the checkboxes must still update the totals: 1100 / 11 = 100 of
    ''' holidays. The cleaner's cost must use the days worked once the box is validated.
    ''' </summary>
    <Fact>
    Public Sub PresupuestoSigueAlSalarioEscritoDespuesYLeeLosDiasTrabajados()
        Using f As New Presupuestos, m As New Mensajes
            f.Show()
            f.CheckBoxVacaciones.Checked = True
            f.CheckBox56horas.Checked = True
            f.TBSalario.Text = "1100"
            Assert.Equal(100D.ToString("C"), f.LblVacaciones.Text)
            Assert.Equal(1680D.ToString("C"), f.LblTotalrespon.Text)
            f.TBSalM.Text = "1100"
            Assert.Equal(1100D.ToString("C"), f.LblTSalMozo.Text)
            ' Cleaner: 1200 plus 34.08 % social security, 10 cleaners (100 rooms, ratio 10), 20 days.
            f.TBLimpSalBruto.Text = "1200"
            f.MTBDiasTrab.Text = "020"
            ' The days box is read when it is validated, so OnValidated is raised after the text
            ' is set.
            Lanzar(f.MTBDiasTrab, "OnValidated", EventArgs.Empty)
            f.TBHabExternealizadas.Text = "100"
            f.TBdeOcupacion.Text = "100"
            f.TBRratioLimpiadora.Text = "10"
            ' 1200 × 1.3408 = 1608.96; × 10 cleaners / 12 / 20 days / 10 ≈ 6.70.
            Assert.Equal((1608.96D * 10 / 12 / 20 / 10).ToString("C"), f.LblPreXConcepLimpiadora.Text)
            Assert.Empty(m.Textos)
        End Using
    End Sub

    ''' <summary>
    ''' A new range that encloses an existing one on both dates and hours must be refused, even
    ''' though none of its edges falls inside the existing one.
    ''' </summary>
    <Fact>
    Public Sub DisponibilidadNoAñadeLaQueEnvuelveAOtra()
        Dim dia = Date.Today.AddDays(420)
        Ejecutar("PRIVAVIA", "INSERT INTO DISPONIBILIDADCITAS (DCTFECHAINICIO, DCTFECHAFIN, DCTHORAINICIO, DCTHORAFIN) VALUES (@a, @a, '10:00', '11:00')", "@a", dia)
        Using f As New DisponibilidadCitas, m As New Mensajes
            f.Show()
            f.DateTimePickerDCTHASTA.Value = dia.AddDays(1)
            f.DateTimePickerDCTDESDE.Value = dia.AddDays(-1)
            f.MaskedTextBoxdcthi.Text = "09:00"
            f.MaskedTextBoxdcthf.Text = "12:00"
            Lanzar(f.PictureBox3PREP, "OnClick", EventArgs.Empty)
            Assert.Equal({"Esta disponibilidad interfiere con otra ya puesta o esta repetida"}, m.Textos.ToArray())
        End Using
        ' The row is checked after the form closes, so nothing with the new hours may have been
        ' stored.
        Assert.Equal(0, Ejecutar("PRIVAVIA", "SELECT * FROM DISPONIBILIDADCITAS WHERE DCTHORAINICIO = '09:00' AND DCTHORAFIN = '12:00'").Rows.Count)
    End Sub

    ''' <summary>
    ''' With the full year unchecked, the monthly figure must count only centre 1's 8 hours, not the
    ''' 8 + 5 = 13 of both centres.
    ''' </summary>
    <Fact>
    Public Sub ControlAnualPorMesSumaSoloLasHorasDelCentroElegido()
        Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, IDTRABAJADOR, TRABAJADOR, empresa, centro, fechainicio) VALUES (36110, 36110, 'Anual G1', '1', '1', '2024-01-16'), (36111, 36110, 'Anual G1', '1', '2', '2024-01-17');
            INSERT INTO pisos (IDPETICION, IDLABOR, HORASTOTAL) VALUES (36110, 600, 8), (36111, 600, 5)")
        Using a As New Controlanual, m As New Mensajes
            a.Show()
            a.CheckBoxañocompleto.Checked = False
            a.Button1u.PerformClick()
            Dim fila = a.DataGridViewratiosa.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells("trabajador").Value.ToString() = "Anual G1")
            Assert.Equal(8D, CDec(fila.Cells("Horas_trabajadas").Value))
        End Using
    End Sub

    ''' <summary>
    ''' Clicking the client list with nothing chosen must leave TextBox8 empty and give no message.
    ''' </summary>
    <Fact>
    Public Sub AltaClienteSGMClicEnLaListaDeClientesSinElegirNinguno()
        Using f As New AltaClienteSGM, m As New Mensajes
            f.Show()
            f.ComboBox5.SelectedItem = "Madrid"
            Lanzar(f.ListBox3, "OnClick", EventArgs.Empty)
            Assert.Equal("", f.TextBox8.Text)
            Assert.Empty(m.Textos)
        End Using
    End Sub

    ''' <summary>
    ''' A user with no company must get two messages, both starting with "No tienes clientes
    ''' asociados".
    ''' </summary>
    <Fact>
    Public Sub UsuariosDeClienteSinClientesLoDice()
        Entorno.EntrarSinEmpresa()
        Using g As New GestionUsuariosCliente, m As New Mensajes
            g.Show()
            Lanzar(g.PictureBox7GCGSH, "OnClick", EventArgs.Empty)
            Assert.Equal(2, m.Textos.Count)
            Assert.All(m.Textos, Sub(t) Assert.StartsWith("No tienes clientes asociados", t))
        End Using
    End Sub

    ''' <summary>
    ''' Choosing the manager's second client must set the global company to 39 and centre to 2, and
    ''' list only that client's hotel and user.
    ''' </summary>
    <Fact>
    Public Sub UsuariosDeClienteOtroClienteTraeSuEmpresaYCentro()
        Ejecutar("PRIVAVIA", "INSERT INTO EMPLEADO (Id, Nombre, Pass, NivelAcceso, Autorizado, OKCONDICIONES, empresa, centro) VALUES (38801, 'gestor g8', 'c8', '10', 'S', 'S', 1, 1);
            INSERT INTO EMPLEADO (Id, Nombre, NombreCompleto, Pass, NivelAcceso, idcliente, empresa, centro) VALUES (38802, 'beta g8', 'Usuario Beta G8', 'b8', '20', 38820, 39, 2);
            INSERT INTO DETALLEEMPLEADOS (IDEMPLEADO, empresa, idcliente, idsubcliente, centro) VALUES ('38801', '38', 38810, '1', '1'), ('38801', '39', 38820, '1', '2');
            INSERT INTO no3001.dbo.clientes (clempresa, clcodigo, clcentro, CLNOMBRE, CLBLOQUEADO) VALUES ('38', 38810, '1', 'G8 Alfa', 'N'), ('39', 38820, '2', 'G8 Beta', 'N');
            INSERT INTO no3001.dbo.cencli (cclempresa, cclcodigo, cclcentrocliente, cclcentro, CCLNOMBRE) VALUES (38, '38810', 1, '1', 'Hotel G8 Alfa'), (39, '38820', 1, '2', 'Hotel G8 Beta')")
        Entorno.Entrar("gestor g8", "c8")
        Using g As New GestionUsuariosCliente, m As New Mensajes
            g.Show()
            ' The combo's value is the client code, so 38820 picks the second client.
            Elegir(g.ComboBox1GCGSH, 38820)
            Assert.Equal({"39", "2"}, {AsignacionVariables.valorEmpresa, AsignacionVariables.valorCentro})
            Assert.Equal({"Hotel G8 Beta"}, g.DataGridView1GCGSH.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("cclnombre").Value.ToString()).ToArray())
            Assert.Equal({"beta g8"}, g.DataGridView3GCGSH.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("NOMBRE").Value.ToString()).ToArray())
            Assert.Empty(m.Textos)
        End Using
    End Sub
End Class

''' <summary>Closes the program's own dialogs named when they open (as a user would) and keeps their names.</summary>
Public Class Dialogos
    Implements IDisposable
    ''' <summary>
    ''' Names of the dialogs that were found open and closed, in the order they were closed.
    ''' </summary>
    Public ReadOnly Vistos As New List(Of String)
    Private ReadOnly nombres As String()
    ''' <summary>
    ''' Tick is raised by a Windows Forms timer on the UI thread, so it runs while a modal dialog's
    ''' own message loop is waiting.
    ''' </summary>
    Private WithEvents reloj As New Timer With {.Interval = 50}

    Public Sub New(ParamArray nombres As String())
        Me.nombres = nombres
        ' The timer starts at once, so a dialog that opens during the test is caught within about
        ' 50 ms.
        reloj.Start()
    End Sub

    Private Sub Mirar(sender As Object, e As EventArgs) Handles reloj.Tick
        ' ToList copies the open forms first, because closing one changes Application.OpenForms
        ' while the loop walks it.
        For Each f In Application.OpenForms.Cast(Of Form).ToList()
            ' Only modal forms with a listed name are closed, so the form under test and other
            ' windows stay open.
            If nombres.Contains(f.Name) AndAlso f.Modal Then
                Vistos.Add(f.Name)
                f.Close()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Stopping the timer ends the polling when the test's Using block ends.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        reloj.Stop()
    End Sub
End Class
