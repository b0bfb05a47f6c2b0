' Drives the program's worker, payroll and HR screens end to end. Each test seeds rows with
' Entorno.Ejecutar into the no3001 or PRIVAVIA database, opens a form and works its controls, then
' checks grids, labels, the message texts a Mensajes instance records, and the rows left in the
' databases. Buttons are pressed with PerformClick. Clicks, key presses and grid events that have
' no public trigger are raised by invoking the protected On* methods through reflection. Hand-offs
' between screens go through the shared static AsignacionVariables values, so a test sets the ones
' a form reads before showing it. Modal dialogs block the test thread, so the helpers return
' Windows Forms timers that answer those dialogs from inside their message loops, and the timers
' are disposed with Using.
Imports BelteLio
Imports System.Reflection

''' <summary>P4: workers, payroll and HR.</summary>
Public Class P4Tests
    ''' <summary>
    ''' xUnit builds a new instance of the class for every test, so Entorno.Preparar runs once
    ''' before each test rather than once for the whole class.
    ''' </summary>
    Public Sub New()
        Entorno.Preparar()
    End Sub

    ''' <summary>Raises a control's private OnClick, as a click on a PictureBox or Label does.</summary>
    Private Shared Sub Pulsar(c As Control)
        ' OnClick is protected on Control, and PictureBox and Label have no PerformClick.
        ' GetMethod with NonPublic finds OnClick, and Invoke raises every Click handler of the
        ' control with empty event data, as a mouse click would.
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Seeds one worker row. Company and centre default to "1", and the social security number and
    ''' NIF default to empty strings, so each test passes only the values its screen searches or
    ''' displays.
    ''' </summary>
    Private Shared Sub Trabajador(id As Integer, nombre As String, Optional empresa As String = "1", Optional centro As String = "1", Optional numss As String = "", Optional nif As String = "")
        ' Entorno.Ejecutar takes the database name, the SQL, then parameter name and value pairs
        ' in order. @id fills both trtrabajador and trcodigo, so a screen that looks a worker up
        ' by either column finds the same row.
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trnombrecompleto, trempresa, trcentro, trnumss, trnif, trcodigo) VALUES (@id, @n, @e, @c, @ss, @nif, @id)",
                         "@id", id, "@n", nombre, "@e", empresa, "@c", centro, "@ss", numss, "@nif", nif)
    End Sub

    ''' <summary>
    ''' The typed text is the middle of the seeded full name, not its start, and the test expects
    ''' exactly that worker back. Cell 1 holds the NIF and cell 4 the social security number.
    ''' </summary>
    <Fact>
    Public Sub InformacionBuscaTrabajadorPorNombre()
        Trabajador(940001, "ZUBIRI LASA ANDER P4", numss:="281234567801", nif:="11111111H")
        Using f As New INFORMACION
            f.Show()
            f.TextBox1.Text = "LASA ANDER P4"
            f.Button1.PerformClick()
            ' A count of exactly one also depends on no other row containing the typed text; the
            ' "P4" suffix on seeded names keeps them apart from other data.
            Assert.Equal(1, f.DataGridView1INF.Rows.Count)
            Assert.Equal("11111111H", f.DataGridView1INF.Rows(0).Cells(1).Value)
            Assert.Equal("281234567801", f.DataGridView1INF.Rows(0).Cells(4).Value)
        End Using
    End Sub

    ''' <summary>
    ''' Seeds a worker in centre 99 and runs the same search in five states: an empty box, a plain
    ''' search, a search after Button4, a search after Button3, and a search under access level "3".
    ''' </summary>
    <Fact>
    Public Sub InformacionPideCadenaYFiltraPorEmpresaYCentro99()
        Trabajador(940002, "OTXOA P4 CENTRO NOVENTAYNUEVE", centro:="99")
        ' AsignacionVariables is static, so a changed access level would carry into every later
        ' test in the run. The old value is kept here so the Finally block can restore it.
        Dim acceso = AsignacionVariables.VarAcceso
        ' Mensajes records, in order, the texts of the messages shown while it is alive, read back
        ' through Textos. Its Respuesta property, set in other tests, gives the answer to
        ' questions.
        Using f As New INFORMACION, m As New Mensajes
            f.Show()
            f.Button1.PerformClick()
            ' With the box empty, Button1 shows only this prompt, and the one-element array proves
            ' no other message came before it.
            Assert.Equal({"Escribe la cadena de busqueda"}, m.Textos.ToArray())
            f.TextBox1.Text = "P4 CENTRO NOVENTAYNUEVE"
            f.Button1.PerformClick()
            ' The centre 99 worker is found while the form is still in its initial state.
            Assert.Equal(1, f.DataGridView1INF.Rows.Count)
            ' After Button4 the identical search returns no rows. The test then presses Button3
            ' before changing the access level.
            f.Button4.PerformClick()
            f.Button1.PerformClick()
            Assert.Equal(0, f.DataGridView1INF.Rows.Count)
            f.Button3.PerformClick()
            Try
                ' Set inside Try so the original value is restored even when the assertion below
                ' fails.
                AsignacionVariables.VarAcceso = "3"
                f.Button1.PerformClick()
                Assert.Equal(0, f.DataGridView1INF.Rows.Count)
            Finally
                AsignacionVariables.VarAcceso = acceso
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The parameter row with code TOBS supplies the option chosen in ComboBox1. The DETALLEEVALUA
    ''' row with id 94000 belongs to worker 0, so the id given to the new detail can be compared
    ''' with an id already present.
    ''' </summary>
    <Fact>
    Public Sub ComentarioSeAnadeAlTrabajador()
        Trabajador(940003, "ARANA P4 COMENTARIO", numss:="289999000003")
        Entorno.Ejecutar("no3001", "INSERT INTO parametros (parcodigo, parvalor, parnombre) VALUES ('TOBS', '7', 'PUNTUALIDAD')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO DETALLEEVALUA (IDDETALLEEVALUA, IDEMPRESA, IDTRABAJADOR) VALUES (94000, '9', 0)")
        ' The worker reaches ComentariosTrabajador through these shared values, so they are set
        ' before the form is created.
        AsignacionVariables.NumSS = "289999000003"
        AsignacionVariables.emp = "1"
        AsignacionVariables.CodigoSYDANIA = "940003"
        Using f As New ComentariosTrabajador, m As New Mensajes
            f.Show()
            ' Pressed while the comment is still empty. It must give "Escribe primero el
            ' comentario" and write nothing.
            f.Button2.PerformClick()
            f.TextBox8.Text = "Llega tarde"
            ' Setting SelectedIndex to the value it already holds raises no SelectedIndexChanged.
            ' Clearing it to -1 first and then setting 0 makes sure the change handler runs for
            ' the first option.
            f.ComboBox1.SelectedIndex = -1
            f.ComboBox1.SelectedIndex = 0
            f.Button2.PerformClick()
            Assert.Equal({"Escribe primero el comentario", "Comentario añadido con exito"}, m.Textos.ToArray())
            Assert.Equal(1, f.DataGridCom1.Rows.Count)
            ' Column 4 of the comments grid holds the comment text. A single row shows that the
            ' earlier empty attempt added nothing.
            Assert.Equal("Llega tarde", f.DataGridCom1.Rows(0).Cells(4).Value)
        End Using
        ' Read after the form is disposed, so the check sees what reached the database and not
        ' only what the grid showed.
        Dim d = Entorno.Ejecutar("PRIVAVIA", "SELECT IDDETALLEEVALUA, USUARIO FROM DETALLEEVALUA WHERE IDTRABAJADOR = 940003")
        Assert.Equal(1, d.Rows.Count)
        ' The new detail must take an id above the seeded 94000.
        Assert.True(CInt(d.Rows(0)(0)) > 94000)
    End Sub

    ''' <summary>
    ''' Builds one contract whose client centre points at agreement 711. The agreement's rate for
    ''' category 94005 and unit 9405 is 12.5, while the contract's own line for that unit holds 9.
    ''' </summary>
    <Fact>
    Public Sub ActualizarConvenioRehaceLasLineasDelContrato()
        ' ucffinal NULL leaves the rate open-ended. ucporindemn 0 gives the rate an indemnity
        ' percentage, which is the one value the next test leaves NULL.
        Entorno.Ejecutar("no3001", "INSERT INTO uconve (ucconvenio, uccategoria, uctiposal, ucunitario, ucfinicio, ucffinal, ucvalor, ucporinc, ucporindemn) VALUES (711, 94005, 1, 9405, '2022-01-01', NULL, 12.5, 0, 0)")
        Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, ctcliente, ctcencli, ctcatesalario, ctfechaini, ctfechafinprev) VALUES (940005, 1, 1, 9405, 1, 94005, '2022-05-01', '2022-06-30')")
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclempresa, cclcentro, cclcodigo, cclcentrocliente, cclconvenio, cclconveniolaboral) VALUES (1, 1, 9405, 1, 711, 1)")
        Entorno.Ejecutar("no3001", "INSERT INTO ucentr (utempresa, utcentro, utcliente, utcencli, utunitario, utcategoria) VALUES (1, 1, 9405, 1, 9405, 94005)")
        Entorno.Ejecutar("no3001", "INSERT INTO ucontra (uoempresa, uocentro, uocontrato, uounitario, uovalor) VALUES (1, 1, 940005, 9405, 9)")
        ' Button1 and then Button2, in that order. The result is checked only in the database,
        ' after the form is closed.
        Using f As New ActualizarConvenio, m As New Mensajes
            f.Show()
            f.Button1.PerformClick()
            f.Button2.PerformClick()
        End Using
        Dim d = Entorno.Ejecutar("no3001", "SELECT uovalor, uoimplab FROM ucontra WHERE uocontrato = 940005")
        Assert.Equal(1, d.Rows.Count)
        ' The contract's line now carries the agreement's 12.5 instead of 9, and there is still
        ' only one row. The old line was replaced rather than a second one added.
        Assert.Equal(12.5D, CDec(d.Rows(0)(0)))
        ' The rebuilt line has uoimplab set to "N".
        Assert.Equal("N", d.Rows(0)(1))
    End Sub
    ''' <summary>
    ''' Same set-up as the previous test under other codes. The only difference is the NULL
    ''' indemnity percentage on the agreement's rate.
    ''' </summary>
    <Fact>
    Public Sub ActualizarConvenioDejaLasLineasDelContratoSiNoPuedeRehacerlas()
        ' The agreement's rate line has no indemnity percentage, so its new line cannot be made.
        Entorno.Ejecutar("no3001", "INSERT INTO uconve (ucconvenio, uccategoria, uctiposal, ucunitario, ucfinicio, ucffinal, ucvalor, ucporinc, ucporindemn) VALUES (712, 94007, 1, 9407, '2022-01-01', NULL, 12.5, 0, NULL)")
        Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, ctcliente, ctcencli, ctcatesalario, ctfechaini, ctfechafinprev) VALUES (940007, 1, 1, 9407, 1, 94007, '2022-05-01', '2022-06-30')")
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclempresa, cclcentro, cclcodigo, cclcentrocliente, cclconvenio, cclconveniolaboral) VALUES (1, 1, 9407, 1, 712, 1)")
        Entorno.Ejecutar("no3001", "INSERT INTO ucentr (utempresa, utcentro, utcliente, utcencli, utunitario, utcategoria) VALUES (1, 1, 9407, 1, 9407, 94007)")
        Entorno.Ejecutar("no3001", "INSERT INTO ucontra (uoempresa, uocentro, uocontrato, uounitario, uovalor) VALUES (1, 1, 940007, 9407, 9)")
        Try
            Using f As New ActualizarConvenio, m As New Mensajes
                f.Show()
                f.Button1.PerformClick()
                f.Button2.PerformClick()
                ' Single also proves this failure text is the only message shown.
                Assert.StartsWith("No se ha podido insertar", m.Textos.Single())
            End Using
            ' The line still holds its old 9, so the contract keeps its existing line when the new
            ' one cannot be made.
            Assert.Equal(9D, CDec(Entorno.Ejecutar("no3001", "SELECT uovalor FROM ucontra WHERE uocontrato = 940007").Rows.Cast(Of DataRow).Single()(0)))
        Finally
            ' The contract leaves the list, so the other run of Button2 does not stop at it.
            Entorno.Ejecutar("no3001", "DELETE FROM cencli WHERE cclcodigo = 9407")
        End Try
    End Sub
    ''' <summary>
    ''' Two contracts of type 502, one for March and one for April. Each gets four weekly sections
    ''' whose htnumero equals the contract number.
    ''' </summary>
    <Fact>
    Public Sub UnirTramosSiltraMarcaTodosMenosElPrimero()
        Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, cttipcon, ctfechaini, ctfechafinprev) VALUES (940010, 1, 1, 502, '2023-03-01', '2023-03-31'), (940011, 1, 1, 502, '2023-04-01', '2023-04-30')")
        For Each d In {"2023-03-01", "2023-03-08", "2023-03-15", "2023-03-22", "2023-04-03", "2023-04-10", "2023-04-17", "2023-04-24"}
            ' The dates are compared as strings. Every March literal sorts before "2023-04"
            ' because its month digit 3 comes before 4, so the March sections go to 940010 and the
            ' April ones to 940011.
            Entorno.Ejecutar("no3001", "INSERT INTO histramo (htempresa, htcentro, htcontrato, htnumero, htfechadesde) VALUES ('1', '1', @c, @c, @d)", "@c", If(d < "2023-04", 940010, 940011), "@d", d)
        Next
        Using f As New unirtramossiltra, m As New Mensajes
            f.Show()
            ' Company, centre, year and month are typed into the combo boxes' Text. The button is
            ' then pressed once per month, changing only the month between presses.
            f.ComboBox3CUPIS.Text = "ETT"
            f.ComboBox2CUPIS.Text = "Madrid"
            f.ComboBox5CUPIS.Text = "2023"
            f.ComboBox7CUPIS.Text = "MARZO"
            f.Button1VPETT.PerformClick()
            f.ComboBox7CUPIS.Text = "ABRIL"
            f.Button1VPETT.PerformClick()
            Assert.Equal({"Operacion realizada con exito", "Operacion realizada con exito"}, m.Textos.ToArray())
        End Using
        ' ISNULL turns an unmarked section into "" so the result compares as plain strings.
        ' Ordering by start date lines the eight sections up with March first.
        Dim t = Entorno.Ejecutar("no3001", "SELECT ISNULL(htunir, '') FROM histramo WHERE htnumero IN ('940010', '940011') ORDER BY htfechadesde")
        ' In each month the first section stays unmarked and the other three get "S". Positions 1
        ' and 5 in the array are the two months' first weeks.
        Assert.Equal({"", "S", "S", "S", "", "S", "S", "S"}, t.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray())
    End Sub

    ''' <summary>
    ''' One pending SEPE send (bloqueado "N", ENVIADO "N") for a seeded worker's DNI in March.
    ''' Respuesta Yes answers the blocking confirmation.
    ''' </summary>
    <Fact>
    Public Sub EnvioSepeSeListaYSeBloquea()
        Trabajador(940020, "IRIGOIEN P4 SEPE", nif:="94002000S")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO ENVIOSEPE (IDSEPE, DNI, empresa, MESENVIO, ANOENVIO, bloqueado, ENVIADO) VALUES ('94020', '94002000S', '1', '03', '2024', 'N', 'N')")
        Using f As New ControlEnvioSEPE, m As New Mensajes
            m.Respuesta = DialogResult.Yes
            f.Show()
            ' Pressed before any search, with nothing listed, to get "Nada que bloquear".
            f.Button1.PerformClick()
            f.ComboBox1.SelectedItem = "ETT"
            f.ComboBox5.SelectedItem = "2024"
            f.ComboBox7.SelectedItem = "MARZO"
            f.TextBox1.Text = "94002000S"
            ' Button4 runs the search once company, year, month and DNI are set.
            f.Button4.PerformClick()
            Assert.Equal(1, f.DataGridViewsepe.Rows.Count)
            ' The one listed row is selected before Button1. Both the question and the result
            ' report 1 record.
            f.DataGridViewsepe.Rows(0).Selected = True
            f.Button1.PerformClick()
            Assert.Equal({"Nada que bloquear", "Se van a bloquear 1 registros", "Se han bloqueado 1 registros"}, m.Textos.ToArray())
        End Using
        ' The flag is read back only after the form is gone.
        Assert.Equal("S", Entorno.Ejecutar("PRIVAVIA", "SELECT bloqueado FROM ENVIOSEPE WHERE IDSEPE = '94020'").Rows(0)(0))
    End Sub
    ''' <summary>
    ''' The send row has bloqueado NULL rather than "N". The test expects it to be listed and
    ''' blocked all the same.
    ''' </summary>
    <Fact>
    Public Sub EnvioSepeBloqueaElEnvioSinMarcaDeBloqueo()
        Trabajador(940021, "LEIZAOLA P4 SEPE", nif:="94002100S")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO ENVIOSEPE (IDSEPE, DNI, empresa, MESENVIO, ANOENVIO, bloqueado, ENVIADO) VALUES ('94021', '94002100S', '1', '03', '2024', NULL, 'N')")
        Using f As New ControlEnvioSEPE, m As New Mensajes
            m.Respuesta = DialogResult.Yes
            f.Show()
            f.ComboBox1.SelectedItem = "ETT"
            f.ComboBox5.SelectedItem = "2024"
            f.ComboBox7.SelectedItem = "MARZO"
            f.TextBox1.Text = "94002100S"
            ' In this case CheckBox1 is cleared before the search.
            f.CheckBox1.Checked = False
            f.Button4.PerformClick()
            f.DataGridViewsepe.Rows(0).Selected = True
            f.Button1.PerformClick()
            Assert.Equal({"Se van a bloquear 1 registros", "Se han bloqueado 1 registros"}, m.Textos.ToArray())
        End Using
        Assert.Equal("S", Entorno.Ejecutar("PRIVAVIA", "SELECT bloqueado FROM ENVIOSEPE WHERE IDSEPE = '94021'").Rows(0)(0))
    End Sub

    ''' <summary>
    ''' Four daily-contract rows for one worker: two on the same day, one on the next day, and one
    ''' on the third day with state "F".
    ''' </summary>
    <Fact>
    Public Sub DiasTrabajadosCuentaFechasDistintasDeContratosDiarios()
        Trabajador(940030, "BERASATEGI P4 DIAS")
        ' Each inner array is {start day, state}. NULLIF(@e, '') stores an empty state as NULL, so
        ' three rows have no state.
        For Each r In {({"2031-01-05", ""}), ({"2031-01-05", ""}), ({"2031-01-06", ""}), ({"2031-01-07", "F"})}
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (IDTRABAJADOR, EMPRESA, FECHAINICIO, TIPOCONTRATO, ESTADO) VALUES (940030, 1, @f, 'DIARIO DE CONTRATO', NULLIF(@e, ''))", "@f", r(0), "@e", r(1))
        Next
        Using f As New DiasTrabajados
            f.Show()
            ' The end of the range is set before the start, the order every date pair in this
            ' class uses.
            f.DateTimePicker2VPETTd.Value = New Date(2031, 1, 31)
            f.DateTimePicker1VPETTd.Value = New Date(2031, 1, 1)
            f.Buttonbusdias.PerformClick()
            ' Single picks this worker's row out of whatever other data the range covers.
            Dim fila = f.DataGridViewdiastra.Rows.Cast(Of DataGridViewRow).Single(Function(r) CInt(r.Cells("idtrabajador").Value) = 940030)
            ' The result is 2, the two distinct days without a state. The repeated day counts once
            ' and the "F" day not at all.
            Assert.Equal(2, CInt(fila.Cells("dias").Value))
        End Using
    End Sub

    ''' <summary>
    ''' Two garnishments for one worker: number 1 of 1500 from day 3 of the month, and number 2 of
    ''' 100 from day 10.
    ''' </summary>
    <Fact>
    Public Sub EmbargosMuestranLoRetenidoYSoloLosActivos()
        Trabajador(940040, "GOIKOETXEA P4 EMBARGO")
        Entorno.Ejecutar("no3001", "INSERT INTO retjudtrab (rttempresa, rtttrabajador, rttnumret, rttimporte, rttfechaini, rttnombretitular, rttexpediente) VALUES ('1', '940040', '1', 1500, '2031-02-03', 'AEAT', 'EXP94A'), ('1', '940040', '2', 100, '2031-02-10', 'TGSS', 'EXP94B')")
        ' Retention lines per garnishment. Number 1 has two "T" lines, 250 + 150 = 400, plus an
        ' "F" line of 999 that the expected figures leave out. Number 2 has one "T" line of 100.
        Entorno.Ejecutar("no3001", "INSERT INTO remret (rrempresa, rrtrabajador, rrnumret, rrretjud, rrimporte) VALUES ('1', '940040', '1', 'T', 250), ('1', '940040', '1', 'T', 150), ('1', '940040', '1', 'F', 999), ('1', '940040', '2', 'T', 100)")
        Using f As New ControlEmbargos
            f.Show()
            f.DateTimePicker2AG2.Value = New Date(2031, 2, 28)
            f.DateTimePicker1AG2.Value = New Date(2031, 2, 1)
            f.CheckBoxembf.Checked = False
            f.Buttonagact.PerformClick()
            ' A lambda, so each call reads the grid again after the next refresh. It keeps only
            ' this worker's rows and formats each as file:retained:pending.
            Dim filas = Function() f.DataGridViewembargos.Rows.Cast(Of DataGridViewRow).Where(Function(r) CStr(r.Cells("rtttrabajador").Value) = "940040").
                Select(Function(r) r.Cells("rttexpediente").Value & ":" & CInt(r.Cells("retenido").Value) & ":" & CInt(r.Cells("pendiente").Value)).ToArray()
            ' Pending is 1500 − 400 = 1100. Number 2, with all 100 retained and 0 pending, is not
            ' in this first list.
            Assert.Equal({"EXP94A:400:1100"}, filas())
            f.CheckBoxIGFechas.Checked = False
            f.Buttonagact.PerformClick()
            ' With CheckBoxIGFechas cleared both garnishments are listed, number 2 showing 100
            ' retained and 0 pending.
            Assert.Equal({"EXP94A:400:1100", "EXP94B:100:0"}, filas())
            f.DateTimePicker1AG2.Value = New Date(2031, 2, 5)
            f.Buttonagact.PerformClick()
            ' Moving the start to day 5 drops number 1, which starts on day 3, and keeps number 2,
            ' which starts on day 10.
            Assert.Equal({"EXP94B:100:0"}, filas())
        End Using
    End Sub
    ''' <summary>
    ''' One garnishment of 800 with no retention lines, and a contract that starts in April. The
    ''' April list must still show the garnishment.
    ''' </summary>
    <Fact>
    Public Sub EmbargosDelMesListanLosQueNoTienenRetencionesYElFiltroVaciadoNoOcultaNada()
        Trabajador(940041, "ARRIETA P4 EMBARGO MES")
        Entorno.Ejecutar("no3001", "INSERT INTO retjudtrab (rttempresa, rtttrabajador, rttnumret, rttimporte, rttfechaini, rttnombretitular, rttexpediente) VALUES ('1', '940041', '1', 800, '2031-01-15', 'AEAT', 'EXP94C')")
        Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, cttrabajador, ctfechaini, ctfechafinprev) VALUES (940041, '1', '1', '940041', '2031-04-07', '2031-06-30')")
        Using f As New ControlEmbargos, m As New Mensajes
            f.Show()
            f.ComboBoxanoemb.Text = "2031"
            ' The month is emptied on purpose, so the first press gives "Seleccione un mes".
            f.ComboBoxmesemb.Text = ""
            f.Button1.PerformClick()
            Assert.Equal({"Seleccione un mes"}, m.Textos.ToArray())
            f.ComboBoxmesemb.Text = "ABRIL"
            f.Button1.PerformClick()
            Dim filas = Function() f.DataGridViewembargos.Rows.Cast(Of DataGridViewRow).Where(Function(r) CStr(r.Cells("rtttrabajador").Value) = "940041").
                Select(Function(r) r.Cells("rttexpediente").Value & ":" & CInt(r.Cells("pendiente").Value)).ToArray()
            ' The full 800 is pending: with no remret rows, nothing has been retained.
            Assert.Equal({"EXP94C:800"}, filas())
            f.TextBoxemp.Text = "1"
            ' The company box is filled and emptied again with no new search. The row must still
            ' be listed afterwards.
            f.TextBoxemp.Text = ""
            Assert.Equal({"EXP94C:800"}, filas())
        End Using
    End Sub

    ''' <summary>
    ''' Three advances in one month: 200 in state 0; 50 in state 9; and 70 in state 0 that is an
    ''' accepted advance (AGANTICIPO 1) marked for recalculation (AGRECALCULAR 1).
    ''' </summary>
    <Fact>
    Public Sub AnticiposDelPeriodoConSuTotalOcultandoCanceladosYSoloPendientes()
        Trabajador(940050, "ETXEBERRIA P4 ANTICIPO")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO AGENDA2 (AG2IDTIPO, AG2EMPRESA, AG2IDTRABAJADOR, AG2CANTIDAD, AG2ESTADO, AGANTICIPO, AGRECALCULAR, AG2FECHA) VALUES (1, 1, '940050', 200, 0, 0, 0, '2031-03-10'), (1, 1, '940050', 50, 9, 0, 0, '2031-03-11'), (1, 1, '940050', 70, 0, 1, 1, '2031-03-12')")
        Using f As New ControlAnticipos
            f.Show()
            f.DateTimePicker2VPETTSCa.Value = New Date(2031, 3, 31)
            f.DateTimePicker1VPETTSCa.Value = New Date(2031, 3, 1)
            f.Button1.PerformClick()
            ' Count and total: the state 9 advance is out, giving 200 + 70 = 270 over 2 advances.
            Assert.Equal("2:270", f.Labelantcant.Text & ":" & f.Labeltotanti.Text)
            ' The R column mirrors AGRECALCULAR, so it is ticked for the 70 only. OrderBy makes
            ' the comparison independent of grid order.
            Assert.Equal({"200:False", "70:True"}, f.DataGridViewanticipos.Rows.Cast(Of DataGridViewRow).Select(Function(r) CInt(r.Cells("AG2CANTIDAD").Value) & ":" & CBool(r.Cells("SelpcR").Value)).OrderBy(Function(x) x))
            ' A click on the ticked R of the accepted 70 clears it, as a click on A, X or C does.
            Dim g = f.DataGridViewanticipos, fila = g.Rows.Cast(Of DataGridViewRow).Single(Function(r) CInt(r.Cells("AG2CANTIDAD").Value) = 70)
            ' The current cell is moved to the 70's row first. The event arguments passed below
            ' carry column 3 and that row's index.
            g.CurrentCell = fila.Cells("AG2CANTIDAD")
            ' OnCellClick is protected, so it is invoked through reflection with the column and
            ' row index the click handler receives.
            GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(g, {New DataGridViewCellEventArgs(3, fila.Index)})
            ' The tick is cleared in the grid, and AGRECALCULAR is written back to the database as
            ' 0.
            Assert.Equal("False:0", CBool(fila.Cells("SelpcR").Value) & ":" & Entorno.Ejecutar("PRIVAVIA", "SELECT AGRECALCULAR FROM AGENDA2 WHERE AG2CANTIDAD = 70 AND AG2IDTRABAJADOR = '940050'").Rows(0)(0))
            f.CheckBoxantcancel.Checked = False
            f.Button1.PerformClick()
            ' With CheckBoxantcancel cleared, the state 9 advance joins the list: 200 + 50 + 70 =
            ' 320 over 3.
            Assert.Equal("3:320", f.Labelantcant.Text & ":" & f.Labeltotanti.Text)
            f.CheckBoxantipend.Checked = True
            f.Button1.PerformClick()
            ' With CheckBoxantipend ticked, only 200 and 50 remain, 250 over 2. The accepted 70 is
            ' left out.
            Assert.Equal("2:250", f.Labelantcant.Text & ":" & f.Labeltotanti.Text)
            ' With the company not ignored, an emptied company box lists no advance.
            f.CheckBoxcatVPETTp.Checked = False
            f.Button1.PerformClick()
            ' Clearing CheckBoxcatVPETTp while the company box is still filled changes nothing:
            ' still 2 and 250.
            Assert.Equal("2:250", f.Labelantcant.Text & ":" & f.Labeltotanti.Text)
            f.ComboBoxant.Text = ""
            f.Button1.PerformClick()
            ' The count drops to 0, and the total label is left empty rather than showing 0.
            Assert.Equal("0:", f.Labelantcant.Text & ":" & f.Labeltotanti.Text)
        End Using
    End Sub

    ''' <summary>
    ''' A company 3 worker whose contract starts on day 15, with an accepted advance dated day 20 of
    ''' the same month.
    ''' </summary>
    <Fact>
    Public Sub AnticipoANet4DeOtraEmpresaTomaElInicioDelContratoEnElMes()
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trnombrecompleto, trempresa, trcentro, tremail) VALUES ('940760', 'NET4 P4 ANTICIPO', '3', '1', 'net4.p4@example.com')")
        Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, ctcliente, cttrabajador, ctfechaini) VALUES ('940760', '3', '1', 5, '940760', '2031-03-15')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO AGENDA2 (AG2IDTIPO, AG2EMPRESA, AG2IDTRABAJADOR, AG2CANTIDAD, AG2ESTADO, AGANTICIPO, AGRECALCULAR, AG2FECHA) VALUES (1, 3, '940760', 120, 0, 1, 0, '2031-03-20')")
        ' Respuesta Yes answers the confirmation that the image click asks for.
        Using f As New ControlAnticipos, m As New Mensajes With {.Respuesta = DialogResult.Yes}
            f.Show()
            f.DateTimePicker2VPETTSCa.Value = New Date(2031, 3, 31)
            f.DateTimePicker1VPETTSCa.Value = New Date(2031, 3, 1)
            f.Button1.PerformClick()
            ' Clearing first leaves the seeded worker's row as the only selected one.
            f.DataGridViewanticipos.ClearSelection()
            f.DataGridViewanticipos.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("AG2IDTRABAJADOR").Value) = "940760").Selected = True
            ' PictureBoxaanticipo has no PerformClick, so Pulsar raises its Click.
            Pulsar(f.PictureBoxaanticipo)
            ' A contract that starts within the advance's month keeps its own start date.
            Assert.Equal({New Date(2031, 3, 15), New Date(2031, 3, 15)}, Entorno.Ejecutar("no3001", "SELECT vvfecha FROM varvar WHERE vvtrabajador = '940760'").Rows.Cast(Of DataRow).Select(Function(r) CDate(r(0))).ToArray())
        End Using
    End Sub
    ''' <summary>
    ''' Seeds a one-day daily-contract shift with start and end on the same instant. It uses client
    ''' name "CLI P4", category 9410 in department 1 and PARTEOK "S". HORAS and HORAS2 carry the two
    ''' hour figures that the hours test sums as planned and actual.
    ''' </summary>
    Private Shared Sub Turno(id As Integer, inicio As Date, Optional cliente As Integer = 94100, Optional horas As Decimal = 0, Optional horas2 As Decimal = 0)
        ' TRABAJADOR is built in SQL as 'T' followed by the id, so each seeded worker gets a
        ' distinct name without another parameter.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (IDTRABAJADOR, TRABAJADOR, EMPRESA, CENTRO, FECHAINICIO, FECHAFIN, TIPOCONTRATO, IDCLIENTE, CLIENTE, SUBCLIENTE, IDCATEGORIA, CATEGORIA, IDDPTO, BBDD, PARTEOK, HORAS, HORAS2) VALUES (@id, 'T' + CONVERT(varchar, @id), '1', '1', @d, @d, 'DIARIO DE CONTRATO', @cli, 'CLI P4', 'SUB P4', 9410, 'CAMARERO', 1, 'no3001', 'S', @h, @h2)",
                         "@id", id, "@d", inicio, "@cli", cliente, "@h", horas, "@h2", horas2)
    End Sub

    ''' <summary>
    ''' Two fixed-discontinuous workers with the same history: a contract that began and ended 40
    ''' days ago, and shifts 30, 29 and 28 days ago. The second also has a shift 10 days ahead, on
    ''' the request's day.
    ''' </summary>
    <Fact>
    Public Sub BuscarTrabajadorV2ListaLosFijosDiscontinuosLibresYLoPasaALaPeticion()
        ' Everything is placed relative to today, so the shifts stay in the past and the request
        ' in the future whenever the test runs.
        Dim hoy = Date.Today
        For Each id In {940100, 940101}
            Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trnombrecompleto, trempresa, trcentro, trnumss, trfijodiscontinuo, trcodigo) VALUES (@id, @n, '1', '1', @ss, 'S', @id)", "@id", id, "@n", "LIBRE P4 " & id, "@ss", "28" & id)
            Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, cttrabajador, ctfechaini, ctfechafinprev) VALUES (@id, 1, 1, @id, @d, @d)", "@id", id, "@d", hoy.AddDays(-40))
            For d = -30 To -28
                Turno(id, hoy.AddDays(d))
            Next
        Next
        ' This shift on the request's day is what keeps 940101 out of the list below.
        Turno(940101, hoy.AddDays(10))
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE) VALUES ('1', '1', 94100, 'CLI P4')")
        Entorno.Ejecutar("no3001", "INSERT INTO catego (cacodigo, canombre) VALUES (9410, 'CAMARERO')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO EnlaceDptoCat (IDCATEGORIA, iddpto) VALUES (9410, 1)")
        ' The request's client, category and dates, handed to the free-worker search through the
        ' shared values.
        AsignacionVariables.CliTraMensual = "94100"
        AsignacionVariables.CatTraMensual = "9410"
        AsignacionVariables.finiTraMensual = hoy.AddDays(10)
        AsignacionVariables.ffinTraMensual = hoy.AddDays(10)
        ' The request's company and centre as presenciassincontrato's row selection leaves them; the session's are empty.
        AsignacionVariables.valorEmpresaPS = "1" : AsignacionVariables.valorCentroPS = "1"
        Entorno.EntrarSinEmpresa()
        AsignacionVariables.Cadena1 = ""
        Using f As New BuscarTrabajadorV2
            f.Show()
            ' "3" is typed into TextBox1BTLIB, the same number as the past shifts each worker has.
            f.TextBox1BTLIB.Text = "3"
            Pulsar(f.PictureBox2BTLIB)
            ' Cell 0 is the worker and cell 6 the count of 3 past shifts. Only 940100 is left.
            Assert.Equal("940100:3", String.Join(",", f.DataGridView1BTLIB.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value & ":" & r.Cells(6).Value)))
            f.DataGridView1BTLIB.Rows(0).Selected = True
            ' Assigning the selected row hands the worker on to PonTrabajadorMensual.
            Pulsar(f.PictureBoxasignar)
        End Using
        ' Read from the My.Forms default instance, the one the assignment filled.
        Assert.Equal("940100", BelteLio.My.MyProject.Forms.PonTrabajadorMensual.TextBox1ptm.Text)
    End Sub

    ''' <summary>
    ''' The request row starts with no worker (IDTRABAJADOR 0) and is marked resolved and confirmed.
    ''' The shared values give its id and times as day/month/year text.
    ''' </summary>
    <Fact>
    Public Sub PonTrabajadorPCAsignaElTrabajadorALaPeticion()
        Trabajador(940110, "PC P4 ASIGNABLE ZZQ DE NOMBRE MUY LARGO", nif:="94011000P")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, EMPRESA, FECHAINICIO, FECHAFIN, TIPOCONTRATO, IDTRABAJADOR, RESUELTA, CONFIRMADO) VALUES (94110, '1', '2031-04-02 09:00', '2031-04-02 15:00', 'DIARIO DE CONTRATO', 0, 'S', 'S')")
        AsignacionVariables.VatIDPC = "94110"
        AsignacionVariables.Resfechaini = "02/04/2031 9:00:00"
        AsignacionVariables.Reshorafin = "02/04/2031 15:00:00"
        AsignacionVariables.Resfechafin = "02/04/2031 15:00:00"
        Using f As New PonTrabajadorPC, m As New Mensajes With {.Respuesta = DialogResult.Yes}
            f.Show()
            f.TextBox1.Text = "ASIGNABLE ZZQ"
            ' Typing the distinctive part of the long name narrows the list to one entry.
            Assert.Equal(1, f.ListBox1.Items.Count)
            f.ListBox1.SelectedIndex = 0
            ' A ListBox double click has no public trigger, so the protected OnDoubleClick is
            ' invoked directly.
            GetType(Control).GetMethod("OnDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.ListBox1, {EventArgs.Empty})
            Assert.Equal({"SE VA A ASIGNAR A PC P4 ASIGNABLE ZZQ DE NOMBRE MUY LARGO A ESTA PETICION"}, m.Textos.ToArray())
        End Using
        Dim r = Entorno.Ejecutar("PRIVAVIA", "SELECT IDTRABAJADOR, TRABAJADOR, RESUELTA, CONFIRMADO, DNI FROM RESTAURACION WHERE Id = 94110").Rows(0)
        ' After Yes, the request holds the worker's id, full name and DNI, and RESUELTA and
        ' CONFIRMADO are reset to "N".
        Assert.Equal("940110|PC P4 ASIGNABLE ZZQ DE NOMBRE MUY LARGO|N|N|94011000P", String.Join("|", r.ItemArray))
        ' The shared code is the six-digit id left-padded with zeros to eight characters: 940110
        ' becomes "00940110".
        Assert.Equal("00940110", AsignacionVariables.SYDANIATraPC)
    End Sub

    ''' <summary>
    ''' Four shifts for one worker. Client 94120 in May has planned 6 and 4, actual 5.5 and 4.
    ''' Client 94121 in May has 8 and 7, and client 94120 in June has 8 and 8.
    ''' </summary>
    <Fact>
    Public Sub TrabajadoresHorasSumaPrevistasYRealesPorCliente()
        Trabajador(940120, "HORAS P4 TRABAJADOR")
        Turno(940120, New Date(2031, 5, 3), 94120, 6, 5.5D)
        Turno(940120, New Date(2031, 5, 4), 94120, 4, 4)
        Turno(940120, New Date(2031, 5, 4), 94121, 8, 7)
        Turno(940120, New Date(2031, 6, 4), 94120, 8, 8)
        Using f As New TrabajadoresHoras, m As New Mensajes
            f.Show()
            f.ComboBox5.SelectedItem = "Madrid"
            f.DateTimePicker2.Value = New Date(2031, 5, 31)
            f.DateTimePicker1.Value = New Date(2031, 5, 1)
            f.TextBox2.Text = "940120"
            f.TextBox11.Text = "94120"
            ' The search is filtered to May, this worker and client 94120.
            f.Button2.PerformClick()
            Assert.Equal("1", f.Label6.Text)
            ' Cells 6 and 7 are sums over the two matching shifts: 6 + 4 = 10 planned and 5.5 + 4
            ' = 9.5 actual. The other client's shift and the June shift are left out.
            Assert.Equal({10D, 9.5D}, {CDec(f.DataGridViewPetMad1.Rows(0).Cells(6).Value), CDec(f.DataGridViewPetMad1.Rows(0).Cells(7).Value)})
            ' The start is moved first here, because the new start equals the old end.
            f.DateTimePicker1.Value = New Date(2031, 5, 31)
            f.DateTimePicker2.Value = New Date(2031, 6, 4)
            ' Chr(13) is the carriage return the Enter key types. Tecla raises KeyPress with it on
            ' the end picker.
            Tecla(f.DateTimePicker2, Chr(13))
            Assert.Empty(m.Textos)
            ' The last day of May through day 4 of June is 5 days counting both ends, the value
            ' expected in DiasSemanal, and no message is shown.
            Assert.Equal(5, AsignacionVariables.DiasSemanal)
        End Using
    End Sub

    ''' <summary>
    ''' Three sick-leave periods for one worker. One is open on a contract with no end, one is
    ''' closed on the same contract, and one is open on a contract that ended the year before.
    ''' </summary>
    <Fact>
    Public Sub TrabajadoresBajaListaBajasAbiertasODesdeUnaFecha()
        Trabajador(940140, "BAJA P4 TRABAJADOR")
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE) VALUES (1, 1, 94140, 'CLIENTE BAJA P4')")
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclempresa, cclcentro, cclcodigo, cclcentrocliente, CCLNOMBRE) VALUES (1, 1, 94140, 1, 'SUB BAJA P4')")
        Entorno.Ejecutar("no3001", "INSERT INTO tipoco (tocodigo, tonombre) VALUES (94140, 'ENFERMEDAD P4')")
        Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, ctcliente, ctcencli, cttrabajador, ctfechaini, ctfechafinreal) VALUES (940141, 1, 1, 94140, 1, 940140, '2031-01-01', NULL), (940142, 1, 1, 94140, 1, 940140, '2030-01-01', '2030-12-31')")
        Entorno.Ejecutar("no3001", "INSERT INTO varilt (viempresa, vicentro, vicontrato, vitrabajador, vitipoco, vifinicio, viffinal) VALUES (1, 1, 940141, 940140, 94140, '2031-02-01', NULL), (1, 1, 940141, 940140, 94140, '2031-01-10', '2031-01-20'), (1, 1, 940142, 940140, 94140, '2030-06-01', NULL)")
        Using f As New TrabajadoresBaja
            f.Show()
            f.ComboBox4empcub.SelectedItem = "ETT"
            f.ComboBoxcentcub.Text = "Madrid"
            f.TextBox1VPETTacb.Text = "940140"
            f.Button1VPETT.PerformClick()
            ' Start dates formatted as yyyy-MM-dd and joined in grid order.
            Dim inicios = Function() String.Join(",", f.DataGridViewtracurb.Rows.Cast(Of DataGridViewRow).Select(Function(r) CDate(r.Cells("Inicio").Value).ToString("yyyy-MM-dd")))
            ' By default only the open period on the running contract is listed. The open period
            ' on the ended contract is not.
            Assert.Equal("2031-02-01", inicios())
            f.CheckBoxbajasabiertas.Checked = False
            f.DateTimePickerba.Value = New Date(2030, 5, 1)
            f.Button1VPETT.PerformClick()
            ' With open-only cleared and the from-date before all three, every period is listed
            ' oldest first, and the count label reads 3.
            Assert.Equal("2030-06-01,2031-01-10,2031-02-01", inicios())
            Assert.Equal("3", f.Labelconttrab.Text)
        End Using
    End Sub

    ''' <summary>
    ''' Three suspended workers: 940150 with type "V" and 940151 with type "W" in centre 1, and
    ''' 940152 with type "V" in centre 99. Each has shifts on days 2 and 9 of July.
    ''' </summary>
    <Fact>
    Public Sub ErteListaLosQueSalenYLosQueEntran()
        Entorno.Ejecutar("no3001", "INSERT INTO suspension (suspempresa, suspcentro, susptrabajador, sustipoinactividad) VALUES ('1', '1', 940150, 'V'), ('1', '1', 940151, 'W'), ('1', '99', 940152, 'V')")
        For Each id In {940150, 940151, 940152}
            Turno(id, New Date(2031, 7, 2), horas:=4)
            Turno(id, New Date(2031, 7, 9), horas:=4)
        Next
        ' An August shift outside the range. It must not stretch 940150's last day past the 9th.
        Turno(940150, New Date(2031, 8, 9), horas:=4)
        Using f As New ERTE
            f.Show()
            f.DateTimePicker2.Value = New Date(2031, 7, 31)
            f.DateTimePicker1.Value = New Date(2031, 7, 1)
            f.Button1.PerformClick()
            ' Keeps only the three seeded ids so other data cannot disturb the comparison. Each
            ' entry is worker:first day-last day, taken from cells 3 and 4.
            Dim filas = Function(g As DataGridView) String.Join(",", g.Rows.Cast(Of DataGridViewRow).Where(Function(r) CInt(r.Cells(1).Value) >= 940150 AndAlso CInt(r.Cells(1).Value) <= 940152).
                Select(Function(r) r.Cells(1).Value & ":" & CDate(r.Cells(3).Value).Day & "-" & CDate(r.Cells(4).Value).Day))
            ' DataGridView1 gets the "V" worker and DataGridView2 the "W" worker. The centre 99
            ' worker appears in neither grid.
            Assert.Equal("940150:2-9", filas(f.DataGridView1))
            Assert.Equal("940151:2-9", filas(f.DataGridView2))
        End Using
    End Sub
    ''' <summary>
    ''' Raises KeyPress on a control with the given character through the protected OnKeyPress, as a
    ''' key typed while the control has focus would.
    ''' </summary>
    Private Shared Sub Tecla(c As Control, k As Char)
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {New KeyPressEventArgs(k)})
    End Sub

    ''' <summary>
    ''' A client that is not blocked (CLBLOQUEADO "N"), so the code lookup below can find it.
    ''' </summary>
    <Fact>
    Public Sub NocturnidadSeAnadeAlClienteYSeElimina()
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE, CLBLOQUEADO) VALUES (1, 1, 94160, 'CLIENTE NOCHE P4', 'N')")
        Using f As New Nocturnidades, m As New Mensajes With {.Respuesta = DialogResult.Yes}
            f.Show()
            f.ComboBox5.Text = "Madrid"
            f.TextBox11.Text = "94160"
            ' Enter in the code box looks the client up and fills its name into TextBox8.
            Tecla(f.TextBox11, ChrW(13))
            Assert.Equal("CLIENTE NOCHE P4", f.TextBox8.Text)
            f.ComboBox1.SelectedItem = "Todo caro (22:00 a 06:00) (2)"
            f.Button1.PerformClick()
            ' The trailing "(2)" of the chosen option is the type stored in NOCTURNIDADES.
            Assert.Equal("2", Entorno.Ejecutar("PRIVAVIA", "SELECT tipo FROM NOCTURNIDADES WHERE idcliente = 94160 AND empresa = '1' AND centro = '1'").Rows(0)(0))
            Dim fila = f.DataGridView1.Rows.Cast(Of DataGridViewRow).Single(Function(r) CInt(r.Cells(0).Value) = 94160)
            Assert.Equal("CLIENTE NOCHE P4|Todo caro (22:00 a 06:00) (2)", fila.Cells(1).Value & "|" & fila.Cells(5).Value)
            ' Button3 works on the current cell's row, so the current cell is moved to the new
            ' client's row first.
            f.DataGridView1.CurrentCell = fila.Cells(0)
            f.Button3.PerformClick()
            ' The delete question names the client code. Respuesta Yes lets the delete go ahead,
            ' which the query after the form checks.
            Assert.Equal({"Añadido con exito", "VA A ELIMINAR AL CLIENTE: 94160"}, m.Textos.ToArray())
        End Using
        Assert.Equal(0, Entorno.Ejecutar("PRIVAVIA", "SELECT tipo FROM NOCTURNIDADES WHERE idcliente = 94160").Rows.Count)
    End Sub

    ''' <summary>
    ''' No client 94169 is seeded, so the code lookup finds nothing.
    ''' </summary>
    <Fact>
    Public Sub NocturnidadCodigoDesconocidoAvisaYDevuelveElCursor()
        Using f As New Nocturnidades, m As New Mensajes
            f.Show()
            f.ComboBox5.Text = "Madrid"
            f.TextBox11.Text = "94169"
            Tecla(f.TextBox11, ChrW(13))
            Assert.Equal({"Cliente bloqueado o no existe"}, m.Textos.ToArray())
            ' After the warning, the cursor is back to the default rather than left in the wait
            ' state.
            Assert.Equal(Cursors.Default, f.Cursor)
        End Using
    End Sub

    ''' <summary>
    ''' Three shifts on 24, 25 and 26 December. They carry entry and exit hours, actual hours in
    ''' HORAS2, and CONTROLPARTE "2", "1" and "2".
    ''' </summary>
    <Fact>
    Public Sub HorasDoblesCalculaLasHorasFestivasYGuardaSoloLasVerificadas()
        For Each r In {({"94180", "24/12/2032", "17:30", "23:00", "8", "2"}), ({"94181", "25/12/2032", "10:30", "20:00", "9.5", "1"}), ({"94182", "26/12/2032", "10:00", "20:00", "10", "2"})}
            ' Style 103 of CONVERT reads the text as dd/mm/yyyy. Decimal.Parse with the invariant
            ' culture reads "9.5" with a dot whatever the machine's culture.
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, IDTRABAJADOR, EMPRESA, CENTRO, FECHAINICIO, HORAENTRADA2, HORASALIDA2, HORAS2, CONTROLPARTE, TIPOCONTRATO, IDDPTO, IDCLIENTE) VALUES (@id, @id, '1', '1', CONVERT(datetime, @f, 103), @e, @s, @h, @c, 'DIARIO DE CONTRATO', 1, 94180)",
                             "@id", r(0), "@f", r(1), "@e", r(2), "@s", r(3), "@h", Decimal.Parse(r(4), Globalization.CultureInfo.InvariantCulture), "@c", r(5))
        Next
        Using f As New ControlHorasDobles, m As New Mensajes
            f.Show()
            f.ComboBoxañohd.Text = "2032"
            f.TextBoxsolo.Text = "94180"
            f.Button1.PerformClick()
            ' For each listed shift the total is HORAS2 plus HorasMas: 8 + 7.5 = 15.5 and 9.5 +
            ' 7.5 = 17. The 26th is not listed. Formatting with "0.##" in the invariant culture
            ' makes 15.50 compare as "15.5".
            Assert.Equal("94180:7.5:15.5,94181:7.5:17", String.Join(",", f.DataGridViewhd.Rows.Cast(Of DataGridViewRow).OrderBy(Function(r) CInt(r.Cells("ID").Value)).
                Select(Function(r) r.Cells("ID").Value & ":" & CDec(r.Cells("HorasMas").Value).ToString("0.##", Globalization.CultureInfo.InvariantCulture) & ":" & CDec(r.Cells("total").Value).ToString("0.##", Globalization.CultureInfo.InvariantCulture))))
            ' Button2 stores the results and ends with the single message "Acabado".
            f.Button2.PerformClick()
            Assert.Equal({"Acabado"}, m.Textos.ToArray())
        End Using
        Dim h = Entorno.Ejecutar("PRIVAVIA", "SELECT HORAS2 FROM RESTAURACION WHERE IDCLIENTE = 94180 ORDER BY Id")
        ' Only 94180, the listed shift with CONTROLPARTE "2", gets its total written into HORAS2.
        ' 94181, with "1", keeps 9.5, and the unlisted 94182 keeps 10.
        Assert.Equal({15.5D, 9.5D, 10D}, h.Rows.Cast(Of DataRow).Select(Function(r) CDec(r(0))).ToArray())
    End Sub

    ''' <summary>
    ''' Department 3 shifts that keep entry and exit in HORAENTRADA and HORASALIDA rather than the
    ''' "2" columns. CheckBoxpisos is ticked for this department.
    ''' </summary>
    <Fact>
    Public Sub HorasDoblesDePisosCuentaLosCuartosYLasHorasEnPunto()
        For Each r In {({"94183", "24/12/2032", "17:15", "23:00", "8"}), ({"94184", "24/12/2032", "17:10", "23:00", "8"}), ({"94185", "25/12/2032", "10:15", "20:00", "9.75"})}
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, IDTRABAJADOR, EMPRESA, CENTRO, FECHAINICIO, HORAENTRADA, HORASALIDA, HORAS2, TIPOCONTRATO, IDDPTO, IDCLIENTE) VALUES (@id, @id, '1', '1', CONVERT(datetime, @f, 103), @e, @s, @h, 'DIARIO DE CONTRATO', 3, 94183)",
                             "@id", r(0), "@f", r(1), "@e", r(2), "@s", r(3), "@h", Decimal.Parse(r(4), Globalization.CultureInfo.InvariantCulture))
        Next
        Using f As New ControlHorasDobles
            f.Show()
            f.ComboBoxañohd.Text = "2032"
            f.TextBoxsolo.Text = "94183"
            f.CheckBoxpisos.Checked = True
            f.Button1.PerformClick()
            ' A start on a quarter (17:15) gives 7.25 extra, a start 10 minutes off one (17:10)
            ' gives a whole 7, and 10:15 gives 7.75. Each total is HORAS2 plus that figure: 8 +
            ' 7.25, 8 + 7, and 9.75 + 7.75 = 17.5.
            Assert.Equal("94183:7.25:15.25,94184:7:15,94185:7.75:17.5", String.Join(",", f.DataGridViewhd.Rows.Cast(Of DataGridViewRow).OrderBy(Function(r) CInt(r.Cells("ID").Value)).
                Select(Function(r) r.Cells("ID").Value & ":" & CDec(r.Cells("HorasMas").Value).ToString("0.##", Globalization.CultureInfo.InvariantCulture) & ":" & CDec(r.Cells("total").Value).ToString("0.##", Globalization.CultureInfo.InvariantCulture))))
        End Using
    End Sub

    ''' <summary>
    ''' One request with an exit signature at 18:03:27 and an entry signature at 09:01:10 on the
    ''' same day.
    ''' </summary>
    <Fact>
    Public Sub ModificarHorasCargaLaHojaYCorrigeLasFirmasDeSalida()
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, IDTRABAJADOR, EMPRESA, CENTRO, FECHAINICIO) VALUES (94190, 940190, '1', '1', '2031-10-05')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO FIRMAS (IDPEDIDO, tipo, FECHA, HORAREAL) VALUES ('94190', 'Salida', '2031-10-05 18:00', '2031-10-05 18:03:27'), ('94190', 'Entrada', '2031-10-05 09:00', '2031-10-05 09:01:10')")
        Using f As New ModificarHoras, m As New Mensajes
            f.Show()
            ' Pressed before any sheet is loaded, with the form's table still empty, to get
            ' "Primero debe cargar el archivo Excel.".
            f.btnUpdate.PerformClick()
            ' The sheet as btnLoadExcel leaves it (its OLE DB Excel driver does not run here).
            Dim hoja = CType(GetType(ModificarHoras).GetField("dtExcel", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f), DataTable)
            ' The columns the update reads. The three typed columns below hold the date and the
            ' new times as Date and TimeSpan.
            For Each c In {"EMPRESA", "CENTRO", "IDTRABAJADOR", "HORANUEVAE", "HORANUEVAS"}
                hoja.Columns.Add(c)
            Next
            hoja.Columns.Add("FECHA", GetType(Date))
            hoja.Columns.Add("HORANUEVAE_TS", GetType(TimeSpan))
            hoja.Columns.Add("HORANUEVAS_TS", GetType(TimeSpan))
            ' Only a new exit time, 17:55, is given. The new entry is left empty: Nothing in the
            ' text column and DBNull in its TimeSpan column.
            hoja.Rows.Add("1", "1", "940190", Nothing, "17:55", New Date(2031, 10, 5), DBNull.Value, New TimeSpan(17, 55, 0))
            ' The table filled above is the same instance the form holds, so this second press
            ' sees the row.
            f.btnUpdate.PerformClick()
            Assert.Equal({"Primero debe cargar el archivo Excel.", "Actualización completada. Filas afectadas: 1"}, m.Textos.ToArray())
        End Using
        ' ORDER BY tipo puts "Entrada" before "Salida", so row 0 is the entry.
        Dim h = Entorno.Ejecutar("PRIVAVIA", "SELECT tipo, HORAREAL FROM FIRMAS WHERE IDPEDIDO = '94190' ORDER BY tipo")
        ' The entry signature keeps its time because no new entry time was given.
        Assert.Equal(New TimeSpan(9, 1, 10), CDate(h.Rows(0)(1)).TimeOfDay)
        ' The exit takes 17:55 but keeps its original seconds: 18:03:27 becomes 17:55:27.
        Assert.Equal(New TimeSpan(17, 55, 27), CDate(h.Rows(1)(1)).TimeOfDay)
        ' The change is also recorded once in FIRMASPARAACTUALIZAR for the worker.
        Assert.Equal(1, Entorno.Ejecutar("PRIVAVIA", "SELECT IDTRABAJADOR FROM FIRMASPARAACTUALIZAR WHERE IDTRABAJADOR = 940190").Rows.Count)
    End Sub

    ''' <summary>
    ''' One worker with three payroll lines: two of type "R" (concept 90900 for 100 and 90951 for
    ''' 50) and one of type "N" (90952 for 70). A type 7 document is linked in DETALLEATRASOS as
    ''' paid and not yet handed to the client.
    ''' </summary>
    <Fact>
    Public Sub AtrasosDelClienteConSusConceptosYDocumentosPagados()
        Trabajador(940170, "ATRASOS P4 TRABAJADOR")
        Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, ctcliente, cttrabajador, ctfechaini, ctfechafinreal) VALUES (940170, 1, 1, 94170, 940170, '2023-01-01', '2023-03-31')")
        Entorno.Ejecutar("no3001", "INSERT INTO hiscon (hnempresa, hncentro, hncontrato, hntiponom, hnconcepto, hnimporte) VALUES (1, '1', '940170', 'R', 90900, 100), (1, '1', '940170', 'R', 90951, 50), (1, '1', '940170', 'N', 90952, 70)")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO TIPOSDOCUMENTOS (TIID, TINOMBRE) VALUES ('7', 'ATRASOS')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO DOCUMENTOS (DSID, DSEMPRESA, DSCENTRO, DSESTADODOC, DSTIPODOC, DSDOCUMENTO, DSIDEMPLEADO, dsIDTRABAJADOR, DSNOMBREDOC) VALUES (94170, 1, 1, 'F', 7, 0x01, '1', 940170, 'ATRASOS P4.pdf')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO DETALLEATRASOS (DATID, DATIDTRABAJADOR, DATIDCLIENTE, datiddocumento, datpagado, DATENTREGADOCLI, DATFECHAPAGO) VALUES (94170, 940170, '94170', '94170', 1, 0, '2031-09-10')")
        Using f As New ControlAtrasos, m As New Mensajes
            f.Show()
            f.DateTimePickerath.Value = New Date(2031, 9, 30)
            f.DateTimePickeratd.Value = New Date(2031, 9, 1)
            ' Two searches are made, one before the text box is filled and one after. The recorded
            ' list shows that only one message, the missing DNI/NIE warning, came from them.
            f.Button1.PerformClick()
            f.TextBoxNIFabuscar.Text = "94170"
            f.Button1.PerformClick()
            Assert.Equal({"No has puesto el DNI/NIE"}, m.Textos.ToArray())
            Dim a = f.DataGridViewAtras.Rows(0)
            Assert.Equal(1, f.DataGridViewAtras.Rows.Count)
            ' The "R" amounts appear in the columns named Concepto90950 (100) and Concepto90943
            ' (50). The "N" line leaves Concepto90952 DBNull.
            Assert.Equal("940170|100|50|True", a.Cells("Trabajador").Value & "|" & CInt(a.Cells("Concepto90950").Value) & "|" & CInt(a.Cells("Concepto90943").Value) & "|" & IsDBNull(a.Cells("Concepto90952").Value))
            ' The second grid lists the document by file name, with paid shown as "SI" from
            ' datpagado 1.
            Assert.Equal("ATRASOS P4.pdf|SI", f.DataGridViewformaAtrasos.Rows(0).Cells("Documento").Value & "|" & f.DataGridViewformaAtrasos.Rows(0).Cells("Pagado").Value)
            f.CheckBoxatenviados.Checked = True
            f.CheckBoxatsinenviar.Checked = False
            f.Button1.PerformClick()
            ' Asking for sent documents only lists nothing, since DATENTREGADOCLI is 0.
            Assert.Equal("0", f.Labeltradocatra.Text)
        End Using
    End Sub

    ''' <summary>
    ''' Two clients with a request today: 94230, not blocked, and 94231, whose blocked flag is NULL.
    ''' The test expects both among the available clients.
    ''' </summary>
    <Fact>
    Public Sub CfgDescansosAsignaYQuitaDescansosAlCliente()
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE, CLBLOQUEADO) VALUES (1, 1, 94230, 'CLI DESCANSO P4', 'N')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (EMPRESA, CENTRO, IDCLIENTE, FECHAINICIO) VALUES ('1', '1', 94230, @d)", "@d", Date.Today)
        ' A client whose blocked flag was never set.
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE) VALUES (1, 1, 94231, 'CLI SIN MARCA P4')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (EMPRESA, CENTRO, IDCLIENTE, FECHAINICIO) VALUES ('1', '1', 94231, @d)", "@d", Date.Today)
        ' Returns the client's row in the given grid, or Nothing once the client has left it. This
        ' lets Assert.Null and NotNull follow the client between the two grids.
        Dim fila = Function(g As DataGridView) g.Rows.Cast(Of DataGridViewRow).SingleOrDefault(Function(r) CStr(r.Cells("clcodigo").Value) = "94230")
        Using f As New CfgDescansos, m As New Mensajes With {.Respuesta = DialogResult.Yes}
            f.Show()
            f.ComboBoxPEmpD.SelectedItem = "ETT"
            Pulsar(f.PictureBox2CCF)
            Assert.Contains(f.DataGridViewCliDisp.Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells("clcodigo").Value) = "94231")
            ' Pressing assign with nothing selected gives the first warning.
            f.DataGridViewCliDisp.ClearSelection()
            Pulsar(f.PictureBox4)
            fila(f.DataGridViewCliDisp).Selected = True
            ' A count out of range, typed with the focus left in the box, is refused before the question.
            f.TextBoxNumDes.Text = "0"
            Pulsar(f.PictureBox4)
            Assert.Equal(0, Entorno.Ejecutar("PRIVAVIA", "SELECT DCID FROM DESCANSOSCLIENTE WHERE DCIDCLIENTE = '94230'").Rows.Count)
            f.TextBoxNumDes.Text = "3"
            ' With 3 in the count box, the question names the count. Answered Yes, the client
            ' moves from the available grid to the assigned one with 3 breaks.
            Pulsar(f.PictureBox4)
            Assert.Null(fila(f.DataGridViewCliDisp))
            Assert.Equal("3", fila(f.DataGridDesAsig).Cells("DCNUMDESCANSOS").Value)
            f.DataGridDesAsig.ClearSelection()
            fila(f.DataGridDesAsig).Selected = True
            ' Removing the assigned row asks first, then returns the client to the available grid.
            ' The query after the form closes confirms no break row is left.
            Pulsar(f.PictureBox5)
            Assert.NotNull(fila(f.DataGridViewCliDisp))
            Assert.Equal({"No se ha seleccionado ningún cliente para asignar", "Por favor, ingresa un número entre 1 y 5.", "¿Seguro que quieres añadir los registros seleccionados con 3 descansos?", "Registros añadidos con exito",
                          "¿Seguro que quieres eliminar los registros seleccionados?", "Registros eliminados con exito"}, m.Textos.ToArray())
        End Using
        Assert.Equal(0, Entorno.Ejecutar("PRIVAVIA", "SELECT DCID FROM DESCANSOSCLIENTE WHERE DCIDCLIENTE = '94230'").Rows.Count)
    End Sub

    ''' <summary>
    ''' A client and subclient in company 1, centre 2, chosen through "Malaga". A festive row of
    ''' another client in another centre is also present.
    ''' </summary>
    <Fact>
    Public Sub ControlFestivosPasaElSubclienteAFestivosYLoDevuelve()
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE, CLBLOQUEADO) VALUES (1, 2, 94240, 'CLI FESTIVO P4', 'N')")
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclempresa, cclcentro, cclcodigo, cclcentrocliente, CCLNOMBRE, cclbloqueado) VALUES (1, 2, 94240, 2, 'SALON P4', 'N')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO CLIFESTIVOS (Id, empresa, centro, idcliente, idsubcliente, TIPOFESTIVO) VALUES (94240, '1', '19', 94241, '1', 'F')")
        Dim fila = Function(g As DataGridView) g.Rows.Cast(Of DataGridViewRow).SingleOrDefault(Function(r) CStr(r.Cells("clcodigo").Value) = "94240")
        Using f As New ControlFestivos
            f.Show()
            f.ComboBox6.SelectedItem = "ETT"
            f.ComboBox5.SelectedItem = "Malaga"
            ' Ticking the Sel cell marks the client for assignment.
            fila(f.DataGridView1).Cells("Sel").Value = True
            f.ComboBox1.Text = "D - Domingos"
            f.CheckBoxmesvencido.Checked = True
            ' Assigning moves the client out of DataGridView1 and into DataGridView2.
            Pulsar(f.PictureBox4)
            Assert.Null(fila(f.DataGridView1))
            Dim asignado = fila(f.DataGridView2)
            ' The assigned row shows subclient 2, festive type "D" for the "D - Domingos" choice,
            ' and MESANTERIOR 1 for the ticked previous-month box.
            Assert.Equal("2|D|1", asignado.Cells("cclcentrocliente").Value & "|" & asignado.Cells("TIPOFESTIVO").Value & "|" & asignado.Cells("MESANTERIOR").Value)
            asignado.Cells("Del").Value = True
            ' Ticking Del and pressing PictureBox5 moves the client back, and the query after the
            ' form closes finds no festive row left for it.
            Pulsar(f.PictureBox5)
            Assert.Null(fila(f.DataGridView2))
            Assert.NotNull(fila(f.DataGridView1))
        End Using
        Assert.Equal(0, Entorno.Ejecutar("PRIVAVIA", "SELECT Id FROM CLIFESTIVOS WHERE idcliente = 94240").Rows.Count)
    End Sub

    ''' <summary>A fixed-discontinuous worker with a contract, as the inactivity and break screens search them.</summary>
    Private Shared Sub FijoDiscontinuo(id As Integer, nombre As String)
        ' The worker is fixed-discontinuous (trfijodiscontinuo "S"). Its contract is for client
        ' 94250 and category 9425, starting at the beginning of the year and with no end.
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trnombrecompleto, trnombre, trempresa, trcentro, trfijodiscontinuo, trcodigo) VALUES (@id, @n, 'ANE', '1', '1', 'S', @id)", "@id", id, "@n", nombre)
        Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, ctcliente, cttrabajador, ctcatepuesto, ctfechaini) VALUES (@id, 1, 1, 94250, @id, 9425, '2031-01-01')", "@id", id)
        ' Client, category and category-department link are shared by every worker this helper
        ' seeds. The NOT EXISTS guards let it run twice in one test without duplicating them.
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE) SELECT 1, 1, 94250, 'CLI INACTIVIDAD P4' WHERE NOT EXISTS (SELECT 1 FROM clientes WHERE clcodigo = 94250)")
        Entorno.Ejecutar("no3001", "INSERT INTO catego (cacodigo, canombre) SELECT 9425, 'CAMARERA P4' WHERE NOT EXISTS (SELECT 1 FROM catego WHERE cacodigo = 9425)")
        ' Category 9425 is linked to department 3.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO EnlaceDptoCat (IDCATEGORIA, iddpto) SELECT 9425, 3 WHERE NOT EXISTS (SELECT 1 FROM EnlaceDptoCat WHERE IDCATEGORIA = 9425)")
    End Sub

    ''' <summary>
    ''' The share's datos/fotos folder is created first, because the saved period's PDF is expected
    ''' there afterwards.
    ''' </summary>
    <Fact>
    Public Sub InactividadGuardaElPeriodoConSuDocumento()
        IO.Directory.CreateDirectory(IO.Path.Combine(Entorno.Compartida, "datos", "fotos"))
        FijoDiscontinuo(940250, "INACTIVA P4 TRABAJADORA")
        ' A MODIFPETICIONES row exists before the save, which adds its own log line.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO MODIFPETICIONES (IDMODIFICACION, MODIFICACION) VALUES (94250, 'P4')")
        Using f As New Inactividad, m As New Mensajes
            f.Show()
            f.ComboBox2NPIpt.Text = "Madrid"
            f.TextBox2ptm.Text = "INACTIVA P4"
            Pulsar(f.PictureBox1vp)
            ' The name search gives exactly one worker.
            Assert.Equal("1", f.Label1cantini.Text)
            ' The current cell is set first and the row selected afterwards, since moving the
            ' current cell can change which rows are selected.
            f.DataGridViewRPNPTM.CurrentCell = f.DataGridViewRPNPTM.Rows(0).Cells(0)
            f.DataGridViewRPNPTM.Rows(0).Selected = True
            f.TextBox1in.Text = "ESTUDIOS"
            f.DateTimePicker2in.Value = New Date(2031, 11, 10)
            f.DateTimePicker1in.Value = New Date(2031, 11, 3)
            ' Saving with a cause and a one-week period gives the success message.
            Pulsar(f.PictureBox1)
            Assert.Equal({"Inactividad enviada con exito"}, m.Textos.ToArray())
        End Using
        ' The document name the test expects. With ".pdf" added, it is looked up both in
        ' DOCUMENTOS and on the share.
        Dim nombre = "94025021INA0311203110112031"
        ' The period is stored with its two days as dd/MM/yyyy text and its cause.
        Assert.Equal("03/11/2031|10/11/2031|ESTUDIOS", String.Join("|", Entorno.Ejecutar("PRIVAVIA", "SELECT FIDESDE, FIHASTA, FICAUSA FROM FECHASASOCIADASTRA WHERE FIIDTRABAJADOR = '940250'").Rows(0).ItemArray))
        Dim d = Entorno.Ejecutar("PRIVAVIA", "SELECT DSID, DATALENGTH(DSDOCUMENTO), DSTIPODOC FROM DOCUMENTOS WHERE DSNOMBREDOC = @n", "@n", nombre & ".pdf").Rows(0)
        ' The stored document has exactly as many bytes as the file written to the share.
        Assert.Equal(New IO.FileInfo(IO.Path.Combine(Entorno.Compartida, "datos", "fotos", nombre & ".pdf")).Length, CLng(d(1)))
        ' One document detail row links the new document to the worker.
        Assert.Equal(1, Entorno.Ejecutar("PRIVAVIA", "SELECT DDPTIPOESTADO FROM DETALLEDOCUMENTOS WHERE DDPIDDOCUMENTO = @id AND DDPIDTRABAJADOR = '940250'", "@id", d(0)).Rows.Count)
        ' The save is logged in MODIFPETICIONES with the worker's id in the text.
        Assert.Equal(1, Entorno.Ejecutar("PRIVAVIA", "SELECT USUARIO FROM MODIFPETICIONES WHERE MODIFICACION = 'Añadida inactividad fechas de 940250'").Rows.Count)
        ' A period entered already (the server takes each once) is refused, and nothing of that save stays.
        FijoDiscontinuo(940251, "REPITE P4 TRABAJADORA")
        ' The unique index makes the database reject a second identical period for the same
        ' worker, which is what makes the next save fail.
        Entorno.Ejecutar("PRIVAVIA", "CREATE UNIQUE INDEX P4PeriodoUnico ON FECHASASOCIADASTRA (FIIDTRABAJADOR, FIDESDE, FIHASTA)")
        ' The same period is already present for the second worker.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO FECHASASOCIADASTRA (FIIDTRABAJADOR, FIEMPRESA, FIDESDE, FIHASTA, FICAUSA) VALUES ('940251', '1', '03/11/2031', '10/11/2031', 'ESTUDIOS')")
        Using f As New Inactividad, m As New Mensajes
            f.Show()
            f.ComboBox2NPIpt.Text = "Madrid"
            f.TextBox2ptm.Text = "REPITE P4"
            Pulsar(f.PictureBox1vp)
            f.DataGridViewRPNPTM.CurrentCell = f.DataGridViewRPNPTM.Rows(0).Cells(0)
            f.DataGridViewRPNPTM.Rows(0).Selected = True
            f.TextBox1in.Text = "ESTUDIOS"
            f.DateTimePicker2in.Value = New Date(2031, 11, 10)
            f.DateTimePicker1in.Value = New Date(2031, 11, 3)
            Pulsar(f.PictureBox1)
            Assert.Equal({"No se ha podido añadir la fecha de inactivadad o esta ya metida"}, m.Textos.ToArray())
        End Using
        ' The three tables the successful save wrote to are each checked for the second worker.
        Assert.Equal(0, Entorno.Ejecutar("PRIVAVIA", "SELECT DSID FROM DOCUMENTOS WHERE DSIDTRABAJADOR = '940251'").Rows.Count)
        Assert.Equal(0, Entorno.Ejecutar("PRIVAVIA", "SELECT DDPIDDOCUMENTO FROM DETALLEDOCUMENTOS WHERE DDPIDTRABAJADOR = '940251'").Rows.Count)
        Assert.Equal(0, Entorno.Ejecutar("PRIVAVIA", "SELECT USUARIO FROM MODIFPETICIONES WHERE MODIFICACION = 'Añadida inactividad fechas de 940251'").Rows.Count)
    End Sub

    ''' <summary>
    ''' A fixed-discontinuous worker with one stored period whose cause is "VIAJE".
    ''' </summary>
    <Fact>
    Public Sub DescansosMuestraLosPeriodosDelTrabajadorYPideLaCausa()
        FijoDiscontinuo(940260, "DESCANSA P4 TRABAJADORA")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO FECHASASOCIADASTRA (FIIDTRABAJADOR, FIEMPRESA, FIDESDE, FIHASTA, FICAUSA) VALUES ('940260', '1', '01/02/2031', '05/02/2031', 'VIAJE')")
        Using f As New Descansos, m As New Mensajes
            f.Show()
            f.ComboBox2NPIpt.Text = "Madrid"
            f.TextBox1ptm.Text = "940260"
            Pulsar(f.PictureBox1vp)
            ' The worker is found by the id typed in TextBox1ptm, and the elnombre cell shows the
            ' full name.
            Assert.Equal("DESCANSA P4 TRABAJADORA", f.DataGridViewRPNPTM.Rows.Cast(Of DataGridViewRow).Single().Cells("elnombre").Value)
            f.DataGridViewRPNPTM.CurrentCell = f.DataGridViewRPNPTM.Rows(0).Cells(0)
            f.DataGridViewRPNPTM.Rows(0).Selected = True
            ' A row header click carries column index -1 and row 0. Raising it loads the worker's
            ' periods into the second grid.
            GetType(DataGridView).GetMethod("OnRowHeaderMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.DataGridViewRPNPTM, {New DataGridViewCellMouseEventArgs(-1, 0, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))})
            Assert.Equal("1", f.Label1cantini2.Text)
            ' The period's cause sits in cell 2, and the count label above reads 1.
            Assert.Equal("VIAJE", f.DataGridView1vpin.Rows(0).Cells(2).Value)
            Pulsar(f.PictureBox1)
            ' Pressing save without a cause gives only this warning.
            Assert.Equal({"No has puesto la causa del descanso"}, m.Textos.ToArray())
        End Using
    End Sub

    ''' <summary>Answers the next InputBox (a plain Form with a TextBox under Mono) with a text and OK.</summary>
    Private Shared Function ResponderInputBox(texto As String) As Timer
        ' A Windows Forms timer ticks on the UI thread, so it keeps firing while the InputBox's
        ' modal loop blocks the test.
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               ' Matching the exact type Form skips the program's own forms, which
                               ' are all subclasses of it. ToList copies the list first because
                               ' closing a form changes Application.OpenForms.
                               For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType() Is GetType(Form)).ToList()
                                   f.Controls.OfType(Of TextBox).First().Text = texto
                                   ' Setting DialogResult on a modal form ends its ShowDialog with
                                   ' that result.
                                   f.DialogResult = DialogResult.OK
                                   ' Stopping here keeps later ticks from answering another plain
                                   ' Form. The caller's Using disposes the timer even when no
                                   ' dialog ever appears.
                                   t.Stop()
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ''' <summary>
    ''' A client whose subclient carries agreement 94270, an invoice price of 12.345 for category
    ''' 9427 and concept 94270, and a request for the client in the following month.
    ''' </summary>
    <Fact>
    Public Sub SubirPreciosMuestraLaSubidaLaAplicaYLaRegistra()
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE, CLBLOQUEADO) VALUES (1, 1, 94270, 'CLI PRECIO P4', 'N')")
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclempresa, cclcentro, cclcodigo, cclcentrocliente, CCLNOMBRE, cclconvenio, cclconveniolaboral) VALUES (1, 1, 94270, 1, 'SUB PRECIO P4', 94270, 94270)")
        Entorno.Ejecutar("no3001", "INSERT INTO catego (cacodigo, canombre) VALUES (9427, 'COCINERO P4')")
        Entorno.Ejecutar("no3001", "INSERT INTO concfact (cfcodigo, cfnombre) VALUES (94270, 'HORA P4')")
        Entorno.Ejecutar("no3001", "INSERT INTO fcentr (ftempresa, ftcentro, ftcliente, ftcencli, ftcategoria, ftconcfact, ftvalor) VALUES (1, 1, 94270, 1, 9427, 94270, 12.345)")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (EMPRESA, CENTRO, IDCLIENTE, FECHAINICIO) VALUES ('1', '1', 94270, '2031-12-01')")
        Using f As New SubirPrecios, m As New Mensajes With {.Respuesta = DialogResult.Yes}
            f.Show()
            f.ComboBoxspemp.Text = "ETT"
            f.TextBoxcov.Text = "94270"
            ' The increase is typed with a decimal comma, "1,1".
            f.TextBoxincre.Text = "1,1"
            f.DateTimePickercontfechaf.Value = New Date(2031, 11, 1)
            f.Button4.PerformClick()
            ' One company is counted, and the raised price is 12.345 × 1.1 = 13.5795, shown
            ' rounded to 13.58.
            Assert.Equal({"1", "13.58"}, {f.labelemp.Text, CDec(f.DataGridViewsubpre.Rows(0).Cells("Con_subida").Value).ToString("0.##", Globalization.CultureInfo.InvariantCulture)})
            ' The timer answers the InputBox that Button1 opens with "2010" and OK. Using disposes
            ' it once the click returns.
            Using ResponderInputBox("2010")
                f.Button1.PerformClick()
            End Using
            ' The confirmation question writes the factor with a dot, 1.1.
            Assert.Equal({"¿Seguro que quieres actualizar los precios que hay en la lista con el 1.1?", "Actualización completada"}, m.Textos.ToArray())
        End Using
        ' fcentr now stores the rounded 13.58, not 13.5795.
        Assert.Equal(13.58D, CDec(Entorno.Ejecutar("no3001", "SELECT ftvalor FROM fcentr WHERE ftcliente = 94270").Rows(0)(0)))
        Dim c = Entorno.Ejecutar("PRIVAVIA", "SELECT APPRECIOANT, APPRECIONUEV, APANOSUBIDA, APTIPO FROM CONTROLSUBIDAS WHERE APCLIENTE = '94270'").Rows(0)
        ' The log keeps old 12.345, new 13.58, year 2031 and type "F". The "0.###" and "0.##"
        ' formats drop trailing zeros so the joined string compares exactly.
        Assert.Equal("12.345|13.58|2031|F", String.Join("|", CDec(c(0)).ToString("0.###", Globalization.CultureInfo.InvariantCulture), CDec(c(1)).ToString("0.##", Globalization.CultureInfo.InvariantCulture), c(2), c(3)))
    End Sub

    ''' <summary>
    ''' Three workers with a daily contract in March: two for client 94280 and one for client 94281.
    ''' Each client gets its own text file of social security numbers.
    ''' </summary>
    <Fact>
    Public Sub FicherosTC2EscribeLosNumerosDeSeguridadSocialDelCliente()
        ' The 203303 folder and the file name follow the chosen period, the first to the last day
        ' of March.
        Dim fichero = IO.Path.Combine(Entorno.Compartida, "datos", "shercocap", "administracion", "Ficheros_TC2", "no3001", "ETT", "203303", "94280_01_03_2033_AL_31_03_2033.txt")
        ' Files left by an earlier run are removed, so the reads below see only this run's output.
        For Each f In {fichero, fichero.Replace("94280_", "94281_")}.Where(AddressOf IO.File.Exists)
            IO.File.Delete(f)
        Next
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE) VALUES (1, 1, 94280, 'CLI TC2 P4'), (1, 1, 94281, 'CLI TC2 P4 B')")
        For Each t In {({"940280", "281111111101", "94280"}), ({"940281", "282222222202", "94280"}), ({"940282", "283333333303", "94281"})}
            Trabajador(CInt(t(0)), "TC2 P4 " & t(0), numss:=t(1))
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (IDTRABAJADOR, EMPRESA, CENTRO, IDCLIENTE, idsubcliente, TIPOCONTRATO, FECHAINICIO, FECHAFIN) VALUES (@id, '1', '1', @cli, '1', 'DIARIO DE CONTRATO', '2033-03-05', '2033-03-05')", "@id", t(0), "@cli", t(2))
        Next
        Using f As New FicherosTC2, m As New Mensajes
            f.Show()
            f.ComboBox1.SelectedItem = "1 ETT"
            f.ComboBox5.SelectedItem = "Madrid"
            f.DateTimePicker2.Value = New Date(2033, 3, 31)
            f.DateTimePicker1.Value = New Date(2033, 3, 1)
            f.Button1.PerformClick()
            Assert.Equal({"Ficheros generados con exito"}, m.Textos.ToArray())
        End Using
        ' Each number is written as its first two digits, a space and the remaining ten:
        ' "281111111101" becomes "28 1111111101". Each line ends with a line break.
        Assert.Equal("28 1111111101" & Environment.NewLine & "28 2222222202" & Environment.NewLine, IO.File.ReadAllText(fichero))
        ' The grid's new-row placeholder closes the last client, whose one worker is written as a one-row group is.
        Assert.Equal("28 3333333303", IO.File.ReadAllText(fichero.Replace("94280_", "94281_")))
    End Sub

    ''' <summary>
    ''' The same export for a client and worker in centre 48, chosen as "Bilbao".
    ''' </summary>
    <Fact>
    Public Sub FicherosTC2EnBilbaoEscribeLosContratosDeBilbao()
        Dim fichero = IO.Path.Combine(Entorno.Compartida, "datos", "shercocap", "administracion", "Ficheros_TC2", "no3001", "ETT", "203304", "94248_01_04_2033_AL_30_04_2033.txt")
        If IO.File.Exists(fichero) Then IO.File.Delete(fichero)
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE) VALUES (1, 48, 94248, 'CLI TC2 BILBAO G')")
        Trabajador(940248, "TC2 BILBAO G", centro:="48", numss:="484444444401")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (IDTRABAJADOR, EMPRESA, CENTRO, IDCLIENTE, idsubcliente, TIPOCONTRATO, FECHAINICIO, FECHAFIN) VALUES (940248, '1', '48', 94248, '1', 'DIARIO DE CONTRATO', '2033-04-05', '2033-04-05')")
        Using f As New FicherosTC2, m As New Mensajes
            f.Show()
            f.ComboBox1.SelectedItem = "1 ETT"
            f.ComboBox5.SelectedItem = "Bilbao"
            f.DateTimePicker2.Value = New Date(2033, 4, 30)
            f.DateTimePicker1.Value = New Date(2033, 4, 1)
            f.Button1.PerformClick()
        End Using
        ' The centre 48 number comes out as "48 4444444401" followed by a line break.
        Assert.Equal("48 4444444401" & Environment.NewLine, IO.File.ReadAllText(fichero))
    End Sub

    ''' <summary>The lines of the workbook the Office stand-in wrote when the program last showed Excel.</summary>
    Private Shared Function LibroMostrado() As String()
        ' The folder can be set with BELTELIO_OFFICE_DIR; otherwise it is BelteLio-Office under
        ' the temp folder.
        Dim carpeta = Environment.GetEnvironmentVariable("BELTELIO_OFFICE_DIR")
        If String.IsNullOrEmpty(carpeta) Then carpeta = IO.Path.Combine(IO.Path.GetTempPath(), "BelteLio-Office")
        ' The most recently written CSV is the one the last export produced. With no CSV at all,
        ' Last throws and the test fails.
        Return IO.File.ReadAllLines(New IO.DirectoryInfo(carpeta).GetFiles("*.csv").OrderBy(Function(x) x.LastWriteTimeUtc).Last().FullName)
    End Function

    ''' <summary>
    ''' Two contracts of one worker. The first runs from 30 December to 10 January, planned, with no
    ''' real end. The second is planned from 5 January to 1 March but really ends on 15 January.
    ''' </summary>
    <Fact>
    Public Sub DiasCotizadosCuentaLosDiasDistintosDeContratoPorAño()
        Trabajador(940300, "COTIZA P4 TRABAJADOR")
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE) VALUES (1, 1, 94300, 'CLI COTIZA P4')")
        Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, ctcliente, cttrabajador, ctfechaini, ctfechafinprev, ctfechafinreal) VALUES (940300, 1, 1, 94300, 940300, '2023-12-30', '2024-01-10', NULL), (940301, 1, 1, 94300, 940300, '2024-01-05', '2024-03-01', '2024-01-15')")
        Using f As New diascotizados, m As New Mensajes
            f.Show()
            f.ComboBoxdelcz.Text = "Madrid"
            f.TextBox11PPz.Text = "94300"
            f.Buttonbusdias.PerformClick()
            Assert.Empty(m.Textos)
            Dim r = f.DataGridViewdiastra.Rows.Cast(Of DataGridViewRow).Single(Function(x) CInt(x.Cells("TrabajadorID").Value) = 940300)
            ' 2023 has 2 days, 30 and 31 December. In 2024 days 1 to 15 January count once even
            ' where the contracts overlap, giving 15. The last 2024 contract shows its real end,
            ' not its planned one.
            Assert.Equal("2|15|2024-01-15", r.Cells("Dias_Trabajados_2023").Value & "|" & r.Cells("Dias_Trabajados_2024").Value & "|" & CDate(r.Cells("Ultimo_Contrato_2024").Value).ToString("yyyy-MM-dd"))
            Pulsar(f.PictureBox2expy)
            Dim libro = LibroMostrado()
            ' The second sheet starts at the "#Hoja2" line. Its header row is 7 lines below that
            ' marker, and the first data row is 8 lines below.
            Assert.StartsWith("TrabajadorID;Nombre;Cliente;Dias_Trabajados_2023", libro(Array.IndexOf(libro, "#Hoja2") + 7))
            Assert.Equal("940300;COTIZA P4 TRABAJADOR;CLI COTIZA P4;2", String.Join(";", libro(Array.IndexOf(libro, "#Hoja2") + 8).Split(";"c).Take(4)))
        End Using
    End Sub

    ''' <summary>
    ''' A ten-year contract for a client whose subclient 7 is a department, and a short contract for
    ''' a second client with no department.
    ''' </summary>
    <Fact>
    Public Sub DiasCotizadosCuentaLosAñosDeUnContratoLargoYNoFiltraOtroClientePorElDepartamentoDelAnterior()
        Trabajador(6150, "LARGO G6 COTIZA")
        Trabajador(6151, "OTRO G6 COTIZA")
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE, CLBLOQUEADO) VALUES (1, 1, 6150, 'CLIG6 CON DEPTO', 'N'), (1, 1, 6152, 'CLIG6 SIN DEPTO', 'N')")
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclempresa, cclcentro, cclcodigo, cclcentrocliente, CCLNOMBRE, cclbloqueado) VALUES (1, 1, '6150', 7, 'DEPTO SIETE G6', 'N')")
        Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, ctcliente, ctcencli, cttrabajador, ctfechaini, ctfechafinprev) VALUES (6150, 1, 1, 6150, '7', 6150, '2016-01-01', '2025-12-31'), (6151, 1, 1, 6152, '1', 6151, '2024-03-01', '2024-03-10')")
        Using f As New diascotizados, m As New Mensajes
            f.Show()
            f.ComboBoxdelcz.Text = "Madrid"
            f.TextBox8PPz.Text = "CLIG6 CON"
            ' Selecting the first entry of ListBox3z and raising its Click picks the client. The
            ' department combo is cleared and set again to force its change handler.
            f.ListBox3z.SelectedIndex = 0
            Pulsar(f.ListBox3z)
            f.ComboBoxDPTODZ.SelectedIndex = -1
            f.ComboBoxDPTODZ.SelectedIndex = 0
            f.Buttonbusdias.PerformClick()
            ' A contract of ten years counts every day of its last years.
            Dim r = Assert.Single(f.DataGridViewdiastra.Rows.Cast(Of DataGridViewRow))
            ' Every day of each year counts: 365, then 366 for the leap year, then 365.
            Assert.Equal("DEPTO SIETE G6|365|366|365", r.Cells("Departamento").Value & "|" & r.Cells("Dias_Trabajados_2023").Value & "|" & r.Cells("Dias_Trabajados_2024").Value & "|" & r.Cells("Dias_Trabajados_2025").Value)
            ' Another client typed by code with Enter is searched without the first client's department.
            f.TextBox11PPz.Text = "6152"
            ' Enter in the code box picks client 6152 directly.
            Tecla(f.TextBox11PPz, ChrW(13))
            f.Buttonbusdias.PerformClick()
            Assert.Empty(m.Textos)
            r = Assert.Single(f.DataGridViewdiastra.Rows.Cast(Of DataGridViewRow))
            ' The second client's 10-day contract is found, so the first client's department no
            ' longer filters the search.
            Assert.Equal("6151|10", r.Cells("TrabajadorID").Value & "|" & r.Cells("Dias_Trabajados_2024").Value)
        End Using
    End Sub

    ''' <summary>
    ''' A fixed-discontinuous pattern. The base contract for client 999999 is open from 1 January. A
    ''' type 300 contract runs 1 to 10 February for client 94310, and a type 399 contract starts 5
    ''' February, planned to the 28th but really ending on the 12th.
    ''' </summary>
    <Fact>
    Public Sub DiasCotizadosDelTrabajadorPorPeriodoDeSuContratoFijo()
        Trabajador(940310, "COTIZA P4 FIJO")
        Entorno.Ejecutar("no3001", "INSERT INTO catego (cacodigo, canombre) VALUES (9431, 'AYUDANTE P4')")
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE) VALUES (1, 1, 94310, 'CLI COTIZA FIJO P4')")
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclempresa, cclcentro, cclcodigo, cclcentrocliente, CCLNOMBRE, cclnumss) VALUES (1, 1, 94310, 1, 'SUB COTIZA P4', '28999')")
        Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, ctcliente, ctcencli, cttrabajador, cttipcon, ctcatesalario, ctfechaini, ctfechafinprev, ctfechafinreal) VALUES " &
                         "(940310, 1, 1, 999999, 1, 940310, 300, 9431, '2025-01-01', NULL, NULL), (940311, 1, 1, 94310, 1, 940310, 300, 9431, '2025-02-01', '2025-02-10', NULL), (940312, 1, 1, 94310, 1, 940310, 399, 9431, '2025-02-05', '2025-02-28', '2025-02-12')")
        Using f As New diasCotizadosTra, m As New Mensajes
            f.Show()
            f.ComboBoxdelcz.Text = "Madrid"
            f.TextBox1VPETTcz.Text = "940310"
            f.Buttonbusdias.PerformClick()
            Assert.Empty(m.Textos)
            Dim r = f.DataGridViewdiastra.Rows(0)
            Assert.Equal(1, f.DataGridViewdiastra.Rows.Count)
            Assert.Equal("940310 - COTIZA P4 FIJO", f.LabelTabajador.Text)
            ' 12 days means 1 to 12 February counted once: days 1–10 from one contract and 5–12
            ' from the other. The row is for client 94310, not the base contract's client, with
            ' the 2025/2026 period and a 270-day cap.
            Assert.Equal("94310|12|2025/2026|270|AYUDANTE P4", String.Join("|", r.Cells("IDCLI").Value, r.Cells("DiasCotizados").Value, r.Cells("PeriodoTexto").Value, r.Cells("TopeDias").Value, r.Cells("Categoria").Value))
            f.CheckBoxCCC.Checked = True
            f.Buttonbusdias.PerformClick()
            r = f.DataGridViewdiastra.Rows(0)
            ' With CheckBoxCCC ticked, the row is keyed by the subclient's cclnumss "28999" and
            ' shows subclient 1 and its name.
            Assert.Equal("28999|12|1|SUB COTIZA P4", String.Join("|", r.Cells("CCC").Value, r.Cells("DiasCotizados").Value, r.Cells("IDSUB").Value, r.Cells("NombreSubcliente").Value))
            ' With the client's cap at 10 days, the 12 days go 2 over it, marked in a column the user sees.
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO CONFIGCLIENTEV2 (CFCEMPRESA, CFCCENTRO, CFCIDCLIENTE, CFCIDSUBCLIENTE, CFCTOPEDIAS) VALUES ('1', '1', '94310', '1', 10)")
            f.Buttonbusdias.PerformClick()
            Dim c = f.DataGridViewdiastra.Rows(0).Cells("DiasSobreTope")
            Assert.Equal("2|True|True", String.Join("|", c.Value, c.Visible, c.Style.BackColor = Drawing.Color.MediumVioletRed))
        End Using
    End Sub

    ''' <summary>
    ''' Two 10-day contracts of one worker: type 300 in March and type 401 in April.
    ''' </summary>
    <Fact>
    Public Sub DiasCotizadosDesdeHastaSumaLosDiasDelPrimerAño()
        Trabajador(940320, "COTIZA P4 DESDE HASTA")
        Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, ctcliente, cttrabajador, cttipcon, ctfechaini, ctfechafinprev) VALUES (940320, 1, 1, 94320, 940320, 300, '2025-03-01', '2025-03-10'), (940321, 1, 1, 94320, 940320, 401, '2025-04-01', '2025-04-10')")
        Using f As New DiasCotizadosDesdeHasta, m As New Mensajes
            f.Show()
            f.ComboBoxdelcz.Text = "Madrid"
            f.TextBox1VPETTcz.Text = "940320"
            f.CheckBoxvtotz.Checked = True
            ' This first search runs with the type box still empty, and it is the one that gives
            ' the warning below.
            f.Buttonbusdias.PerformClick()
            ' Contract types are typed as a comma-separated list.
            f.TextBoxdctipcont.Text = "300, 399"
            f.DateTimePickerfechah.Value = New Date(2025, 12, 31)
            f.DateTimePickerfechaD.Value = New Date(2025, 1, 1)
            f.Buttonbusdias.PerformClick()
            Assert.Equal({"Hay que poner al menos un tipo de contrato"}, m.Textos.ToArray())
            Dim r = f.DataGridViewctfinal.Rows(0)
            ' Only the type 300 contract counts: 1 to 10 March, 10 days. Cell 3 is the worker,
            ' cell 6 the days and cell 8 is 0.
            Assert.Equal("940320|10|0", r.Cells(3).Value & "|" & r.Cells(6).Value & "|" & r.Cells(8).Value)
            Assert.Equal("10", f.Labeltotlis.Text)
        End Using
    End Sub

    ''' <summary>
    ''' Two workers, each with a contract in March and an "X" payroll. The second also has an "N"
    ''' payroll of 900.
    ''' </summary>
    <Fact>
    Public Sub AnticiposXyNListaQuienTieneNominaXSinNominaN()
        For Each id In {940330, 940331}
            Trabajador(id, "ANTICIPO XN P4 " & id)
            Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, ctcliente, cttrabajador, ctfechaini, ctfechafinreal) VALUES (@id, 1, 1, 94330, @id, '2031-03-02', '2031-03-20')", "@id", id)
            Entorno.Ejecutar("no3001", "INSERT INTO hiscon (hnempresa, hncentro, hncontrato, hntiponom, hnconcepto, hnimporte) VALUES (1, '1', @id, 'X', 1, 50)", "@id", id)
        Next
        Entorno.Ejecutar("no3001", "INSERT INTO hiscon (hnempresa, hncentro, hncontrato, hntiponom, hnconcepto, hnimporte) VALUES (1, '1', 940331, 'N', 1, 900)")
        Using f As New AnticiposXyN
            f.Show()
            f.DateTimePickerantxn.Value = New Date(2031, 3, 15)
            Pulsar(f.PictureBox2CCF)
            Dim ids = f.DataGridCCF.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)).Where(Function(s) s.StartsWith("94033")).ToArray()
            ' Only the worker with "X" and no "N" is listed. The StartsWith filter ignores rows
            ' from other data.
            Assert.Equal({"940330"}, ids)
            Assert.Equal("SYDANIA", f.DataGridCCF.Columns(0).HeaderText)
        End Using
    End Sub

    ''' <summary>
    ''' The contract runs on into the following year. The worker with its "X" payroll must still be
    ''' listed for the chosen day.
    ''' </summary>
    <Fact>
    Public Sub AnticiposXyNListaAQuienSigueConContratoHastaElAnoSiguiente()
        Trabajador(940370, "ANTICIPO XN P4 940370")
        Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, ctcliente, cttrabajador, ctfechaini, ctfechafinreal) VALUES (940370, 1, 1, 94370, 940370, '2031-01-05', '2032-02-10')")
        Entorno.Ejecutar("no3001", "INSERT INTO hiscon (hnempresa, hncentro, hncontrato, hntiponom, hnconcepto, hnimporte) VALUES (1, '1', 940370, 'X', 1, 50)")
        Using f As New AnticiposXyN
            f.Show()
            f.DateTimePickerantxn.Value = New Date(2031, 3, 15)
            Pulsar(f.PictureBox2CCF)
            Assert.Contains("940370", f.DataGridCCF.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)))
        End Using
    End Sub

    ''' <summary>
    ''' Shifts on one day: 940340 has 2.5 and 3 actual hours, and 940341 has 8.
    ''' </summary>
    <Fact>
    Public Sub HorasRestantesDiceCuantoFaltaParaOchoHoras()
        For Each r In {({"940340", "2.5"}), ({"940340", "3"}), ({"940341", "8"})}
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (IDTRABAJADOR, TRABAJADOR, CATEGORIA, CLIENTE, IDCLIENTE, EMPRESA, CENTRO, FECHAINICIO, FECHAFIN, TIPOCONTRATO, DEPARTAMENTO, HORAS2) VALUES (@id, 'RESTO P4 ' + @id, 'CAMARERO', 'CLI RESTO P4', '94340', '1', '1', '2031-06-10', '2031-06-10', 'DIARIO DE CONTRATO', 'Restauracion', @h)",
                             "@id", r(0), "@h", Decimal.Parse(r(1), Globalization.CultureInfo.InvariantCulture))
        Next
        ' Cleared so a value left by another test does not carry into this search.
        AsignacionVariables.cadenaUbicaciones = ""
        Using f As New HorasRestantes
            f.Show()
            f.ComboBox6.SelectedItem = "Restauracion"
            f.ComboBox5.SelectedItem = "Madrid"
            f.TextBox11.Text = "94340"
            f.DateTimePicker1.Value = New Date(2031, 6, 10)
            f.Button1.PerformClick()
            ' Only 940340 is listed; 940341 already has its 8 hours.
            Assert.Equal("1", f.Label14.Text)
            Dim fila = f.DataGridView1.Rows(0)
            ' Cell 4 is the count of 2 shifts, and cell 6 is what remains to eight hours: 8 − (2.5
            ' + 3) = 2.5.
            Assert.Equal("940340|2|2.5", fila.Cells(0).Value & "|" & fila.Cells(4).Value & "|" & CDec(fila.Cells(6).Value).ToString("0.##", Globalization.CultureInfo.InvariantCulture))
        End Using
    End Sub

    ''' <summary>
    ''' Four monthly contracts of one client: 940350 from March to June; 940351 the same but in
    ''' state "C"; 940352 from May to June; and 940353 from the previous November to May.
    ''' </summary>
    <Fact>
    Public Sub TrabajadoresPorMesesListaLosContratosDelClienteEscritoEnElMes()
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE, CLBLOQUEADO) VALUES (1, 1, 94350, 'CLI MESES P4', 'N')")
        For Each r In {({"940350", "2031-03-01", "2031-06-30", ""}), ({"940351", "2031-03-01", "2031-06-30", "C"}), ({"940352", "2031-05-01", "2031-06-30", ""}), ({"940353", "2030-11-01", "2031-05-31", ""})}
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (IDTRABAJADOR, TRABAJADOR, IDCLIENTE, CLIENTE, EMPRESA, CENTRO, FECHAINICIO, FECHAFIN, TIPOCONTRATO, ESTADO) VALUES (@id, 'MESES P4 ' + @id, 94350, 'CLI MESES P4', '1', '1', @i, @f, 'MENSUAL', NULLIF(@e, ''))",
                             "@id", r(0), "@i", r(1), "@f", r(2), "@e", r(3))
        Next
        Using f As New TrabajadoresPorMeses, m As New Mensajes
            f.Show()
            ' Pressed before any client is given, to get "Falta el cliente".
            Pulsar(f.PictureBox1CUPISl)
            f.ComboBox5CUPISl.Text = "2031"
            f.ComboBox7CUPISl.Text = "ABRIL"
            f.TextBox11CUPISl.Text = "94350"
            Tecla(f.TextBox11CUPISl, ChrW(13))
            Assert.Equal("CLI MESES P4", f.TextBox8CUPISl.Text)
            Pulsar(f.PictureBox1CUPISl)
            Assert.Equal({"Falta el cliente"}, m.Textos.ToArray())
            ' April overlaps 940350 and 940353. 940351 is left out by its "C" state, and 940352
            ' starts only in May. Cell 3 holds the worker id.
            Assert.Equal({"940350", "940353"}, f.DataGridView1CUPISl.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(3).Value)).ToArray())
            Pulsar(f.PictureBox2CUPISl)
            Dim libro = LibroMostrado()
            Assert.Equal({";;;Trabajadores", "CPD;Cliente;Subcliente;SYDANIA;Trabajador;Categoría;Inicio;Fin"}, {libro(3), libro(7)})
            Assert.Equal(";CLI MESES P4;;940350;MESES P4 940350", String.Join(";", libro(8).Split(";"c).Take(5)))
        End Using
    End Sub

    ''' <summary>
    ''' A contract of 20 weekly hours that runs 14 days in July, with daily parts of 15 hours each
    ''' on the 2nd and the 9th.
    ''' </summary>
    <Fact>
    Public Sub PonerParcialidadCalculaLasHorasSemanalesYGuardaLaTraza()
        Trabajador(940360, "PARCIAL P4 TRABAJADOR")
        Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, ctcliente, cttrabajador, cttipcon, cthorassemana, ctfechaini, ctfechafinprev) VALUES (940360, 1, 1, 94360, 940360, 401, 20, '2031-07-01', '2031-07-14')")
        For Each d In {"2031-07-02", "2031-07-09"}
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (CONTRATO, IDTRABAJADOR, IDCLIENTE, EMPRESA, CENTRO, FECHAINICIO, TIPOCONTRATO, PARTEOK, IDDPTO, HORAS2) VALUES ('940360', 940360, '94360', '1', '1', @d, 'DIARIO DE CONTRATO', 'S', 1, 15)", "@d", d)
        Next
        Using f As New PonerParcialidad, m As New Mensajes With {.Respuesta = DialogResult.Yes}
            f.Show()
            f.ComboBox2del.Text = "Madrid"
            f.ComboBox7mes.Text = "JULIO"
            f.ComboBox5ano.Text = "2031"
            f.CheckBox1.Checked = True
            Pulsar(f.PictureBox1bus)
            Dim fila = f.DataGridView199pp.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("CTCONTRATO").Value) = "940360")
            ' 15 + 15 = 30 hours, which over the contract's 14 days (two weeks) is 15 a week.
            ' horas3 shows that as text with a decimal comma.
            Assert.Equal("30|15,00", CDec(fila.Cells("horas").Value).ToString("0.##") & "|" & fila.Cells("horas3").Value)
            ' Pressed before any row is ticked, to get "No hay nada seleccionado".
            Pulsar(f.PictureBox1)
            fila.Cells("Sel").Value = True
            Pulsar(f.PictureBox1)
            Assert.Equal({"No hay nada seleccionado", "Se van a confirmar que se han procesado 1 contratos"}, m.Textos.ToArray())
        End Using
        Dim t = Entorno.Ejecutar("PRIVAVIA", "SELECT TPCENTRO, TPHORASANTIGUAS, TPHORASNUEVAS FROM TRAZASPARCIALIDAD WHERE TPCONTRATO = '940360'")
        ' The trace row keeps centre 1, the old 20 weekly hours and the new 15.00.
        Assert.Equal("1|20|15.00", String.Join("|", t.Rows(0).ItemArray))
    End Sub

    ''' <summary>Presses a button of the next form of type T shown as a dialog, and keeps what the form showed.</summary>
    Private Shared Function PulsarEnDialogo(Of T As Form)(boton As Func(Of T, Button), Optional visto As Action(Of T) = Nothing) As Timer
        ' Same timer approach as ResponderInputBox, but matched by the form type T and only once
        ' that form is visible.
        Dim reloj As New Timer With {.Interval = 50}
        AddHandler reloj.Tick, Sub()
                                   For Each f In Application.OpenForms.OfType(Of T).Where(Function(x) x.Visible).ToList()
                                       ' Stopped before the click, so a later tick cannot press
                                       ' again while the form is closing.
                                       reloj.Stop()
                                       ' visto reads what the dialog shows before the button press
                                       ' closes it.
                                       If visto IsNot Nothing Then visto(f)
                                       boton(f).PerformClick()
                                   Next
                               End Sub
        reloj.Start()
        Return reloj
    End Function

    ''' <summary>
    ''' An origin client in company 6 with a unit 747 line of value 10 and percentages 1.5 and 2. An
    ''' ETT client in company 1 has an open line of value 5 and an older line closed at the end of
    ''' February, all for category 9437.
    ''' </summary>
    <Fact>
    Public Sub CopiarUnitariosPasaLosDelClienteDeOrigenAlDeEttYActualizaPisos()
        Entorno.Ejecutar("no3001", "INSERT INTO valuni (vucodigo, vunombre) VALUES (747, 'HABITACION P4')")
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE, CLBLOQUEADO) VALUES (6, 1, 94370, 'CLI ORIGEN P4', 'N'), (1, 1, 94371, 'CLI ETT UNIT P4', 'N')")
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclempresa, cclcentro, cclcodigo, cclcentrocliente, CCLNOMBRE) VALUES (6, 1, 94370, 1, 'SUB ORIGEN P4'), (1, 1, 94371, 1, 'SUB ETT P4')")
        Entorno.Ejecutar("no3001", "INSERT INTO ucentr (utempresa, utcentro, utcliente, utcencli, utcategoria, uttiposal, utunitario, utfinicio, utffinal, utvalor, utporinc, utporindemn) VALUES " &
                         "(6, 1, 94370, 1, 9437, 1, 747, '2031-01-01', NULL, 10, 1.5, 2), (1, 1, 94371, 1, 9437, 1, 747, '2031-01-01', NULL, 5, 1, 1), (1, 1, 94371, 1, 9437, 1, 747, '2030-01-01', '2031-02-28', 4, 1, 1)")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, EMPRESA, CENTRO, IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, FECHAINICIO) VALUES (94370, '1', '1', 94371, 1, 9437, '2031-05-01')")
        ' A PISOS row for the ETT client's May request, with 10 rooms and 80 total hours, which
        ' the update should rewrite.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO pisos (IDPETICION, IDLABOR, PESO, RATIO, HABITACIONES, HORASTOTAL) VALUES (94370, 747, 1, 1, 10, 80)")
        Dim vista = ""
        Using f As New Copiarunitarios, m As New Mensajes With {.Respuesta = DialogResult.Yes}
            f.Show()
            f.TextBox11VERF.Text = "94370"
            ' Enter in the code box loads the origin client, and PictureBox2CCF then lists its
            ' unit lines.
            Tecla(f.TextBox11VERF, ChrW(13))
            Pulsar(f.PictureBox2CCF)
            Assert.Equal("CLI ORIGEN P4|1", f.TextBox8VERF.Text & "|" & f.LabelBase.Text)
            f.DataGridViewBase.Rows(0).Cells("Sel").Value = True
            f.TextBox2.Text = "94371"
            Tecla(f.TextBox2, ChrW(13))
            ' Copies the ticked origin line to the client typed into TextBox2.
            Pulsar(f.PictureBox4)
            Assert.Equal("1", f.LabelETT.Text)
            f.DateActPisos.Value = New Date(2031, 4, 1)
            ' The preview dialog is modal, so the timer reads its total and presses Aceptar from
            ' inside the dialog's loop.
            Using PulsarEnDialogo(Of frmPisosPreview)(Function(p) p.ButtonAceptar, Sub(p) vista = p.LabelTotal.Text)
                Pulsar(f.PictureBox1)
            End Using
            ' The last message reports one PISOS row updated.
            Assert.Equal("Tabla pisos actualizada. Filas afectadas: 1", m.Textos.Last())
        End Using
        Assert.Equal("1 peticiones", vista)
        Dim u = Entorno.Ejecutar("no3001", "SELECT utfinicio, utvalor FROM ucentr WHERE utcliente = 94371 AND utffinal IS NULL").Rows
        ' One open line remains for the ETT client, starting 1 March, the day after the closed
        ' line ends, with the origin's value 10.
        Assert.Equal("2031-03-01|10", CDate(u(0)(0)).ToString("yyyy-MM-dd") & "|" & CDec(u(0)(1)).ToString("0.##"))
        Assert.Equal(1, u.Count)
        Dim pisos = Entorno.Ejecutar("PRIVAVIA", "SELECT PESO, RATIO, HORASTOTAL FROM pisos WHERE IDPETICION = 94370").Rows(0)
        ' PESO and RATIO now equal the copied line's 1.5 and 2, and HORASTOTAL has gone from 80 to
        ' 60.
        Assert.Equal("1.5|2|60", String.Join("|", pisos.ItemArray.Select(Function(x) CDec(x).ToString("0.##", Globalization.CultureInfo.InvariantCulture))))
    End Sub

    ''' <summary>
    ''' A unit 757, a category 9438, and a client with a subclient but no unit lines of its own.
    ''' </summary>
    <Fact>
    Public Sub PropagarUcentroAsignaUnUnitarioDeLaBaseAlClienteYLoQuita()
        Entorno.Ejecutar("no3001", "INSERT INTO valuni (vucodigo, vunombre) VALUES (757, 'MINIBAR P4')")
        Entorno.Ejecutar("no3001", "INSERT INTO catego (cacodigo, canombre) VALUES (9438, 'PROPAGA P4 CAT')")
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE, CLBLOQUEADO) VALUES (1, 1, 94380, 'CLI PROPAGA P4', 'N')")
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclempresa, cclcentro, cclcodigo, cclcentrocliente, CCLNOMBRE) VALUES (1, 1, 94380, 1, 'SUB PROPAGA P4')")
        Using f As New PropagarUcentro, m As New Mensajes With {.Respuesta = DialogResult.Yes}
            f.Show()
            f.TextBox11VERF.Text = "94380"
            Tecla(f.TextBox11VERF, ChrW(13))
            Pulsar(f.PictureBox2CCF)
            ' The base grid is searched by unit code, and that row's Sel cell is ticked.
            f.DataGridViewBase.Rows.Cast(Of DataGridViewRow).Single(Function(r) CInt(r.Cells("utunitario").Value) = 757).Cells("Sel").Value = True
            f.TextBoxCodUnit.Text = "9438"
            ' This box reacts to KeyDown, not KeyPress, so Enter is raised through OnKeyDown with
            ' Keys.Enter.
            GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.TextBoxCodUnit, {New KeyEventArgs(Keys.Enter)})
            Pulsar(f.PictureBox4)
            Assert.Equal("1", f.LabelAsig2.Text)
            Dim u = Entorno.Ejecutar("no3001", "SELECT utcategoria, utunitario, uttiposal FROM ucentr WHERE utcliente = '94380' AND utempresa = 1 AND utcencli = '1'").Rows
            ' The new line has category 9438, unit 757 and salary type "T".
            Assert.Equal("9438|757|T", String.Join("|", u(0).ItemArray))
            f.DataGridViewunit.Rows(0).Cells("Sel2").Value = True
            Pulsar(f.PictureBox5)
            Assert.Equal({"¿Seguro que quieres eliminar los registros seleccionados?", "Registros eliminados con exito"}, m.Textos.ToArray())
            ' After removal the count label reads 0, and the query after the form finds no unit
            ' line left for the client.
            Assert.Equal("0", f.LabelAsig2.Text)
        End Using
        Assert.Equal(0, Entorno.Ejecutar("no3001", "SELECT utunitario FROM ucentr WHERE utcliente = '94380'").Rows.Count)
    End Sub

    ''' <summary>
    ''' A contact for the client's subclient 2, stored in ALTACLIENTESGM.
    ''' </summary>
    <Fact>
    Public Sub AltasGSHListaLosContactosDelClienteEscrito()
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE, CLBLOQUEADO) VALUES (1, 1, 94390, 'CLI GSH P4', 'N')")
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclempresa, cclcentro, cclcodigo, cclcentrocliente, CCLNOMBRE) VALUES (1, 1, 94390, 2, 'PISOS GSH P4')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO ALTACLIENTESGM (DACID, dacempresa, daccentro, daccliente, DACSUBCLIENTE, DACRESPONSABLE, DACNOMBRE, DACEMAIL, DACBLOQUEADO) VALUES ('94390', '1', '1', '94390', '2', 'GOBERNANTA', 'MIREN P4', 'miren@p4.example', 'N')")
        Using f As New AltasGSH
            f.Show()
            f.TextBox11VPETTac.Text = "94390"
            Tecla(f.TextBox11VPETTac, ChrW(13))
            Assert.Equal("CLI GSH P4", f.TextBox8VPETTac.Text)
            f.Button1VPETT.PerformClick()
            Dim r = f.DataGridViewAC3.Rows.Cast(Of DataGridViewRow).Single()
            ' Client and subclient are shown as code-name pairs, followed by the contact's name
            ' and mail.
            Assert.Equal("94390-CLI GSH P4|2-PISOS GSH P4|MIREN P4|miren@p4.example", String.Join("|", r.Cells(4).Value, r.Cells(6).Value, r.Cells(8).Value, r.Cells(9).Value))
        End Using
    End Sub

    ''' <summary>
    ''' A pending hotel access request (ACEPTADA "N") for department 3, not blocked.
    ''' </summary>
    <Fact>
    Public Sub ConfirmarAltaAceptaElUsuarioYLoBloquea()
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO ACCESOHOTELES (idacceso, Nombre, USUARIO, Pass, DPTO, EMAIL, ACEPTADA, idcliente, cliente, AUTORIZADOPOR, centro, empresa, idsubcliente, SUBCLIENTE, bloqueado) VALUES ('94400', 'ANE P4', 'anep4', 'x1', '3', 'ane@p4.example', 'N', 94400, 'CLI ALTA P4', 'JEFA P4', '1', '1', '1', 'SUB ALTA P4', 'N')")
        ' Guarded so MODIFPETICIONES holds at least one row whatever ran before.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO MODIFPETICIONES (IDMODIFICACION, MODIFICACION) SELECT 1, 'P4' WHERE NOT EXISTS (SELECT 1 FROM MODIFPETICIONES)")
        ' Finds the request by cell 13, its id. Single throws if the request is missing from the
        ' list.
        Dim fila = Function(f As ConfirmarAlta) f.DataGridView1.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(13).Value) = "94400")
        ' Sets the current cell, then raises the grid's protected OnCellClick for the given column
        ' of the request's row.
        Dim clic = Sub(f As ConfirmarAlta, columna As Integer)
                       f.DataGridView1.CurrentCell = fila(f).Cells(columna)
                       GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.DataGridView1, {New DataGridViewCellEventArgs(columna, fila(f).Index)})
                   End Sub
        Using f As New ConfirmarAlta, m As New Mensajes With {.Respuesta = DialogResult.Yes}, servicios As New Servicios
            f.Show()
            f.ComboBox5.SelectedItem = "Madrid"
            f.TextBox11.Text = "94400"
            f.Button4.PerformClick()
            Assert.Equal("1", f.Label3.Text)
            ' A click on column 1 loads the request into the edit boxes, with the department shown
            ' as "Pisos (3)".
            clic(f, 1)
            Assert.Equal("ANE P4|anep4|Pisos (3)", f.TextBox1.Text & "|" & f.TextBox2.Text & "|" & f.ComboBox1.Text)
            ' Saving before a state is chosen gives "Falta poner el estado de la petición".
            Pulsar(f.PictureBox3)
            f.ComboBox2.SelectedItem = "Aceptada"
            f.ComboBox1.SelectedItem = "Sala y cocina (10)"
            Pulsar(f.PictureBox3)
            ' Accepted: ACEPTADA is "S", the department is now 10, and the client name is kept.
            Assert.Equal("S|10|CLI ALTA P4", String.Join("|", Entorno.Ejecutar("PRIVAVIA", "SELECT ACEPTADA, DPTO, cliente FROM ACCESOHOTELES WHERE idacceso = '94400'").Rows(0).ItemArray))
            ' Sent with EnableSsl: the mail arrives only when Mono trusts the mail server's certificate.
            Dim correo = servicios.Recibidos("mail").Single()
            ' The message text holds the To header with the requester's address, and the body
            ' names the user.
            Assert.Contains("To: ane@p4.example", correo)
            Assert.Contains("Usuario: anep4", correo)
            ' The search is repeated with CheckBox1 cleared, so the accepted request is back in
            ' the list for the next click.
            f.CheckBox1.Checked = False
            f.Button4.PerformClick()
            ' A click on column 0 asks to block the user, and the answer is Yes.
            clic(f, 0)
            Assert.Equal({"Falta poner el estado de la petición", "SE VA A BLOQUEAR AL USUARIO anep4"}, m.Textos.ToArray())
        End Using
        ' The user is blocked, and ACEPTADA turns to "R".
        Assert.Equal("S|R", String.Join("|", Entorno.Ejecutar("PRIVAVIA", "SELECT bloqueado, ACEPTADA FROM ACCESOHOTELES WHERE idacceso = '94400'").Rows(0).ItemArray))
        Assert.Equal(1, Entorno.Ejecutar("PRIVAVIA", "SELECT IDMODIFICACION FROM MODIFPETICIONES WHERE modificacion = 'BLOQUEADO USUARIO anep4 DE SGM'").Rows.Count)
    End Sub

    ''' <summary>
    ''' Two requests in centres 1 and 2. With Madrid chosen and no client typed, only the centre 1
    ''' request is listed.
    ''' </summary>
    <Fact>
    Public Sub ConfirmarAltaSinClienteListaSoloLaDelegacionElegida()
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO ACCESOHOTELES (idacceso, Nombre, USUARIO, ACEPTADA, idcliente, centro, empresa, bloqueado) VALUES ('94401', 'MADRID P4', 'madp4', 'N', 94401, '1', '1', 'N'), ('94402', 'MALAGA P4', 'malp4', 'N', 94402, '2', '1', 'N')")
        Using f As New ConfirmarAlta
            f.Show()
            f.ComboBox5.SelectedItem = "Madrid"
            f.Button4.PerformClick()
            Assert.Equal({"94401"}, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(13).Value)).Where(Function(s) s = "94401" OrElse s = "94402").ToArray())
        End Using
    End Sub

    ''' <summary>
    ''' Same set-up as the assignment test, but Respuesta is No.
    ''' </summary>
    <Fact>
    Public Sub PonTrabajadorPCNoAsignaCuandoSeRespondeNo()
        Trabajador(940410, "PC P4 RECHAZADO ZZR", nif:="94041000R")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, EMPRESA, FECHAINICIO, FECHAFIN, TIPOCONTRATO, IDTRABAJADOR, RESUELTA, CONFIRMADO) VALUES (94410, '1', '2031-04-03 09:00', '2031-04-03 15:00', 'DIARIO DE CONTRATO', 0, 'S', 'S')")
        AsignacionVariables.VatIDPC = "94410"
        AsignacionVariables.Resfechaini = "03/04/2031 9:00:00"
        AsignacionVariables.Reshorafin = "03/04/2031 15:00:00"
        AsignacionVariables.Resfechafin = "03/04/2031 15:00:00"
        Using f As New PonTrabajadorPC, m As New Mensajes With {.Respuesta = DialogResult.No}
            f.Show()
            f.TextBox1.Text = "RECHAZADO ZZR"
            f.ListBox1.SelectedIndex = 0
            GetType(Control).GetMethod("OnDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.ListBox1, {EventArgs.Empty})
            Assert.Equal({"SE VA A ASIGNAR A PC P4 RECHAZADO ZZR A ESTA PETICION"}, m.Textos.ToArray())
            ' The form stays open after the refusal.
            Assert.True(f.Visible)
        End Using
        ' The request keeps no worker and "S" in both flags.
        Assert.Equal("0|S|S", String.Join("|", Entorno.Ejecutar("PRIVAVIA", "SELECT IDTRABAJADOR, RESUELTA, CONFIRMADO FROM RESTAURACION WHERE Id = 94410").Rows(0).ItemArray))
    End Sub

    ''' <summary>
    ''' A parent request 94420 with two rows sharing IDPADRE 94420. The parent id is handed over
    ''' through ResIDPadre.
    ''' </summary>
    <Fact>
    Public Sub PonTrabajadorAsignaATodaLaPeticionPadreYLaVacia()
        Trabajador(940420, "PADRE P4 ASIGNADA ZZS", nif:="94042000S")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, IDPADRE, EMPRESA, FECHAINICIO, FECHAFIN, TIPOCONTRATO, RESUELTA, CONFIRMADO) VALUES (94420, 94420, '1', '2031-04-05 09:00', '2031-04-05 15:00', 'DIARIO DE CONTRATO', 'S', 'S'), (94421, 94420, '1', '2031-04-06 09:00', '2031-04-06 15:00', 'DIARIO DE CONTRATO', 'S', 'S')")
        AsignacionVariables.ResIDPadre = "94420"
        AsignacionVariables.Resfechaini = "05/04/2031 9:00:00"
        AsignacionVariables.Reshorafin = "05/04/2031 15:00:00"
        AsignacionVariables.Resfechafin = "05/04/2031 15:00:00"
        ' ISNULL maps a missing worker to -1 and a missing DNI to "", so the rows compare as plain
        ' text.
        Dim filas = Function() String.Join(",", Entorno.Ejecutar("PRIVAVIA", "SELECT ISNULL(IDTRABAJADOR, -1), ISNULL(DNI, ''), RESUELTA FROM RESTAURACION WHERE IDPADRE = 94420 ORDER BY Id").Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)))
        Using f As New PonTrabajador, m As New Mensajes With {.Respuesta = DialogResult.Yes}
            f.Show()
            f.TextBox1.Text = "ASIGNADA ZZS"
            f.ListBox1.SelectedIndex = 0
            GetType(Control).GetMethod("OnDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.ListBox1, {EventArgs.Empty})
            Assert.Equal({"SE VA A ASIGNAR A PADRE P4 ASIGNADA ZZS A ESTA PETICION"}, m.Textos.ToArray())
        End Using
        ' Both rows of the parent take the worker and its DNI, and RESUELTA turns to "N".
        Assert.Equal("940420|94042000S|N,940420|94042000S|N", filas())
        Using f As New PonTrabajador
            f.Show()
            ' Ticking CheckBox1 on a new form, with no button pressed, clears the worker and DNI
            ' on both rows. RESUELTA stays "N".
            f.CheckBox1.Checked = True
        End Using
        Assert.Equal("-1||N,-1||N", filas())
    End Sub

    ''' <summary>
    ''' One request with no worker, handed over through ResID. The loop answers No and then Yes, on
    ''' a fresh form each time.
    ''' </summary>
    <Fact>
    Public Sub PonTrabajadorSinContratoAsignaSoloSiSeRespondeSi()
        Trabajador(940430, "SINCONTRATO P4 ZZT", nif:="94043000T")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, EMPRESA, FECHAINICIO, FECHAFIN, TIPOCONTRATO, RESUELTA, CONFIRMADO) VALUES (94430, '1', '2031-04-07 09:00', '2031-04-07 15:00', 'DIARIO DE CONTRATO', 'S', 'S')")
        AsignacionVariables.ResID = "94430"
        AsignacionVariables.Resfechaini = "07/04/2031 9:00:00"
        AsignacionVariables.Reshorafin = "07/04/2031 15:00:00"
        AsignacionVariables.Resfechafin = "07/04/2031 15:00:00"
        Dim fila = Function() String.Join("|", Entorno.Ejecutar("PRIVAVIA", "SELECT ISNULL(IDTRABAJADOR, -1), ISNULL(DNI, ''), RESUELTA FROM RESTAURACION WHERE Id = 94430").Rows(0).ItemArray)
        For Each respuesta In {DialogResult.No, DialogResult.Yes}
            Using f As New PonTrabajadorSinContrato, m As New Mensajes With {.Respuesta = respuesta}
                f.Show()
                f.TextBox1.Text = "SINCONTRATO P4"
                f.ListBox1.SelectedIndex = 0
                GetType(Control).GetMethod("OnDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.ListBox1, {EventArgs.Empty})
                Assert.Equal({"SE VA A ASIGNAR A SINCONTRATO P4 ZZT A ESTA PETICION"}, m.Textos.ToArray())
                ' The form stays open only when the answer is No.
                Assert.Equal(respuesta = DialogResult.No, f.Visible)
            End Using
            ' No leaves the row as it was, "-1||S". Yes writes the worker, its DNI and RESUELTA
            ' "N".
            Assert.Equal(If(respuesta = DialogResult.No, "-1||S", "940430|94043000T|N"), fila())
        Next
    End Sub

    ''' <summary>The request of a monthly cover that PonTrabajadorMensual's searches read from the shared values.</summary>
    Private Shared Sub PeticionMensual(cliente As String, categoria As String, dia As Date)
        ' The dates are written as dd/MM/yyyy text into these shared values.
        AsignacionVariables.CliTraMensual = cliente
        AsignacionVariables.SubTraMensual = "1"
        AsignacionVariables.CatTraMensual = categoria
        AsignacionVariables.finiTraMensual = dia.ToString("dd/MM/yyyy")
        AsignacionVariables.ffinTraMensual = dia.ToString("dd/MM/yyyy")
        AsignacionVariables.stfechainicio = dia.ToString("dd/MM/yyyy")
        AsignacionVariables.stidcliente = cliente
        ' Slot 1 of lashoras is set to "9".
        AsignacionVariables.lashoras(1) = "9"
        ' Emptied so a contract type left by another test does not apply.
        AsignacionVariables.SelecTipoContrato = ""
    End Sub

    ''' <summary>
    ''' A fixed-discontinuous worker with a contract for the request's client and category, the
    ''' category linked to department 1, and a course row for the worker.
    ''' </summary>
    <Fact>
    Public Sub PonTrabajadorMensualBuscaFijosDeLaCategoriaYEligeUno()
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trnombrecompleto, trnombre, trempresa, trcentro, trfijodiscontinuo, trcodigo, trnif) VALUES (940440, 'MENSUAL P4 FIJA', 'IRATI', '1', '1', 'S', 940440, '94044000M')")
        Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, ctcliente, cttrabajador, ctcatepuesto, ctfechaini) VALUES (940440, 1, 1, 94440, 940440, 9444, '2023-01-01')")
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE) VALUES (1, 1, 94440, 'CLI MENSUAL P4')")
        Entorno.Ejecutar("no3001", "INSERT INTO catego (cacodigo, canombre) VALUES (9444, 'AYUDANTE MENSUAL P4')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO EnlaceDptoCat (IDCATEGORIA, iddpto) VALUES (9444, 1)")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO CURSOSPRL (CFEMPRESA, CFCANDIDATO, cfcurso) VALUES ('1', '940440', 'RIESGOS LABORALES P4')")
        PeticionMensual("94440", "9444", New Date(2031, 8, 4))
        Using f As New PonTrabajadorMensual, m As New Mensajes
            f.Show()
            f.ComboBox4VPETTSC.SelectedItem = "ETT"
            f.ComboBox2NPIpt.Text = "Madrid"
            f.Button1.PerformClick()
            Dim fila = f.DataGridViewRPNPTM.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("TRTRABAJADOR").Value) = "940440")
            ' The row shows "S" for fixed-discontinuous, the client name, and VECES 0.
            Assert.Equal("S|CLI MENSUAL P4|0", fila.Cells("trfijodiscontinuo").Value & "|" & fila.Cells("clnombre").Value & "|" & fila.Cells("VECES").Value)
            f.DataGridViewRPNPTM.ClearSelection()
            ' Pressed with no row selected, to get "No se ha seleccionado ningun".
            Pulsar(f.PictureBox1guatm)
            ' The current cell is set first and the row selected afterwards, since moving the
            ' current cell can change the selection.
            f.DataGridViewRPNPTM.CurrentCell = fila.Cells(2)
            fila.Selected = True
            Pulsar(f.PictureBox1guatm)
            Assert.Equal({"No se ha seleccionado ningun", "Trabajador añadido con exito"}, m.Textos.ToArray())
        End Using
        ' The choice is handed back through the shared values: worker id, name, NIF and category.
        Assert.Equal("940440|MENSUAL P4 FIJA|94044000M|9444", String.Join("|", AsignacionVariables.ResIdTraPeticion, AsignacionVariables.ResTraPeticion, AsignacionVariables.DNI, AsignacionVariables.CatTraMensual2))
    End Sub

    ''' <summary>
    ''' Two workers for the same client and category whose contracts started a year apart.
    ''' </summary>
    <Fact>
    Public Sub PonTrabajadorMensual2SoloDejaElegirAlDeMasAntiguedad()
        For Each t In {({"940450", "2023-01-01"}), ({"940451", "2024-01-01"})}
            Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trnombrecompleto, trempresa, trcentro, trfijodiscontinuo, trcodigo, trnif) VALUES (@id, 'MENSUAL2 P4 ' + @id, '1', '1', 'S', @id, 'NIF' + @id)", "@id", t(0))
            Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, ctcliente, cttrabajador, ctcatepuesto, ctfechaini) VALUES (@id, 1, 1, 94450, @id, 9445, @d)", "@id", t(0), "@d", t(1))
        Next
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE) VALUES (1, 1, 94450, 'CLI MENSUAL2 P4')")
        Entorno.Ejecutar("no3001", "INSERT INTO catego (cacodigo, canombre) VALUES (9445, 'AYUDANTE MENSUAL2 P4')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO EnlaceDptoCat (IDCATEGORIA, iddpto) VALUES (9445, 1)")
        PeticionMensual("94450", "9445", New Date(2031, 8, 5))
        AsignacionVariables.CAT = "9445"
        AsignacionVariables.HoraNuevPet = 9
        Using f As New PonTrabajadorMensual2, m As New Mensajes
            f.Show()
            f.ComboBox2NPIpt.Text = "Madrid"
            f.TextBox2ptm.Text = "MENSUAL2 P4"
            f.Button1.PerformClick()
            ' The worker with the older contract is listed first.
            Assert.Equal({"940450", "940451"}, f.DataGridViewRPNPTM.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("TRTRABAJADOR").Value)).ToArray())
            ' The newer worker (row 1) is tried first and refused, then the older one (row 0) is
            ' accepted.
            For Each fila In {f.DataGridViewRPNPTM.Rows(1), f.DataGridViewRPNPTM.Rows(0)}
                f.DataGridViewRPNPTM.CurrentCell = fila.Cells(2)
                f.DataGridViewRPNPTM.ClearSelection()
                fila.Selected = True
                Pulsar(f.PictureBox1guatm)
            Next
            Assert.Equal({"Selecciona otro trabajados com mayor antiguedad", "Trabajador añadido con exito"}, m.Textos.ToArray())
        End Using
        ' The accepted worker's id, name and NIF are left in the shared values.
        Assert.Equal("940450|MENSUAL2 P4 940450|NIF940450", String.Join("|", AsignacionVariables.ResTrabajadorSYDANIA, AsignacionVariables.ResTrabajador, AsignacionVariables.DNI))
    End Sub

    <Fact>
    Public Sub PonTrabajadorMensualRespetaLosDiasDelTrabajadorYBuscaPorContrato()
        ' 40400 has client, hour and day rows, and its day (Thursday) is not the request's Monday.
        For Each id In {"40400", "40401"}
            Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trnombrecompleto, trempresa, trcentro, trfijodiscontinuo, trcodigo) VALUES (@id, 'DIAS P4 ' + @id, '1', '1', 'S', @id)", "@id", id)
            Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, ctcliente, cttrabajador, ctcatepuesto, ctfechaini) VALUES (@id, 1, 1, 40400, @id, 4040, '2023-01-01')", "@id", id)
        Next
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE) VALUES (1, 1, 40400, 'CLI DIAS P4')")
        Entorno.Ejecutar("no3001", "INSERT INTO catego (cacodigo, canombre) VALUES (4040, 'CAMARERO DIAS P4')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO EnlaceDptoCat (IDCATEGORIA, iddpto) VALUES (4040, 1)")
        ' Client, hour and day rows exist only for 40400; 40401 has none.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO CLIENTESASOCIADOSTRA (CDIDTRABAJADOR, cdidcliente, CDIDSUBCLIENTE) VALUES ('40400', '40400', '1')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO HORASASOCIADASTRA (HAIDTRABAJADOR, HAHORA1, HAHORA2) VALUES ('40400', 8, 12)")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO DIASASOCIADOSTRA (DAIDTRABAJADOR, DADIASSEMANA) VALUES ('40400', '5')")
        PeticionMensual("40400", "4040", New Date(2031, 8, 4))
        Using f As New PonTrabajadorMensual, m As New Mensajes
            f.Show()
            f.ComboBox4VPETTSC.SelectedItem = "ETT"
            f.ComboBox2NPIpt.Text = "Madrid"
            f.TextBox2ptm.Text = "DIAS P4"
            Dim lista = Function() String.Join(",", f.DataGridViewRPNPTM.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("TRTRABAJADOR").Value))
            f.Button1.PerformClick()
            ' Only 40401 is listed by the name search.
            Assert.Equal("40401", lista())
            ' The search by contract gives the same single worker.
            Pulsar(f.PictureBox1vp)
            Assert.Equal("40401", lista())
            ' Column headers 0, 1 and 10 of the result grid.
            Assert.Equal("FD|SYDANIA|Antiguedad", String.Join("|", {0, 1, 10}.Select(Function(i) f.DataGridViewRPNPTM.Columns(i).HeaderText)))
            Assert.Empty(m.Textos)
        End Using
    End Sub

    ''' <summary>
    ''' 40410 has no contract. 40411 is fixed-discontinuous with two day rows, "3" and "4", and a
    ''' contract for the request's client and category.
    ''' </summary>
    <Fact>
    Public Sub PonTrabajadorMensual2PasosCuatroYTresListanUnaVezACadaTrabajador()
        Trabajador(40410, "PASOS P4 NUEVA")
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trnombrecompleto, trempresa, trcentro, trfijodiscontinuo, trcodigo) VALUES (40411, 'PASOS P4 FIJA', '1', '1', 'S', 40411)")
        Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, ctcliente, cttrabajador, ctcatepuesto, ctfechaini) VALUES (40411, 1, 1, 40410, 40411, 4041, '2023-01-01')")
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE) VALUES (1, 1, 40410, 'CLI PASOS P4')")
        Entorno.Ejecutar("no3001", "INSERT INTO catego (cacodigo, canombre) VALUES (4041, 'CAMARERO PASOS P4')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO EnlaceDptoCat (IDCATEGORIA, iddpto) VALUES (4041, 1)")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO DIASASOCIADOSTRA (DAIDTRABAJADOR, DADIASSEMANA) VALUES ('40411', '3'), ('40411', '4')")
        PeticionMensual("40410", "4041", New Date(2031, 8, 5))
        ' The request's end is moved to the next day, so it covers two days.
        AsignacionVariables.ffinTraMensual = "06/08/2031"
        Using f As New PonTrabajadorMensual2, m As New Mensajes
            f.Show()
            f.TextBox2ptm.Text = "PASOS P4"
            Dim lista = Function() String.Join(",", f.DataGridViewRPNPTM.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("TRTRABAJADOR").Value))
            ' Both boxes are ticked before the step 4 search.
            f.CheckBox1.Checked = True
            f.CheckBox1P4.Checked = True
            f.Button4.PerformClick()
            ' Step 4 lists only the worker without a contract.
            Assert.Equal("40410", lista())
            Pulsar(f.Button3)
            ' Step 3 lists 40411 exactly once, although it has two day rows.
            Assert.Equal("40411", lista())
        End Using
    End Sub

    ''' <summary>
    ''' Three fixed-discontinuous workers: 940460 with day "3", 940461 with day "1", and 940462 with
    ''' a stored period covering the search day.
    ''' </summary>
    <Fact>
    Public Sub BuscarTrabajadorMensualFiltraPorDiasDeLaSemanaYRechazos()
        For Each id In {940460, 940461, 940462}
            Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trnombrecompleto, trempresa, trcentro, trfijodiscontinuo, trcodigo) VALUES (@id, 'BUSCAMENSUAL P4 ' + CONVERT(varchar, @id), '1', '1', 'S', @id)", "@id", id)
            Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, ctcliente, cttrabajador, ctcatepuesto, ctfechaini) VALUES (@id, 1, 1, 94460, @id, 9446, '2023-02-01')", "@id", id)
        Next
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE) VALUES (1, 1, 94460, 'CLI BUSCA P4')")
        Entorno.Ejecutar("no3001", "INSERT INTO catego (cacodigo, canombre) VALUES (9446, 'BUSCA MENSUAL P4')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO EnlaceDptoCat (IDCATEGORIA, iddpto) VALUES (9446, 1)")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO DIASASOCIADOSTRA (DAIDTRABAJADOR, DADIASSEMANA) VALUES ('940460', '3'), ('940461', '1')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO FECHASASOCIADASTRA (FIIDTRABAJADOR, FIEMPRESA, FIDESDE, FIHASTA, FICAUSA) VALUES ('940462', '1', '01/08/2031', '10/08/2031', 'VIAJE')")
        AsignacionVariables.lashoras(1) = "9"
        Using f As New BuscarTrabajadorMensual
            f.Show()
            f.ComboBox2NPIpt.Text = "Madrid"
            f.TextBox2ptm.Text = "BUSCAMENSUAL P4"
            f.DateTimePicker2VPETTSC.Value = New Date(2031, 8, 5)
            f.DateTimePicker1VPETTSC.Value = New Date(2031, 8, 5)
            Dim lista = Function() String.Join(",", f.DataGridViewRPNPTM.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("TRTRABAJADOR").Value & r.Cells("rechazo").Value))
            Pulsar(f.PictureBox1vp)
            ' Only 940460 is listed, and its rechazo cell is empty.
            Assert.Equal("940460", lista())
            ' The contract start is shown as dd/MM/yyyy text.
            Assert.Equal("01/02/2023", f.DataGridViewRPNPTM.Rows(0).Cells("ctfechaini").Value)
            f.CheckBox2vr.Checked = True
            Pulsar(f.PictureBox1vp)
            ' With CheckBox2vr ticked, 940462 is listed with "R" in rechazo, and 940460 no longer
            ' is.
            Assert.Equal("940462R", lista())
        End Using
    End Sub

    ''' <summary>
    ''' Concept lines: contract 940470 of client 94470 has three lines in September and one in
    ''' August. Contract 940471 of another client has one line in September.
    ''' </summary>
    <Fact>
    Public Sub RevisionConceptoANominaListaLosConceptosDelMesYCliente()
        Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, ctcliente, cttrabajador, ctfechaini) VALUES (940470, 1, 1, 94470, 940470, '2031-01-01'), (940471, 1, 1, 94471, 940471, '2031-01-01')")
        Entorno.Ejecutar("no3001", "INSERT INTO hiscon (hnempresa, hncentro, hncontrato, hnanyoliq, hnmesliq, hntiponom, hnconcepto, hnimporte) VALUES (1, '1', '940470', 2031, 9, 'N', 94701, 10), (1, '1', '940470', 2031, 9, 'N', 94702, 20), (1, '1', '940470', 2031, 9, 'N', 94703, 30), (1, '1', '940470', 2031, 8, 'N', 94701, 40), (1, '1', '940471', 2031, 9, 'N', 94701, 50)")
        Using f As New RevisionConceptoaNomina, m As New Mensajes
            f.Show()
            f.ComboBoxantur.Text = "ETT"
            f.ComboBox7mesr.Text = "SEPTIEMBRE"
            f.ComboBox5anor.Text = "2031"
            f.TextBoxclir.Text = "94470"
            f.Button1u.PerformClick()
            ' One concept is typed bare and one in quotes, and both are matched.
            f.TextBoxconcp.Text = "94701, '94703'"
            f.Button1u.PerformClick()
            Assert.Equal({"No has puesto conceptos"}, m.Textos.ToArray())
            ' Two lines: 94701 (10) and 94703 (30). 94702, the August line and the other client's
            ' line are left out.
            Assert.Equal("2", f.Labelantcantu.Text)
            Assert.Equal({10D, 30D}, f.DataGridViewanticiposu.Rows.Cast(Of DataGridViewRow).Select(Function(r) CDec(r.Cells("hnimporte").Value)).OrderBy(Function(x) x).ToArray())
        End Using
    End Sub

    ''' <summary>
    ''' Two unit lines for one subclient: an open one of 12.345 for concept 94480, and one closed at
    ''' the end of 2030 for concept 94481.
    ''' </summary>
    <Fact>
    Public Sub SubirPreciosNListaLosPreciosConLaSubidaYLaRegistra()
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE, CLBLOQUEADO) VALUES (1, 1, 94480, 'CLI NOMINA P4', 'N')")
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclempresa, cclcentro, cclcodigo, cclcentrocliente, CCLNOMBRE, cclconvenio, cclconveniolaboral) VALUES (1, 1, 94480, 1, 'SUB NOMINA P4', 94480, 94481)")
        Entorno.Ejecutar("no3001", "INSERT INTO catego (cacodigo, canombre) VALUES (9448, 'PLANCHADOR P4')")
        Entorno.Ejecutar("no3001", "INSERT INTO ucentr (utempresa, utcentro, utcliente, utcencli, utcategoria, utunitario, utconcfact, utfinicio, utffinal, utvalor) VALUES (1, 1, 94480, 1, 9448, 748, 94480, '2031-01-01', NULL, 12.345), (1, 1, 94480, 1, 9448, 749, 94481, '2030-01-01', '2030-12-31', 11)")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (EMPRESA, CENTRO, IDCLIENTE, FECHAINICIO) VALUES ('1', '1', 94480, '2031-12-02')")
        Using f As New SubirPreciosN, m As New Mensajes
            f.Show()
            f.TextBoxcliSI.Text = "94480"
            f.TextBoxincren.Text = "1,1"
            f.DateTimePickercontfecha.Value = New Date(2031, 11, 1)
            f.DateTimePickerb2.Value = New Date(2031, 6, 1)
            f.Button4n.PerformClick()
            Assert.Equal("1", f.labelempn.Text)
            Dim fila = f.DataGridViewsubpren.Rows(0)
            ' The open line is listed at 12.345 × 1.1 = 13.5795, rounded to 13.58, with the
            ' subclient's labour agreement 94481.
            Assert.Equal("94480|13.58|94481", fila.Cells("utconcfact").Value & "|" & CDec(fila.Cells("Con_subida").Value).ToString("0.##", Globalization.CultureInfo.InvariantCulture) & "|" & fila.Cells("cclconveniolaboral").Value)
            Pulsar(f.PictureBox1CCLIn)
            Dim libro = LibroMostrado()
            Assert.Equal("Listado precios nómina", libro(4).Trim(";"c))
            Assert.Contains("Con_subida", libro(7).Split(";"c))
            ' Values may be written in double quotes, so they are trimmed before comparing.
            Assert.Equal("1;1;94480;CLI NOMINA P4;1;SUB NOMINA P4;9448", String.Join(";", libro(8).Split(";"c).Take(7).Select(Function(x) x.Trim(""""c))))
            f.Button1n.PerformClick()
            Assert.Equal({"Actualización completada"}, m.Textos.ToArray())
        End Using
        Dim c = Entorno.Ejecutar("PRIVAVIA", "SELECT APPRECIOANT, APPRECIONUEV, APANOSUBIDA, APTIPO, APCONVENIOLAB FROM CONTROLSUBIDAS WHERE APCLIENTE = '94480'").Rows
        Assert.Equal(1, c.Count)
        ' One log row: old 12.345, new 13.58, year 2031, type "N", and the labour agreement 94481.
        Assert.Equal("12.345|13.58|2031|N|94481", String.Join("|", CDec(c(0)(0)).ToString("0.###", Globalization.CultureInfo.InvariantCulture), CDec(c(0)(1)).ToString("0.##", Globalization.CultureInfo.InvariantCulture), c(0)(2), c(0)(3), c(0)(4)))
    End Sub

    ''' <summary>
    ''' A category named to sort first, with a request for it today.
    ''' </summary>
    <Fact>
    Public Sub FuncionesAnadeElTextoDeUnaCategoriaYLoModifica()
        Entorno.Ejecutar("no3001", "INSERT INTO catego (cacodigo, canombre) VALUES (9449, 'AAA FUNCIONES P4')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (EMPRESA, IDCATEGORIA, FECHAINICIO) VALUES ('1', 9449, @d)", "@d", Date.Today)
        Using f As New Funciones, m As New Mensajes
            f.Show()
            ' Cleared first so selecting the row raises the change even if it was already
            ' selected. The code box then shows 9449.
            f.ComboBoxCat.SelectedIndex = -1
            f.ComboBoxCat.SelectedItem = f.ComboBoxCat.Items.Cast(Of DataRowView).Single(Function(r) CInt(r("cacodigo")) = 9449)
            Assert.Equal("9449", f.TextBoxCodCat.Text)
            ' Pressed before any text is typed, to get the first warning.
            Pulsar(f.PictureBoxasignar)
            f.TextBoxTXT.Text = "Servir mesas"
            Pulsar(f.PictureBoxasignar)
            Assert.Equal("AAA FUNCIONES P4|Servir mesas", f.DataGridViewFun.Rows(0).Cells(2).Value & "|" & f.DataGridViewFun.Rows(0).Cells(3).Value)
            f.DataGridViewFun.ClearSelection()
            ' Modify with no row selected, to get the second warning.
            Pulsar(f.PictureBox1)
            f.DataGridViewFun.Rows(0).Selected = True
            f.TextBoxTXT.Text = "Servir y recoger mesas"
            Pulsar(f.PictureBox1)
            Assert.Equal({"No se ha puesto las funciones de la categoría", "No se ha nada para modificar"}, m.Textos.ToArray())
        End Using
        ' Only the modified text is stored for the category, so the modification replaced the
        ' first text instead of adding a second one.
        Assert.Equal({"Servir y recoger mesas"}, Entorno.Ejecutar("PRIVAVIA", "SELECT funtexto FROM FUNCIONES WHERE FUNIDCATEGORIA = '9449'").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray())
    End Sub

    ''' <summary>
    ''' Three candidates with the same sector, job and level, entered on day 10: 94490 interviewed
    ''' with 2 stars, 94491 not interviewed, and 94492 interviewed with 1 star.
    ''' </summary>
    <Fact>
    Public Sub DatosTrabajadorConFiltrosBuscaCandidatosEntrevistadosConSusEstrellas()
        Entorno.Ejecutar("no3001", "INSERT INTO wsectores (seid, sedescri) VALUES ('94490', 'HOSTELERIA P4'); INSERT INTO wpuestos (puid, pudescri) VALUES ('94490', 'CAMARERO P4'); INSERT INTO wnivelexpe (nexid, nexdescri) VALUES ('94490', 'MUCHA P4')")
        For Each c In {({"94490", "S", "2"}), ({"94491", "N", "2"}), ({"94492", "S", "1"})}
            Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trcodigo, trnombrecompleto, trsector, trpuestopri, trnivelexpe, trentrevista, ValoracionEstrellas, trfecha, trfechanac) VALUES (@c, 'CANDIDATO P4 ' + @c, '94490', '94490', '94490', @e, @v, '2031-10-10', '1990-05-05')", "@c", c(0), "@e", c(1), "@v", c(2))
        Next
        Using f As New DatosTrabajadorConFiltros, m As New Mensajes
            f.Show()
            f.DateTimePicker2.Value = New Date(2031, 10, 31)
            f.DateTimePicker1.Value = New Date(2031, 10, 1)
            f.CheckBox1.Checked = True
            f.CheckBox8.Checked = True
            f.CheckBox14.Checked = True
            f.Button1.PerformClick()
            ' With the three boxes ticked only 94490 is listed, and Cantidad reads 1.
            Assert.Equal({"94490"}, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)).ToArray())
            Assert.Equal("1", f.Cantidad.Text)
            ' Checking OUT while ETT is checked leaves OUT alone checked.
            f.CheckBox10.Checked = True
            Assert.Equal({False, True, False}, {f.CheckBox9.Checked, f.CheckBox10.Checked, f.CheckBox11.Checked})
            ' A start after the candidates' entry day leaves nothing, and clearing CheckBox1
            ' brings nothing back. Each empty search adds one message.
            f.DateTimePicker1.Value = New Date(2031, 10, 11)
            f.Button1.PerformClick()
            f.CheckBox1.Checked = False
            f.Button1.PerformClick()
            Assert.Equal({"NO HAY NINGUN REGISTRO CON ESOS CRITERIOS", "NO HAY NINGUN REGISTRO CON ESOS CRITERIOS"}, m.Textos.ToArray())
        End Using
    End Sub

    ''' <summary>
    ''' A candidate with no birth date is still counted.
    ''' </summary>
    <Fact>
    Public Sub DatosTrabajadorConFiltrosListaUnCandidatoSinFechaDeNacimiento()
        Entorno.Ejecutar("no3001", "INSERT INTO wsectores (seid, sedescri) VALUES ('94495', 'SECTOR G'); INSERT INTO wpuestos (puid, pudescri) VALUES ('94495', 'PUESTO G'); INSERT INTO wnivelexpe (nexid, nexdescri) VALUES ('94495', 'NIVEL G')")
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trcodigo, trnombrecompleto, trsector, trpuestopri, trnivelexpe, trfecha) VALUES ('94495', 'CANDIDATO SIN NACIMIENTO G', '94495', '94495', '94495', '2031-08-10')")
        Using f As New DatosTrabajadorConFiltros, m As New Mensajes
            f.Show()
            f.DateTimePicker2.Value = New Date(2031, 8, 31)
            f.DateTimePicker1.Value = New Date(2031, 8, 1)
            f.Button1.PerformClick()
            Assert.Equal("1", f.Cantidad.Text)
        End Using
    End Sub

    ''' <summary>
    ''' A worker of company 5 and, in database no3006, a subclient of company 1, centre 5, client 3.
    ''' </summary>
    <Fact>
    Public Sub SqlTrabajadoresCopiaTrabajadoresYCentrosALaEmpresa6()
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trcodigo, trempresa, trcentro, trnif, trnombrecompleto) VALUES (940500, 940500, '5', '1', '94050000Q', 'COPIA P4 EMPRESA5')")
        Entorno.Ejecutar("no3006", "INSERT INTO cencli (cclempresa, cclcentro, cclcodigo, cclcentrocliente, CCLNOMBRE) VALUES (1, 5, 3, 1, 'SUB COPIA P4')")
        Using f As New sqltrabajadores, m As New Mensajes
            f.Show()
            f.Button1.PerformClick()
            f.Button2.PerformClick()
            Assert.Equal({"Fin", "Fin"}, m.Textos.ToArray())
        End Using
        ' The subclient is copied into company 6 of no3001 as client code 14, keeping
        ' centre-client 1.
        Assert.Equal("14|1", String.Join("|", Entorno.Ejecutar("no3001", "SELECT cclcodigo, cclcentrocliente FROM cencli WHERE cclempresa = 6 AND CCLNOMBRE = 'SUB COPIA P4'").Rows(0).ItemArray))
        Dim copia = Entorno.Ejecutar("no3001", "SELECT trcodigo, trtrabajador, trnif FROM trabajador WHERE trempresa = '6' AND trnombrecompleto = 'COPIA P4 EMPRESA5'").Rows
        Assert.Equal(1, copia.Count)
        ' The copied worker's trcodigo and trtrabajador are equal, and the code is 36 or more.
        Assert.Equal(copia(0)(0).ToString(), copia(0)(1).ToString())
        Assert.True(CInt(copia(0)(0)) >= 36)
    End Sub

    ''' <summary>
    ''' Two workers are offered through the shared id and name arrays, and a double click picks the
    ''' second.
    ''' </summary>
    <Fact>
    Public Sub SelecTrabajadorDevuelveElTrabajadorElegidoDeLaLista()
        ' Clearing names 0 to 10 (11 slots) leaves only the two set here to be listed.
        Array.Clear(AsignacionVariables.varnomtraNom, 0, 11)
        AsignacionVariables.varnomtraID(0) = "940510" : AsignacionVariables.varnomtraNom(0) = "ELEGIBLE P4 UNO"
        AsignacionVariables.varnomtraID(1) = "940511" : AsignacionVariables.varnomtraNom(1) = "ELEGIBLE P4 DOS"
        Using f As New SelecTrabajador
            f.Show()
            Assert.Equal({"ELEGIBLE P4 UNO", "ELEGIBLE P4 DOS"}, f.ListBox1.Items.Cast(Of String).ToArray())
            f.ListBox1.SelectedIndex = 1
            GetType(Control).GetMethod("OnDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.ListBox1, {EventArgs.Empty})
            ' The double click closes the form and hands back the chosen id and name.
            Assert.False(f.Visible)
        End Using
        Assert.Equal("940511|ELEGIBLE P4 DOS", AsignacionVariables.IDSelecPSC & "|" & AsignacionVariables.NomSelecPSC)
    End Sub

    <Fact>
    Public Sub SeleccionBusquedaTrabajadorAbreLaBusquedaMarcada()
        Dim abierta As String = Nothing
        ' The timer closes whatever modal form opens and keeps its name.
        Dim reloj As New Timer With {.Interval = 50}
        AddHandler reloj.Tick, Sub()
                                   For Each d In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                       abierta = d.Name
                                       d.Close()
                                   Next
                               End Sub
        reloj.Start()
        Using f As New seleccionbusquedatrabajador
            f.Show()
            ' Ticking the second box clears the first.
            f.CheckBoxMisClib.Checked = True
            f.CheckBox1Libreb.Checked = True
            Assert.False(f.CheckBoxMisClib.Checked)
            f.Button1VPETTSC.PerformClick()
        End Using
        reloj.Stop()
        ' The screen opened is the one for the ticked search.
        Assert.Equal("PonTrabajadorSinContrato", abierta)
    End Sub

    ''' <summary>
    ''' The request is for category 9454, but the only worker has category 9453, linked to
    ''' department 2.
    ''' </summary>
    <Fact>
    Public Sub PonTrabajadorMensualPasaAlSegundoPasoYBuscaEnElGrupoDeCategorias()
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trnombrecompleto, trnombre, trempresa, trcentro, trfijodiscontinuo, trcodigo) VALUES (940530, 'GRUPO P4 COCINERA', 'UXUE', '1', '1', 'S', 940530)")
        Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, ctcliente, cttrabajador, ctcatepuesto, ctfechaini) VALUES (940530, 1, 1, 94530, 940530, 9453, '2023-03-01')")
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE) VALUES (1, 1, 94530, 'CLI GRUPO P4')")
        Entorno.Ejecutar("no3001", "INSERT INTO catego (cacodigo, canombre) VALUES (9453, 'COCINERA GRUPO P4')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO EnlaceDptoCat (IDCATEGORIA, iddpto) VALUES (9453, 2)")
        PeticionMensual("94530", "9454", New Date(2031, 8, 6))
        Using f As New PonTrabajadorMensual, m As New Mensajes
            f.Show()
            f.ComboBox4VPETTSC.SelectedItem = "ETT"
            f.ComboBox2NPIpt.Text = "Madrid"
            ' Step 2 starts disabled.
            Assert.False(f.Button2.Enabled)
            f.Button1.PerformClick()
            ' The first search finds no one and switches on step 2 with this message.
            Assert.Equal({"Se va a activar el 2º paso"}, m.Textos.ToArray())
            Assert.True(f.Button2.Enabled)
            f.ComboBoxcatVPETTpt.Text = "Cocina"
            f.Button2.PerformClick()
            ' Searching the Cocina group finds the worker; the Sala group does not.
            Assert.Contains("940530", f.DataGridViewRPNPTM.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("TRTRABAJADOR").Value)))
            f.ComboBoxcatVPETTpt.Text = "Sala"
            f.Button2.PerformClick()
            Assert.DoesNotContain("940530", f.DataGridViewRPNPTM.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("TRTRABAJADOR").Value)))
        End Using
    End Sub

    ''' <summary>
    ''' A fixed-discontinuous worker with a base contract for client 999999 open from January, a
    ''' type 300 contract of 10 days in February and a type 399 contract of 5 days in March.
    ''' </summary>
    <Fact>
    Public Sub DiasCotizadosDesdeHastaCuentaDesdeElOrigenDelFijoDiscontinuo()
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trnombrecompleto, trempresa, trcentro, trfijodiscontinuo, trcodigo) VALUES (940540, 'ORIGEN P4 FIJA', '1', '1', 'S', 940540)")
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE) VALUES (1, 1, 94540, 'CLI ORIGEN P4')")
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclempresa, cclcentro, cclcodigo, cclcentrocliente, CCLNOMBRE, cclnumss) VALUES (1, 1, 94540, 1, 'SUB ORIGEN P4', '28777')")
        Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, ctcliente, cttrabajador, cttipcon, ctfechaini, ctfechafinprev) VALUES (940540, 1, 1, 999999, 940540, 300, '2025-01-01', NULL), (940541, 1, 1, 94540, 940540, 300, '2025-02-01', '2025-02-10'), (940542, 1, 1, 94540, 940540, 399, '2025-03-01', '2025-03-05')")
        Using f As New DiasCotizadosDesdeHasta, m As New Mensajes
            f.Show()
            f.ComboBoxdelcz.Text = "Madrid"
            f.TextBox1VPETTcz.Text = "940540"
            f.CheckBoxvtotz.Checked = False
            f.DateTimePickerfechah.Value = New Date(2025, 12, 31)
            f.DateTimePickerfechaD.Value = New Date(2025, 1, 1)
            f.Buttonbusdias.PerformClick()
            Assert.Empty(m.Textos)
            ' Two rows in the days grid, one per client contract.
            Assert.Equal(2, f.DataGridViewdiastra.Rows.Count)
            Dim r = f.DataGridViewctfinal.Rows(0)
            ' 10 + 5 = 15 days for the worker.
            Assert.Equal("940540|15|0", r.Cells(3).Value & "|" & r.Cells(6).Value & "|" & r.Cells(8).Value)
        End Using
    End Sub

    ''' <summary>
    ''' A 3 by 2 PNG is built in memory and stored as the worker's photo.
    ''' </summary>
    <Fact>
    Public Sub VerFotosTrabajadorMuestraLaFotoDelTrabajador()
        Dim foto As Byte()
        Using b As New Drawing.Bitmap(3, 2), ms As New IO.MemoryStream
            b.Save(ms, Drawing.Imaging.ImageFormat.Png)
            foto = ms.ToArray()
        End Using
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trnombrecompleto, trempresa, trcentro, trFoto) VALUES (940550, 'FOTO P4 LUR', '1', '1', @f)", "@f", foto)
        Using f As New VerFotosTrabajador
            f.Show()
            f.TextBox1.Text = "FOTO P4 LUR"
            f.Button1.PerformClick()
            f.DataGridView1.CurrentCell = f.DataGridView1.Rows(0).Cells(0)
            GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.DataGridView1, {New DataGridViewCellEventArgs(0, 0)})
            ' The picture box shows an image of the same 3 by 2 size.
            Assert.Equal(New Drawing.Size(3, 2), f.PictureBox1.Image.Size)
        End Using
    End Sub

    ''' <summary>Types a path into the next file dialog and presses Open, as a user would; with no path, presses Cancel.</summary>
    Private Shared Function AbrirArchivo(ruta As String) As Timer
        ' Declared first so the lambda below can call itself while walking nested controls.
        Dim controles As Func(Of Control, IEnumerable(Of Control)) = Nothing
        ' Returns every control under c, each followed by its own children.
        controles = Function(c) c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(controles(x)))
        Dim reloj As New Timer With {.Interval = 50}
        AddHandler reloj.Tick, Sub()
                                   ' The file dialog is a modal form whose type is named
                                   ' DialogForm.
                                   For Each d In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal AndAlso x.GetType().Name = "DialogForm").ToList()
                                       reloj.Stop()
                                       ' The path goes into the first visible combo box that
                                       ' accepts typed text.
                                       If ruta IsNot Nothing Then controles(d).OfType(Of ComboBox).First(Function(c) c.Visible AndAlso c.DropDownStyle <> ComboBoxStyle.DropDownList).Text = ruta
                                       ' Buttons are found by text with the & mnemonic marker
                                       ' removed.
                                       controles(d).OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = If(ruta Is Nothing, "Cancel", "Open")).PerformClick()
                                   Next
                               End Sub
        reloj.Start()
        Return reloj
    End Function

    ''' <summary>
    ''' One known worker, and a SEPE row with a DNI outside the range the queries below read.
    ''' </summary>
    <Fact>
    Public Sub EnvioSepeImportaLaRespuestaYNoEscribeElDniDesconocido()
        Trabajador(940600, "ARANA P4 SEPE", nif:="94060000A")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO ENVIOSEPE (IDSEPE, DNI) VALUES ('94600', 'P4')")
        ' Builds one worker's part of the reply with its DNI and a March activity period.
        Dim datos = Function(dni As String) $"<Datos_Trabajador><DNI>{dni}</DNI><Periodo>1</Periodo><Datos_Actividad><Periodo_Actividad><I>20310301</I><F>20310331</F></Periodo_Actividad></Datos_Actividad></Datos_Trabajador>"
        ' The reply lies in the share's folder that the dialog opens on.
        Dim carpeta = IO.Directory.CreateDirectory(IO.Path.Combine(Entorno.Compartida, "datos", "shercocap", "Administracion", "MARTA", "XML PERIODOS ACTIVIDAD", "XML")).FullName
        Dim xml = IO.Path.Combine(carpeta, "sepe-p4.xml")
        ' The first reply, received in full, lists the known DNI and one DNI with no worker.
        IO.File.WriteAllText(xml, "<Respuesta_Comunicacion_Unica><Comunicacion_Unica><Datos_Representante><a/><b/><c/><d/></Datos_Representante>" &
                          "<Datos_Empresa><CIF>B82940339</CIF><CCC/><ERE/></Datos_Empresa>" & datos("94060000A") & datos("94069999Z") &
                          "</Comunicacion_Unica><Resultado><Descripcion_Resultado>RECIBIDO</Descripcion_Resultado><Num_Trabajadores_Total>2</Num_Trabajadores_Total>" &
                          "<Num_Trabajadores_Procesados>2</Num_Trabajadores_Procesados></Resultado><Huella_Digital><H>P4</H></Huella_Digital></Respuesta_Comunicacion_Unica>")
        Using f As New ControlEnvioSEPE, m As New Mensajes, d = AbrirArchivo(xml)
            f.Show()
            Pulsar(f.PictureBox1)
            ' The unknown DNI gets a warning, and the file is still processed.
            Assert.Equal({"Este DNI 94069999Z tiene un problema", "Archivo procesado"}, m.Textos.ToArray())
        End Using
        Dim filas = Entorno.Ejecutar("PRIVAVIA", "SELECT DNI, TRABAJADOR, MESENVIO, ANOENVIO FROM ENVIOSEPE WHERE DNI LIKE '9406%'")
        ' Only the known worker is written, with its name, month "03" and the year taken from its
        ' period start.
        Assert.Equal({"94060000A|ARANA P4 SEPE|03|2031"}, filas.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)))
        ' A partial reply of two sent workers writes the incidence, then each sent worker once.
        Trabajador(940601, "BERRIO P4 SEPE", nif:="94060001B")
        ' Adds an error code to a worker's part of the reply.
        Dim conCodigo = Function(dni As String) datos(dni).Replace("</Periodo>", "</Periodo><Codigo>E12</Codigo>")
        IO.File.WriteAllText(xml, "<Respuesta_Comunicacion_Unica><Comunicacion_Unica><Datos_Representante><a/><b/><c/><d/></Datos_Representante>" &
                          "<Datos_Empresa><CIF>B82940339</CIF><CCC/><ERE/></Datos_Empresa>" & conCodigo("94060000A") & conCodigo("94060001B") &
                          "</Comunicacion_Unica><Resultado><Descripcion_Resultado>RECIBIDO PARCIALMENTE</Descripcion_Resultado><Num_Trabajadores_Total>2</Num_Trabajadores_Total>" &
                          "<Num_Trabajadores_Procesados>1</Num_Trabajadores_Procesados>" & conCodigo("94060001B") & "</Resultado><Huella_Digital><H>P4</H></Huella_Digital></Respuesta_Comunicacion_Unica>")
        Using f As New ControlEnvioSEPE, m As New Mensajes, d = AbrirArchivo(xml)
            f.Show()
            Pulsar(f.PictureBox1)
            Assert.Equal({"Archivo procesado"}, m.Textos.ToArray())
        End Using
        filas = Entorno.Ejecutar("PRIVAVIA", "SELECT DNI, RESULTADO FROM ENVIOSEPE WHERE DNI LIKE '9406%' ORDER BY IDSEPE")
        Assert.Equal({"94060000A|PROCESADO", "94060001B|CON INCIDENCIA", "94060000A|PROCESADO", "94060001B|PROCESADO"}, filas.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)))
        ' Into an empty table, two workers of March and April: each row takes its own worker's month, and the first is number 1.
        Entorno.Ejecutar("PRIVAVIA", "DELETE FROM ENVIOSEPE")
        Dim recibido = Function(trabajadores As String, procesados As String) "<Respuesta_Comunicacion_Unica><Comunicacion_Unica><Datos_Representante><a/><b/><c/><d/></Datos_Representante>" &
                          "<Datos_Empresa><CIF>B82940339</CIF><CCC/><ERE/></Datos_Empresa>" & trabajadores &
                          "</Comunicacion_Unica><Resultado><Descripcion_Resultado>RECIBIDO</Descripcion_Resultado><Num_Trabajadores_Total>2</Num_Trabajadores_Total>" &
                          $"<Num_Trabajadores_Procesados>{procesados}</Num_Trabajadores_Procesados></Resultado><Huella_Digital><H>P4</H></Huella_Digital></Respuesta_Comunicacion_Unica>"
        ' Replacing "203103" with "203104" moves the second worker's period to April.
        IO.File.WriteAllText(xml, recibido(datos("94060000A") & datos("94060001B").Replace("203103", "203104"), "2"))
        Using f As New ControlEnvioSEPE, m As New Mensajes, d = AbrirArchivo(xml)
            f.Show()
            Pulsar(f.PictureBox1)
            Assert.Equal({"Archivo procesado"}, m.Textos.ToArray())
        End Using
        Dim todas = Function() Entorno.Ejecutar("PRIVAVIA", "SELECT IDSEPE, DNI, MESENVIO, ANOENVIO FROM ENVIOSEPE ORDER BY IDSEPE").Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)).ToArray()
        ' Ids start at 1 in the emptied table, and each row has its own worker's month.
        Assert.Equal({"1|94060000A|03|2031", "2|94060001B|04|2031"}, todas())
        ' A cancelled dialog ends quietly, and a reply that cannot be read says so: neither is reported as processed.
        Using f As New ControlEnvioSEPE, m As New Mensajes, d = AbrirArchivo(Nothing)
            f.Show()
            Pulsar(f.PictureBox1)
            Assert.Empty(m.Textos)
            Assert.Same(Cursors.Default, f.Cursor)
        End Using
        ' "dos" is not a number, so the reply cannot be read.
        IO.File.WriteAllText(xml, recibido(datos("94060000A"), "dos"))
        Using f As New ControlEnvioSEPE, m As New Mensajes, d = AbrirArchivo(xml)
            f.Show()
            Pulsar(f.PictureBox1)
            Assert.StartsWith("No se ha podido procesar el archivo", m.Textos.Single())
            Assert.Same(Cursors.Default, f.Cursor)
        End Using
        ' The table is unchanged after both the cancelled and the unreadable runs.
        Assert.Equal({"1|94060000A|03|2031", "2|94060001B|04|2031"}, todas())
    End Sub

    <Fact>
    Public Sub BuscarLibresDelMenuBuscaPorLasFechasClienteYCategoriaDeLaPantalla()
        ' The day asked for is 12 days ahead, so the shifts 40 and 39 days before it are in the
        ' past.
        Dim dia = Date.Today.AddDays(12)
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE) VALUES ('1', '1', 94560, 'CLI LIBRES P4')")
        Entorno.Ejecutar("no3001", "INSERT INTO catego (cacodigo, canombre) VALUES (9456, 'AYUDANTE LIBRES P4')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO EnlaceDptoCat (IDCATEGORIA, iddpto) VALUES (9456, 2)")
        For Each id In {940560, 940561}
            Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trnombrecompleto, trempresa, trcentro, trfijodiscontinuo, trnumss) VALUES (@id, 'LIBRES P4', '1', '1', 'S', @id)", "@id", id)
            Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, cttrabajador, ctfechaini, ctfechafinprev) VALUES (@id, 1, 1, @id, @d, @d)", "@id", id, "@d", dia.AddDays(-60))
        Next
        ' Two past shifts each for the client and category; 940561 already works on the day asked for.
        For Each r In {({940560, -40}), ({940560, -39}), ({940561, -40}), ({940561, -39}), ({940561, 0})}
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (IDTRABAJADOR, TRABAJADOR, EMPRESA, CENTRO, FECHAINICIO, FECHAFIN, TIPOCONTRATO, IDCLIENTE, IDCATEGORIA, IDDPTO) VALUES (@id, 'LIBRES P4', '1', '1', @d, @d, 'DIARIO DE CONTRATO', 94560, 9456, 2)",
                             "@id", r(0), "@d", dia.AddDays(r(1)))
        Next
        ' Nothing handed over by presenciassincontrato's selection, as when the menu opens the screen.
        AsignacionVariables.finiTraMensual = ""
        AsignacionVariables.CliTraMensual = ""
        AsignacionVariables.CatTraMensual = ""
        Using f As New BuscarTrabajadorV2, m As New Mensajes
            f.Show()
            Pulsar(f.PictureBox2BTLIB)
            ' With nothing handed over and nothing chosen, the search asks for client and
            ' category.
            Assert.Equal({"Selecciona el cliente y la categoría"}, m.Textos.ToArray())
            f.DateTimePicker1BTLIB.Value = dia
            f.DateTimePicker2BTLIB.Value = dia
            f.ComboBoxClienteBTLIB.SelectedIndex = f.ComboBoxClienteBTLIB.FindStringExact("CLI LIBRES P4")
            f.ComboBoxCategoriaBTLIB.SelectedIndex = f.ComboBoxCategoriaBTLIB.FindStringExact("AYUDANTE LIBRES P4")
            Pulsar(f.PictureBox2BTLIB)
            ' Only 940560 is free; 940561 already has a shift on the day.
            Assert.Equal({"940560"}, f.DataGridView1BTLIB.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub BuscarLibresSinSoloFijosDiscontinuosListaTambienLosDemas()
        ' The day asked for is 14 days ahead, so the shifts 40 and 39 days before it are in the
        ' past.
        Dim dia = Date.Today.AddDays(14)
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE) VALUES ('1', '1', 94580, 'CLI FIJOS P4')")
        Entorno.Ejecutar("no3001", "INSERT INTO catego (cacodigo, canombre) VALUES (9458, 'AYUDANTE FIJOS P4')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO EnlaceDptoCat (IDCATEGORIA, iddpto) VALUES (9458, 3)")
        ' 940580 is fijo discontinuo, 940581 is not; both have two past shifts for the client and category.
        For Each t In {({"940580", "S"}), ({"940581", "N"})}
            Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trnombrecompleto, trempresa, trcentro, trfijodiscontinuo, trnumss) VALUES (@id, 'FIJOS P4', '1', '1', @fd, @id)", "@id", t(0), "@fd", t(1))
            Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, cttrabajador, ctfechaini, ctfechafinprev) VALUES (@id, 1, 1, @id, @d, @d)", "@id", t(0), "@d", dia.AddDays(-60))
            For Each n In {-40, -39}
                Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (IDTRABAJADOR, TRABAJADOR, EMPRESA, CENTRO, FECHAINICIO, FECHAFIN, TIPOCONTRATO, IDCLIENTE, IDCATEGORIA, IDDPTO) VALUES (@id, 'FIJOS P4', '1', '1', @d, @d, 'DIARIO DE CONTRATO', 94580, 9458, 3)",
                                 "@id", t(0), "@d", dia.AddDays(n))
            Next
        Next
        AsignacionVariables.finiTraMensual = ""
        AsignacionVariables.CliTraMensual = ""
        AsignacionVariables.CatTraMensual = ""
        Using f As New BuscarTrabajadorV2
            f.Show()
            f.DateTimePicker1BTLIB.Value = dia
            f.DateTimePicker2BTLIB.Value = dia
            f.ComboBoxClienteBTLIB.SelectedIndex = f.ComboBoxClienteBTLIB.FindStringExact("CLI FIJOS P4")
            f.ComboBoxCategoriaBTLIB.SelectedIndex = f.ComboBoxCategoriaBTLIB.FindStringExact("AYUDANTE FIJOS P4")
            ' Clearing CheckBox1fd lists the worker who is not fixed-discontinuous as well.
            f.CheckBox1fd.Checked = False
            Pulsar(f.PictureBox2BTLIB)
            ' Sorted so the comparison does not depend on grid order.
            Assert.Equal({"940580", "940581"}, f.DataGridView1BTLIB.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)).OrderBy(Function(x) x).ToArray())
        End Using
    End Sub

    ''' <summary>
    ''' DETALLEEVALUA is emptied, so the new detail is the first one in the table.
    ''' </summary>
    <Fact>
    Public Sub ComentarioSeAnadeAunqueNoHayaDetallesPrevios()
        Trabajador(940004, "ARANA P4 PRIMER COMENTARIO", numss:="289999000004")
        Entorno.Ejecutar("no3001", "INSERT INTO parametros (parcodigo, parvalor, parnombre) VALUES ('TOBS', '9', 'ACTITUD P4')")
        Entorno.Ejecutar("PRIVAVIA", "DELETE FROM DETALLEEVALUA")
        AsignacionVariables.NumSS = "289999000004"
        AsignacionVariables.emp = "1"
        AsignacionVariables.CodigoSYDANIA = "940004"
        Using f As New ComentariosTrabajador, m As New Mensajes
            f.Show()
            f.TextBox8.Text = "Primer comentario P4"
            f.ComboBox1.SelectedIndex = -1
            f.ComboBox1.SelectedIndex = 0
            f.Button2.PerformClick()
            Assert.Equal({"Comentario añadido con exito"}, m.Textos.ToArray())
            Assert.Equal("Primer comentario P4", f.DataGridCom1.Rows.Cast(Of DataGridViewRow).Single().Cells(4).Value)
        End Using
        ' In the emptied table the first detail gets id 1.
        Assert.Equal(1, CInt(Entorno.Ejecutar("PRIVAVIA", "SELECT IDDETALLEEVALUA FROM DETALLEEVALUA WHERE IDTRABAJADOR = 940004").Rows(0)(0)))
    End Sub

    ''' <summary>
    ''' The worker code is empty, so the comment has no worker.
    ''' </summary>
    <Fact>
    Public Sub ComentarioSinTrabajadorNoSeEscribe()
        Entorno.Ejecutar("no3001", "INSERT INTO parametros (parcodigo, parvalor, parnombre) VALUES ('TOBS', '8', 'TRATO P4')")
        AsignacionVariables.CodigoSYDANIA = ""
        Using f As New ComentariosTrabajador, m As New Mensajes
            f.Show()
            f.TextBox8.Text = "Sin trabajador P4"
            f.ComboBox1.SelectedIndex = -1
            f.ComboBox1.SelectedIndex = 0
            f.Button2.PerformClick()
            Assert.Equal({"Selecciona un trabajador"}, m.Textos.ToArray())
        End Using
        ' Nothing is written to evalua.
        Assert.Equal(0, Entorno.Ejecutar("no3001", "SELECT * FROM evalua WHERE evcomentario = 'Sin trabajador P4'").Rows.Count)
    End Sub

    <Fact>
    Public Sub ControlFaltaSYDANIAListaLoQueNoTieneSuTrabajadorEnSYDANIA()
        Trabajador(940570, "ESTA EN SYDANIA P4")
        ' 94571's worker is missing, 94572 is cancelled, 94573's worker is in SYDANIA for another company only.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (ID, EMPRESA, IDTRABAJADOR, FECHAINICIO, ESTADO) VALUES (94570, '1', 940570, '2033-02-01 09:00', NULL), (94571, '1', 940571, '2033-02-12 09:00', NULL), (94572, '1', 940572, '2033-02-12 09:00', 'C'), (94573, '3', 940570, '2033-02-05 09:00', NULL), (94574, '1', 940574, '2033-02-13 09:00', NULL)")
        Using f As New ControlFaltaSYDANIA
            f.Show()
            f.DateTimePicker1.Value = New Date(2033, 2, 1)
            f.DateTimePicker2.Value = New Date(2033, 2, 12)
            f.Button1.PerformClick()
            ' Listed are 94573 (company 3, where the worker is not) and 94571 (worker missing), in
            ' date order. 94570, the cancelled 94572 and 94574, a day after the range, are not
            ' listed.
            Assert.Equal({"94573", "94571"}, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("ID").Value)).ToArray())
            Assert.Equal("2", f.Label4.Text)
        End Using
    End Sub

    ''' <summary>
    ''' Two shifts with different categories on consecutive days.
    ''' </summary>
    <Fact>
    Public Sub HorasRestantesDaAElegirLasCategoriasDelDia()
        For Each r In {({"940360", "COCINERO P4", "2031-06-11"}), ({"940361", "MAITRE P4", "2031-06-12"})}
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (IDTRABAJADOR, TRABAJADOR, CATEGORIA, IDCLIENTE, EMPRESA, CENTRO, FECHAINICIO, FECHAFIN, TIPOCONTRATO) VALUES (@id, 'CATEGORIAS P4', @c, '94360', '1', '1', @d, @d, 'DIARIO DE CONTRATO')",
                             "@id", r(0), "@c", r(1), "@d", r(2))
        Next
        Using f As New HorasRestantes
            f.Show()
            f.ComboBox5.SelectedItem = "Madrid"
            f.TextBox11.Text = "94360"
            f.DateTimePicker1.Value = New Date(2031, 6, 11)
            f.Button3.PerformClick()
            Dim lista = Application.OpenForms.OfType(Of SeleccionarCategoria)().Single()
            ' Only the category of the chosen day is offered.
            Assert.Equal({"COCINERO P4"}, lista.ListBox1.Items.Cast(Of DataRowView).Select(Function(r) CStr(r("CATEGORIA"))).ToArray())
            ' The list is not covered by the Using, so it is closed explicitly.
            lista.Close()
        End Using
    End Sub

    ''' <summary>
    ''' The origin line is on subclient 2, and the ETT client's first subclient is 3.
    ''' </summary>
    <Fact>
    Public Sub CopiarUnitariosUsaElPrimerSubclienteDeCadaLista()
        Entorno.Ejecutar("no3001", "INSERT INTO valuni (vucodigo, vunombre) VALUES (936, 'SUITE G1')")
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE, CLBLOQUEADO) VALUES (6, 1, 36100, 'CLI ORIGEN G1', 'N'), (1, 1, 36101, 'CLI ETT G1', 'N')")
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclempresa, cclcentro, cclcodigo, cclcentrocliente, CCLNOMBRE) VALUES (6, 1, 36100, 2, 'SUB ORIGEN G1'), (1, 1, 36101, 3, 'SUB ETT G1')")
        Entorno.Ejecutar("no3001", "INSERT INTO ucentr (utempresa, utcentro, utcliente, utcencli, utcategoria, uttiposal, utunitario, utfinicio, utvalor, utporinc, utporindemn) VALUES (6, 1, 36100, 2, 3610, 1, 936, '2031-01-01', 10, 1, 1)")
        Using f As New Copiarunitarios, m As New Mensajes With {.Respuesta = DialogResult.Yes}
            f.Show()
            f.TextBox11VERF.Text = "36100"
            Tecla(f.TextBox11VERF, ChrW(13))
            Pulsar(f.PictureBox2CCF)
            Assert.Equal("1", f.LabelBase.Text)
            f.DataGridViewBase.Rows(0).Cells("Sel").Value = True
            f.TextBox2.Text = "36101"
            Tecla(f.TextBox2, ChrW(13))
            Pulsar(f.PictureBox4)
        End Using
        ' The copied line takes subclient 3.
        Assert.Equal({"3"}, Entorno.Ejecutar("no3001", "SELECT utcencli FROM ucentr WHERE utcliente = '36101'").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString()).ToArray())
    End Sub

    <Fact>
    Public Sub DiasCotizadosDesdeHastaCuentaElContratoQueCubreTodoElRango()
        ' The contract starts before desde and ends after hasta.
        Trabajador(36700, "COTIZA G7 TODO EL RANGO")
        Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, ctcliente, cttrabajador, cttipcon, ctfechaini, ctfechafinprev) VALUES (36700, 1, 1, 36700, 36700, 300, @ini, @fin)", "@ini", New Date(2024, 12, 1), "@fin", New Date(2026, 1, 31))
        Using f As New DiasCotizadosDesdeHasta, m As New Mensajes
            f.Show()
            f.ComboBoxdelcz.Text = "Madrid"
            f.TextBox1VPETTcz.Text = "36700"
            f.CheckBoxvtotz.Checked = True
            f.TextBoxdctipcont.Text = "300"
            f.DateTimePickerfechah.Value = New Date(2025, 12, 15)
            f.DateTimePickerfechaD.Value = New Date(2025, 1, 1)
            f.Buttonbusdias.PerformClick()
            Assert.Empty(m.Textos)
            Dim r = f.DataGridViewctfinal.Rows(0)
            ' 1 January to 15 December is 334 + 15 = 349 days.
            Assert.Equal("36700|349|0", r.Cells(3).Value & "|" & r.Cells(6).Value & "|" & r.Cells(8).Value)
        End Using
    End Sub

    <Fact>
    Public Sub DiasCotizadosDesdeHastaCuentaATodosLosFijosDiscontinuosSusDias()
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trnombrecompleto, trempresa, trcentro, trfijodiscontinuo, trcodigo) VALUES (36701, 'FIJA G7 UNO', '1', '1', 'S', 36701), (36702, 'FIJA G7 DOS', '1', '1', 'S', 36702)")
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE) VALUES (1, 1, 36701, 'CLI FIJA G7')")
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclempresa, cclcentro, cclcodigo, cclcentrocliente, CCLNOMBRE, cclnumss) VALUES (1, 1, 36701, 1, 'SUB FIJA G7', '28367')")
        ' The second worker's first contract starts inside the first worker's last one.
        Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, ctcliente, cttrabajador, cttipcon, ctfechaini, ctfechafinprev) VALUES (36701, 1, 1, 999999, 36701, 300, '2025-01-01', NULL), (36702, 1, 1, 36701, 36701, 300, '2025-02-01', '2025-02-10'), (36703, 1, 1, 999999, 36702, 300, '2025-01-01', NULL), (36704, 1, 1, 36701, 36702, 300, '2025-02-05', '2025-02-08'), (36705, 1, 1, 36701, 36702, 399, '2025-03-01', '2025-03-05')")
        Using f As New DiasCotizadosDesdeHasta, m As New Mensajes
            f.Show()
            f.CheckBoxvtotz.Checked = False
            f.CheckBoxtodostra.Checked = True
            f.DateTimePickerfechah.Value = New Date(2025, 12, 31)
            f.DateTimePickerfechaD.Value = New Date(2025, 1, 1)
            f.Buttonbusdias.PerformClick()
            Dim filas = f.DataGridViewctfinal.Rows.Cast(Of DataGridViewRow).Where(Function(r) {"36701", "36702"}.Contains(CStr(r.Cells(3).Value)))
            ' 36701 gets 10 days. 36702 gets 4 days (5–8 February) + 5 days (1–5 March) = 9.
            Assert.Equal({"36701|10|0", "36702|9|0"}, filas.Select(Function(r) r.Cells(3).Value & "|" & r.Cells(6).Value & "|" & r.Cells(8).Value).ToArray())
        End Using
    End Sub

    ''' <summary>
    ''' Two subclients, with the unit line on subclient 2.
    ''' </summary>
    <Fact>
    Public Sub PropagarUcentroListaLosUnitariosDelPrimerSubcliente()
        Entorno.Ejecutar("no3001", "INSERT INTO valuni (vucodigo, vunombre) VALUES (938, 'SUITE HO')")
        Entorno.Ejecutar("no3001", "INSERT INTO catego (cacodigo, canombre) VALUES (36190, 'PROPAGA HO CAT')")
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE, CLBLOQUEADO) VALUES (1, 1, 36190, 'CLI PROPAGA HO', 'N')")
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclempresa, cclcentro, cclcodigo, cclcentrocliente, CCLNOMBRE) VALUES (1, 1, 36190, 2, 'SUB DOS HO'), (1, 1, 36190, 3, 'SUB TRES HO')")
        Entorno.Ejecutar("no3001", "INSERT INTO ucentr (utempresa, utcentro, utcliente, utcencli, utcategoria, uttiposal, utunitario, utfinicio, utvalor, utporinc, utporindemn) VALUES (1, 1, 36190, 2, 36190, 1, 938, '2031-01-01', 10, 1, 1)")
        Using f As New PropagarUcentro, m As New Mensajes
            f.Show()
            f.TextBox11VERF.Text = "36190"
            Tecla(f.TextBox11VERF, ChrW(13))
            Pulsar(f.PictureBox2CCF)
            Assert.Equal("1", f.LabelAsig2.Text)
        End Using
    End Sub

    ''' <summary>
    ''' Two clients with the same name prefix, each with one shift whose worker id equals the client
    ''' code.
    ''' </summary>
    <Fact>
    Public Sub HorasRestantesBuscaEnElClienteElegidoConElTeclado()
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE, CLBLOQUEADO) VALUES (1, 1, 38406, 'CLI G4 TECLA UNO', 'N'), (1, 1, 38407, 'CLI G4 TECLA DOS', 'N')")
        For Each c In {"38406", "38407"}
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (IDTRABAJADOR, TRABAJADOR, CATEGORIA, CLIENTE, IDCLIENTE, EMPRESA, CENTRO, FECHAINICIO, FECHAFIN, TIPOCONTRATO, DEPARTAMENTO, HORAS2) VALUES (@id, 'TECLA G4 ' + @id, 'CAMARERO', 'CLI G4', @id, '1', '1', '2034-06-05', '2034-06-05', 'DIARIO DE CONTRATO', 'Restauracion', 4)", "@id", c)
        Next
        AsignacionVariables.cadenaUbicaciones = ""
        Using f As New HorasRestantes
            f.Show()
            f.ComboBox6.SelectedItem = "Restauracion"
            f.ComboBox5.SelectedItem = "Madrid"
            f.DateTimePicker1.Value = New Date(2034, 6, 5)
            f.TextBox8.Text = "CLI G4 TECLA"
            f.ListBox3.SelectedValue = 38406
            ' Enter on the list picks client 38406.
            Tecla(f.ListBox3, ChrW(13))
            f.Button1.PerformClick()
            ' Cell 0 is the worker id, which equals the client code here.
            Assert.Equal({"38406"}, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToArray())
        End Using
    End Sub

    ''' <summary>
    ''' No client matches the typed name, so the list is empty.
    ''' </summary>
    <Fact>
    Public Sub HorasRestantesNoFallaAlPulsarLaListaVacia()
        Using f As New HorasRestantes
            f.Show()
            f.ComboBox5.SelectedItem = "Madrid"
            f.TextBox8.Text = "CLI G4 QUE NO EXISTE"
            Pulsar(f.ListBox3)
            ' The code box stays empty and the click raises no exception.
            Assert.Equal("", f.TextBox11.Text)
        End Using
    End Sub

    <Fact>
    Public Sub InformacionLimpiarBorraElCorreoYBuscaPorNombre()
        Trabajador(38601, "CORREO G6 UNO")
        Trabajador(38602, "NOMBRE G6 DOS")
        Entorno.Ejecutar("no3001", "UPDATE trabajador SET tremail = 'uno.g6@example.com' WHERE trtrabajador = 38601")
        Using f As New INFORMACION
            f.Show()
            f.TextBox8.Text = "uno.g6@example.com"
            f.Button1.PerformClick()
            ' Button2 clears the mail box before the name search.
            f.Button2.PerformClick()
            f.TextBox1.Text = "NOMBRE G6 DOS"
            f.Button1.PerformClick()
            Assert.Equal({"NOMBRE G6 DOS"}, f.DataGridView1INF.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub InformacionNoDaNumeroAlTrabajadorQueNoEstaEnLaEmpresa1()
        Trabajador(38603, "SOLO ALD G6", empresa:="5", numss:="386000000003")
        Using f As New INFORMACION, m As New Mensajes With {.Respuesta = DialogResult.Yes}
            f.Show()
            AsignacionVariables.NumSS = "386000000003"
            AsignacionVariables.TRABAJADOR = "SOLO ALD G6"
            For Each b In {f.Button10, f.Button9, f.Button11, f.Button20}
                b.PerformClick()
            Next
            ' AL DETALLE (Button9) finds the worker already in company 5; the other three copy nothing.
            Assert.Equal(3, m.Textos.Where(Function(t) t.StartsWith("Se va pasar")).Count())
            Assert.DoesNotContain(m.Textos, Function(t) t.Contains("SE LE HA ASIGNADO"))
        End Using
        ' Still only the original row for that social security number, so nothing was copied.
        Assert.Equal(1, Entorno.Ejecutar("no3001", "SELECT trempresa FROM trabajador WHERE trnumss = '386000000003'").Rows.Count)
    End Sub

    ''' <summary>
    ''' The exit time has a half second.
    ''' </summary>
    <Fact>
    Public Sub ModificarHorasConservaLasFraccionesDeSegundo()
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, IDTRABAJADOR, EMPRESA, CENTRO, FECHAINICIO) VALUES (38600, 38604, '1', '1', '2031-10-06')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO FIRMAS (IDPEDIDO, tipo, FECHA, HORAREAL) VALUES ('38600', 'Salida', '2031-10-06 18:00', '2031-10-06 18:03:27.500')")
        Using f As New ModificarHoras, m As New Mensajes
            f.Show()
            Dim hoja As New DataTable
            For Each c In {"EMPRESA", "CENTRO", "IDTRABAJADOR", "HORANUEVAE", "HORANUEVAS"}
                hoja.Columns.Add(c)
            Next
            hoja.Columns.Add("FECHA", GetType(Date))
            hoja.Columns.Add("HORANUEVAE_TS", GetType(TimeSpan))
            hoja.Columns.Add("HORANUEVAS_TS", GetType(TimeSpan))
            hoja.Rows.Add("1", "1", "38604", Nothing, "17:55", New Date(2031, 10, 6), DBNull.Value, New TimeSpan(17, 55, 0))
            ' SetValue replaces the form's table with this one.
            GetType(ModificarHoras).GetField("dtExcel", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(f, hoja)
            f.btnUpdate.PerformClick()
        End Using
        ' The half second is kept: 17:55:27.500.
        Assert.Equal(New TimeSpan(0, 17, 55, 27, 500), CDate(Entorno.Ejecutar("PRIVAVIA", "SELECT HORAREAL FROM FIRMAS WHERE IDPEDIDO = '38600'").Rows(0)(0)).TimeOfDay)
    End Sub

    <Fact>
    Public Sub PonerParcialidadNoDuplicaHorasNiContratosYRecortaAlMesAlOrdenar()
        For Each id In {40301, 40302, 40303}
            Trabajador(id, "PARCIAL G3 " & id)
        Next
        ' An entry (type 75) with no other contract to merge into, a department 3 request that has a PISOS row, and a contract longer than the month.
        Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, ctcliente, cttrabajador, cttipcon, cthorassemana, ctfechaini, ctfechafinprev) VALUES (40301, 1, 1, 40300, 40301, 75, 20, '2031-08-01', '2031-08-07'), (40302, 1, 1, 40300, 40302, 401, 20, '2031-08-01', '2031-08-07'), (40303, 1, 1, 40300, 40303, 401, 20, '2031-07-01', '2031-09-30')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, CONTRATO, IDTRABAJADOR, IDCLIENTE, EMPRESA, CENTRO, FECHAINICIO, TIPOCONTRATO, PARTEOK, IDDPTO, HORAS2) VALUES (40301, '40301', 40301, '40300', '1', '1', '2031-08-02', 'DIARIO DE CONTRATO', 'S', 1, 10), (40302, '40302', 40302, '40300', '1', '1', '2031-08-02', 'DIARIO DE CONTRATO', 'S', 3, 5), (40303, '40303', 40303, '40300', '1', '1', '2031-08-02', 'DIARIO DE CONTRATO', 'S', 1, 62)")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO pisos (IDPETICION, IDLABOR, HORASTOTAL) VALUES (40302, 700, 8)")
        Using f As New PonerParcialidad, m As New Mensajes
            f.Show()
            f.ComboBox2del.Text = "Madrid"
            f.ComboBox7mes.Text = "AGOSTO"
            f.ComboBox5ano.Text = "2031"
            f.CheckBox1.Checked = True
            Pulsar(f.PictureBox1bus)
            Dim horas = Function() String.Join(",", f.DataGridView199pp.Rows.Cast(Of DataGridViewRow).Where(Function(r) {"40301", "40302", "40303"}.Contains(CStr(r.Cells("CTCONTRATO").Value))).
                Select(Function(r) r.Cells("CTCONTRATO").Value & "=" & CDec(r.Cells("horas").Value).ToString("0.##") & "/" & CDec(r.Cells("horas3").Value).ToString("0.##")))
            ' horas3 is consistent with horas × 7 / days in the month. 40301 and 40302 run 7 days,
            ' so 10 and 8 stay. 40303 covers all 31 days of August: 62 × 7 / 31 = 14. 40302 uses
            ' the PISOS 8, not its part's 5.
            Assert.Equal("40301=10/10,40302=8/8,40303=62/14", horas())
            ' Sorting by a column header does not change the values.
            GetType(DataGridView).GetMethod("OnColumnHeaderMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.DataGridView199pp, {New DataGridViewCellMouseEventArgs(3, -1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))})
            Assert.Equal("40301=10/10,40302=8/8,40303=62/14", horas())
        End Using
    End Sub

    <Fact>
    Public Sub TrabajadoresBajaMuestraHorecaYServiciosInternos()
        Trabajador(40330, "BAJA G3 HORECA", empresa:="9", centro:="8")
        Trabajador(40331, "BAJA G3 INTERNO", empresa:="3", centro:="99")
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE) VALUES (9, 8, 40330, 'CLI BAJA G3'), (3, 99, 40330, 'CLI BAJA G3')")
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclempresa, cclcentro, cclcodigo, cclcentrocliente, CCLNOMBRE) VALUES (9, 8, 40330, 1, 'SUB BAJA G3'), (3, 99, 40330, 1, 'SUB BAJA G3')")
        Entorno.Ejecutar("no3001", "INSERT INTO tipoco (tocodigo, tonombre) VALUES (40330, 'ENFERMEDAD G3')")
        Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, ctcliente, ctcencli, cttrabajador, ctfechaini) VALUES (40330, 9, 8, 40330, 1, 40330, '2031-01-01'), (40331, 3, 99, 40330, 1, 40331, '2031-01-01')")
        Entorno.Ejecutar("no3001", "INSERT INTO varilt (viempresa, vicentro, vicontrato, vitrabajador, vitipoco, vifinicio) VALUES (9, 8, 40330, 40330, 40330, '2031-02-01'), (3, 99, 40331, 40331, 40330, '2031-02-01')")
        Using f As New TrabajadoresBaja
            f.Show()
            Dim filas = Function() String.Join(",", f.DataGridViewtracurb.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value & "|" & r.Cells(1).Value))
            f.ComboBox4empcub.SelectedItem = "HORECA"
            f.TextBox1VPETTacb.Text = "40330"
            f.Button1VPETT.PerformClick()
            ' Company 9, centre 8 is shown as "HOR" and "Barcelona".
            Assert.Equal("HOR|Barcelona", filas())
            f.ComboBox4empcub.SelectedItem = "OUTSOURCING"
            f.ComboBoxcentcub.SelectedItem = "Servicios internos"
            f.TextBox1VPETTacb.Text = "40331"
            f.Button1VPETT.PerformClick()
            ' Company 3, centre 99 is shown as "OUT" and "Servicios internos".
            Assert.Equal("OUT|Servicios internos", filas())
        End Using
    End Sub

    ''' <summary>
    ''' Controls.Find by name is used because the two forms share only the Form type.
    ''' </summary>
    <Fact>
    Public Sub PonTrabajadorDobleClicSinSeleccionNoHaceNada()
        For Each forma As Form In {New PonTrabajadorPC, New PonTrabajadorSinContrato}
            Using f = forma, m As New Mensajes
                f.Show()
                ' With no item selected, the double click does nothing.
                GetType(Control).GetMethod("OnDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.Controls.Find("ListBox1", True)(0), {EventArgs.Empty})
                Assert.Empty(m.Textos)
                Assert.True(f.Visible)
            End Using
        Next
    End Sub

    <Fact>
    Public Sub PropagarUcentroNoCambiaDeClienteAlEscribirEnElNombre()
        Entorno.Ejecutar("no3001", "INSERT INTO valuni (vucodigo, vunombre) VALUES (943, 'TERRAZA G3')")
        Entorno.Ejecutar("no3001", "INSERT INTO catego (cacodigo, canombre) VALUES (40320, 'PROPAGA G3 CAT')")
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE, CLBLOQUEADO) VALUES (1, 1, 40320, 'ZZ PROPAGA G3', 'N'), (1, 1, 40321, 'AA ZZ PROPAGA G3', 'N')")
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclempresa, cclcentro, cclcodigo, cclcentrocliente, CCLNOMBRE) VALUES (1, 1, 40320, 1, 'SUB PROPAGA G3')")
        Entorno.Ejecutar("no3001", "INSERT INTO ucentr (utempresa, utcentro, utcliente, utcencli, utcategoria, uttiposal, utunitario, utfinicio, utvalor, utporinc, utporindemn) VALUES (1, 1, 40320, 1, 40320, 1, 943, '2031-01-01', 10, 1, 1)")
        Using f As New PropagarUcentro, m As New Mensajes
            f.Show()
            f.TextBox11VERF.Text = "40320"
            Tecla(f.TextBox11VERF, ChrW(13))
            ' The other client's name is typed but not picked: the client stays the one of the code box.
            f.TextBox8VERF.Text = "AA ZZ PROPAGA G3"
            Pulsar(f.PictureBox2CCF)
            ' The client code and count stay those of client 40320.
            Assert.Equal("40320|1", f.TextBox11VERF.Text & "|" & f.LabelAsig2.Text)
        End Using
    End Sub

    <Fact>
    Public Sub CopiarUnitariosNoCambiaDeClienteAlEscribirEnElNombre()
        Entorno.Ejecutar("no3001", "INSERT INTO valuni (vucodigo, vunombre) VALUES (909, 'COPIA P2')")
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE, CLBLOQUEADO) VALUES (6, 1, 40950, 'ZZ COPIA P2', 'N'), (6, 1, 40951, 'AA ZZ COPIA P2', 'N')")
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclempresa, cclcentro, cclcodigo, cclcentrocliente, CCLNOMBRE) VALUES (6, 1, 40950, 1, 'SUB COPIA P2')")
        Entorno.Ejecutar("no3001", "INSERT INTO ucentr (utempresa, utcentro, utcliente, utcencli, utcategoria, uttiposal, utunitario, utfinicio, utvalor) VALUES (6, 1, 40950, 1, 40950, 1, 909, '2031-01-01', 10)")
        Using f As New Copiarunitarios, m As New Mensajes
            f.Show()
            f.TextBox11VERF.Text = "40950"
            Tecla(f.TextBox11VERF, ChrW(13))
            ' The other client's name is typed but not picked: the client stays the one of the code box.
            f.TextBox8VERF.Text = "AA ZZ COPIA P2"
            Pulsar(f.PictureBox2CCF)
            ' The client code and count stay those of client 40950.
            Assert.Equal("40950|1", f.TextBox11VERF.Text & "|" & f.LabelBase.Text)
        End Using
    End Sub
End Class
