' Drives the training, course-assignment and candidate screens through their real controls and
' checks what lands in the PRIVAVIA and no3001 catalogs and in the requests recorded by the shared
' Servicios fixture. Each test seeds rows with Entorno.Ejecutar, then reaches a screen in one of
' two ways: it clicks an MDIMenu item through Abrir, or it builds the form directly after setting
' AsignacionVariables. It then fills controls and raises clicks through Pulsar or PerformClick.
' Messages shown meanwhile are read from a Mensajes scope, and handlers that await work are polled
' to completion with Esperar. Seeded rows carry suffixes such as P5, G4 or G8 and high ids, so the
' queries pick out only rows the test itself made.
Imports System.IO
Imports System.Reflection
Imports BelteLio

''' <summary>P5: training, courses and candidates (EDUCA, PRL).</summary>
Public Class P5Tests
    Implements IDisposable, IClassFixture(Of Servicios)
    ''' <summary>
    ''' The main window every screen is opened from; Abrir looks up its menu items and reads the
    ''' opened form from its PanelContenedor.
    ''' </summary>
    Private ReadOnly menu As MDIMenu
    ''' <summary>
    ''' The one Servicios instance xUnit shares across all tests of the class through IClassFixture;
    ''' the online tests read the requests it has recorded, by endpoint name.
    ''' </summary>
    Private ReadOnly servicios As Servicios

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts with its own shown MDIMenu,
    ''' created only after Entorno.Preparar has run.
    ''' </summary>
    Public Sub New(servicios As Servicios)
        Me.servicios = servicios
        Entorno.Preparar()
        menu = New MDIMenu
        menu.Show()
    End Sub

    ''' <summary>
    ''' Disposing the menu at the end of each test also disposes the screens placed in its panel, so
    ''' no form is carried into the next test.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        menu.Dispose()
    End Sub

    ''' <summary>Clicks the MDIMenu item and returns the screen it opened in PanelContenedor.</summary>
    Private Function Abrir(Of T As Form)(item As String) As T
        ' Reflection with both Public and NonPublic flags reaches the menu item whatever its
        ' access; a wrong item name makes GetProperty return Nothing, and the call then fails with
        ' NullReferenceException before any click.
        CType(menu.GetType().GetProperty(item, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(menu), ToolStripMenuItem).PerformClick()
        ' Single fails the test when the click opened no form of type T in the panel, or when more
        ' than one is there.
        Return menu.PanelContenedor.Controls.OfType(Of T)().Single()
    End Function

    ''' <summary>Raises the Click of a PictureBox or Label, whose handlers are private.</summary>
    Private Shared Sub Pulsar(c As Control)
        ' PictureBox and Label have no PerformClick, so the protected Control.OnClick is invoked
        ' by reflection; it raises the Click event the screen's handlers listen to.
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {EventArgs.Empty})
        ' DoEvents processes the messages the handler left queued before the test reads results;
        ' handlers whose awaits outlast this are waited for with Esperar.
        Application.DoEvents()
    End Sub

    ''' <summary>Lets an Async handler run on (its awaits resume through the message loop) until hecho holds.</summary>
    Private Shared Sub Esperar(hecho As Func(Of Boolean))
        ' The deadline bounds the wait at 30 seconds, so a handler that never finishes fails the
        ' test instead of hanging it.
        Dim limite = Date.Now.AddSeconds(30)
        Do Until hecho() OrElse Date.Now > limite
            ' Pumping messages is what lets the handler's awaits resume on the UI thread; the 20
            ' ms sleep keeps the loop from spinning.
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        ' hecho is evaluated once more after the loop, so a condition met right at the deadline
        ' still passes, and only a real timeout fails with this text.
        Assert.True(hecho(), "the job did not finish")
    End Sub

    ''' <summary>
    ''' Returns the first column of the first row, or Nothing when the query yields no rows; a NULL
    ''' column gives DBNull instead, which lets tests tell a missing row (Assert.Null) from a
    ''' cleared column (Assert.IsType DBNull). The trailing arguments go to Entorno.Ejecutar as
    ''' alternating parameter names and values.
    ''' </summary>
    Private Shared Function Valor(catalogo As String, sql As String, ParamArray p() As Object) As Object
        Dim t = Entorno.Ejecutar(catalogo, sql, p)
        Return If(t.Rows.Count = 0, Nothing, t.Rows(0)(0))
    End Function

    <Fact>
    Public Sub ProfesoresAñadeElProfesorConElIdSiguienteAunqueLosIdsPasenDeNueve()
        ' Ids 9 and 10 make the highest id two digits; the new teacher must get one past the
        ' numeric maximum, e.g. 11 when 10 is the highest.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO PROFESORES (profid, PROFNOMBRE, PROAPELLIDOS) VALUES (9, 'Nueve', 'P5'), (10, 'Diez', 'P5')")
        Dim f = Abrir(Of Profesores)("ControlProfesoresToolStripMenuItem")
        f.TextBox1nculp.Text = "Lucia" : f.TextBox5nculp.Text = "Ramos P5" : f.TextBox3nculp.Text = "600000000"
        f.TextBox4nculp.Text = "Formacion" : f.TextBox2nculp.Text = "lucia@example.com"
        Pulsar(f.PictureBox1prof)
        Dim nuevo = CInt(Valor("PRIVAVIA", "SELECT profid FROM PROFESORES WHERE PROAPELLIDOS = 'Ramos P5'"))
        ' The expected id is computed from every row except the new one, so the check holds
        ' whatever teachers earlier tests left behind.
        Assert.Equal(CInt(Valor("PRIVAVIA", "SELECT MAX(profid) FROM PROFESORES WHERE PROAPELLIDOS <> 'Ramos P5'")) + 1, nuevo)
        ' The grid is refreshed by the save, and its column 1 holds the surname.
        Assert.Contains("Ramos P5", f.DataGridView2nculp.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)))
    End Sub

    <Fact>
    Public Sub ProfesoresPidePorOrdenElPrimerCampoVacio()
        Dim f = Abrir(Of Profesores)("ControlProfesoresToolStripMenuItem")
        Using m As New Mensajes
            ' A single space must count as an empty name; with nothing else filled, the first
            ' click must report only the name, the first empty field in the form's order.
            f.TextBox1nculp.Text = " "
            Pulsar(f.PictureBox1prof)
            ' Everything but the email is now filled, so the second click must report the email
            ' and save nothing.
            f.TextBox1nculp.Text = "Ana" : f.TextBox5nculp.Text = "Sin Email P5" : f.TextBox3nculp.Text = "6" : f.TextBox4nculp.Text = "X"
            Pulsar(f.PictureBox1prof)
            ' Exactly one message per click, in this order, shows the checks stop at the first
            ' empty field.
            Assert.Equal({"Pon un nombre", "Pon el email"}, m.Textos.ToArray())
        End Using
        ' No row with this surname shows that neither rejected save wrote anything.
        Assert.Null(Valor("PRIVAVIA", "SELECT profid FROM PROFESORES WHERE PROAPELLIDOS = 'Sin Email P5'"))
    End Sub

    <Fact>
    Public Sub PromocionesYTiposDeCursoSeAñadenConElIdSiguiente()
        ' With type ids 9 and 10 present, the next course-type id must be 11; the promotion is
        ' only checked for having been saved.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO TIPOCURSO (TCID, TCNOMBRE) VALUES (9, 'Tipo nueve P5'), (10, 'Tipo diez P5')")
        Dim p = Abrir(Of promociones)("ControlPromocionesToolStripMenuItem")
        p.TextBox1nculp.Text = "Promo P5"
        Pulsar(p.PictureBox1prof)
        Assert.NotNull(Valor("PRIVAVIA", "SELECT PROID FROM PROMOCIONES WHERE PRONOMBRE = 'Promo P5'"))
        Dim t = Abrir(Of tripocursos)("ControlTipoCursoToolStripMenuItem")
        t.TextBox1nculp.Text = "Tipo once P5"
        Pulsar(t.PictureBox1prof)
        Assert.Equal(11, CInt(Valor("PRIVAVIA", "SELECT TCID FROM TIPOCURSO WHERE TCNOMBRE = 'Tipo once P5'")))
    End Sub

    <Fact>
    Public Sub TiposDeCursoAñadeElPrimeroConLaTablaVacia()
        ' The current rows are kept so the Finally block can restore them; the test needs the
        ' table empty to check the first id.
        Dim antes = Entorno.Ejecutar("PRIVAVIA", "SELECT TCID, TCNOMBRE FROM TIPOCURSO")
        Entorno.Ejecutar("PRIVAVIA", "DELETE FROM TIPOCURSO")
        Try
            Dim t = Abrir(Of tripocursos)("ControlTipoCursoToolStripMenuItem")
            t.TextBox1nculp.Text = "Primer tipo G8"
            Pulsar(t.PictureBox1prof)
            ' With no existing maximum to add to, the first id must start at 1.
            Assert.Equal(1, CInt(Valor("PRIVAVIA", "SELECT TCID FROM TIPOCURSO WHERE TCNOMBRE = 'Primer tipo G8'")))
        Finally
            ' Runs even when the assertion fails: it empties the table again and reinserts every
            ' saved row with its original id and name, so later tests see the same types.
            Entorno.Ejecutar("PRIVAVIA", "DELETE FROM TIPOCURSO")
            For Each r As DataRow In antes.Rows
                Entorno.Ejecutar("PRIVAVIA", "INSERT INTO TIPOCURSO (TCID, TCNOMBRE) VALUES (@i, @n)", "@i", r(0), "@n", r(1))
            Next
        End Try
    End Sub

    <Fact>
    Public Sub NuevoCursoGuardaElCursoConElIdSiguiente()
        ' Courses 9 and 10 push the next id past ten; the check is >= 11 because other tests may
        ' already have added courses with higher ids.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO CURSOS (CUID, CUNOMBRECURSO) VALUES (9, 'Curso nueve P5'), (10, 'Curso diez P5')")
        Dim f = Abrir(Of NuevoCurso)("NuevoCursoToolStripMenuItem1")
        Using m As New Mensajes
            ' The price is typed with a comma as decimal separator and must be stored as 90.5; the
            ' hours come back from CURSOS as the text "40".
            f.TextBox1ncu.Text = "Camareros P5" : f.TextBox2ncu.Text = "90,5" : f.TextBoxhoras.Text = "40" : f.CheckBox2ncu.Checked = False
            Pulsar(f.PictureBox1ncu)
            Assert.Equal("Curso añadido con exito", m.Textos.Last())
        End Using
        Dim fila = Entorno.Ejecutar("PRIVAVIA", "SELECT CUID, CUPRECIO, CUHORASCURSO, CUUSUARIO FROM CURSOS WHERE CUNOMBRECURSO = 'Camareros P5'").Rows(0)
        Assert.True(CInt(fila("CUID")) >= 11)
        Assert.Equal(90.5D, CDec(fila("CUPRECIO")))
        Assert.Equal("40", CStr(fila("CUHORASCURSO")))
    End Sub

    <Fact>
    Public Sub NuevoCursoRechazaSinPrecioSinHorasYFechasAlReves()
        Dim f = Abrir(Of NuevoCurso)("NuevoCursoToolStripMenuItem1")
        Using m As New Mensajes
            ' Only the name is filled and CheckBox2ncu is cleared, so each click must stop at the
            ' next missing item: price, then hours, then dates.
            f.TextBox1ncu.Text = "Mal P5" : f.CheckBox2ncu.Checked = False
            Pulsar(f.PictureBox1ncu)
            f.TextBox2ncu.Text = "10"
            Pulsar(f.PictureBox1ncu)
            f.TextBoxhoras.Text = "5"
            ' The start date is three days after the end date, which the third click must reject.
            f.DateTimePicker1ncu.Value = Date.Today.AddDays(3)
            f.DateTimePicker2ncu.Value = Date.Today
            Pulsar(f.PictureBox1ncu)
            Assert.Equal({"Falta poner el precio", "Falta poner las horas del curso", "Las fechas no estan correctas. revisalas por favor"}, m.Textos.ToArray())
        End Using
        ' After the three rejections the course name never reaches CURSOS.
        Assert.Null(Valor("PRIVAVIA", "SELECT CUID FROM CURSOS WHERE CUNOMBRECURSO = 'Mal P5'"))
    End Sub

    <Fact>
    Public Sub ModificarCursoGuardaNotasYObservacionDelAlumno()
        ' Enrolment 7501 starts with both marks at 0.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO DETALLECURSOS (DCID, DCNOTAP, DCNOTAT) VALUES (7501, 0, 0)")
        ' ModificarCurso is opened as if a row had been picked: datolistcur1 carries DCID 7501,
        ' and datolistcur6 and datolistcur7 carry the marks. Only the first mark is then changed
        ' in the form, so DCNOTAT must keep the 6 from datolistcur7.
        AsignacionVariables.datolistcur1 = "7501" : AsignacionVariables.datolistcur6 = "7.5" : AsignacionVariables.datolistcur7 = "6"
        Using f As New ModificarCurso, m As New Mensajes
            f.Show()
            f.TextBox2VPETTl.Text = "8.5"
            f.TextBox4VPETTl.Text = "Aprobado P5"
            Pulsar(f.PictureBox1VPETTl)
            Assert.Equal({"Modificaciones añadidas con éxito"}, m.Textos.ToArray())
        End Using
        Dim fila = Entorno.Ejecutar("PRIVAVIA", "SELECT DCNOTAP, DCNOTAT, DCOBSERVACION FROM DETALLECURSOS WHERE DCID = 7501").Rows(0)
        Assert.Equal(8.5D, CDec(fila("DCNOTAP")))
        Assert.Equal(6D, CDec(fila("DCNOTAT")))
        Assert.Equal("Aprobado P5", fila("DCOBSERVACION"))
    End Sub

    ''' <summary>Seeds a worker without contract and an in-use course; opens AsignarCursos with both found.</summary>
    Private Function AsignarPreparado(codigo As String, curso As String) As AsignarCursos
        ' The worker goes into no3001 with trtrabajador and trcodigo both set to the code and no
        ' contract row is added, which is why the screen is later searched with CheckBoxsincontra
        ' ticked.
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trempresa, trcentro, trtrabajador, trcodigo, trnombre, trapellido1, trapellido2, trnombrecompleto, trnif, trfechanac, tremail) VALUES ('1', '1', @c, @c, 'Eva', 'Gil', 'Sanz', 'Gil Sanz, Eva', '00000000T', '1990-05-31', '')", "@c", codigo)
        ' The course gets TCPENUSO 0 and TCPCADUCIDAD 365, and its name is "PRL " plus the course
        ' id, the value later asserted in CURSOSPRL and TRAZAS.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO TIPOSCURSOSSHERCO (TCPIDCURSO, TCPNOMBRE, TCPENUSO, TCPCADUCIDAD) VALUES (@c, @n, 0, 365)", "@c", curso, "@n", "PRL " & curso)
        ' Teacher 3 is inserted only if missing, since several tests need it and an earlier one
        ' may have added it.
        Entorno.Ejecutar("PRIVAVIA", "IF NOT EXISTS (SELECT 1 FROM PROFESORES WHERE profid = 3) INSERT INTO PROFESORES (profid, PROFNOMBRE, PROAPELLIDOS) VALUES (3, 'Tres', 'P5')")
        Dim f = Abrir(Of AsignarCursos)("AñadirCursoTrabajadorToolStripMenuItem")
        ' The filters must match the seeded worker for the code search to list him: ETT and Madrid
        ' select his company and centre, and ignoring the category spares him one.
        f.ComboBox4empcu.Text = "ETT"
        f.ComboBoxcentcu.Text = "Madrid"
        f.CheckBoxsincontra.Checked = True
        f.CheckBoxigcatcu.Checked = True
        f.TextBox1VPETTac.Text = codigo
        ' The course grid is already filled when the form opens; Single fails if the seeded course
        ' is absent or listed twice.
        f.DataGridViewaccursos.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("TCPIDCURSO").Value) = curso).Cells("Selpcu2c").Value = True
        ' Ticking row 0 after the search picks the seeded worker, the only one his code returns
        ' (the presential test checks the count is 1).
        f.BtnBuscarCursos.PerformClick()
        f.DataGridViewtracur.Rows(0).Cells("Selpcu").Value = True
        Return f
    End Function

    ''' <summary>Picks the teacher with PROFID 3 in the combo, as a click on his name does.</summary>
    Private Shared Sub Profesor(f As AsignarCursos)
        ' The combo is bound to DataRowViews, so the index is found by PROFID; FindIndex gives -1
        ' when teacher 3 is absent, which leaves no teacher chosen.
        f.ComboBoxprof.SelectedIndex = f.ComboBoxprof.Items.Cast(Of DataRowView).ToList().FindIndex(Function(r) CInt(r("PROFID")) = 3)
    End Sub

    <Fact>
    Public Sub AsignarCursoPresencialGuardaElCursoYLaTraza()
        ' Worker code and course id are the same value here, so the course is named PRL 75101.
        Dim f = AsignarPreparado("75101", "75101")
        Assert.Equal(1, f.DataGridViewtracur.Rows.Count)
        f.CheckBoxpresencial.Checked = True
        Profesor(f)
        f.TextBoxubipre.Text = "Aula 2"
        Using m As New Mensajes
            ' Presential, teacher and location are all set, so one click saves; its single message
            ' starts with the count of registered users.
            Pulsar(f.PictureBox3PREP)
            Assert.StartsWith("1 Usuarios registrados", m.Textos.Single())
        End Using
        ' Single fails if the save wrote the assignment twice.
        Dim c = Entorno.Ejecutar("PRIVAVIA", "SELECT CFPRESENCIAL, CFPROFESOR, CFUBICACION, cfcurso, CFEMPLEADO, cFcentro FROM CURSOSPRL WHERE CFCANDIDATO = '75101'").Rows.Cast(Of DataRow).Single()
        ' Expected: S for presential, PROFID 3, the typed location, the course name, and company
        ' and centre both 1, as in the seeded worker.
        Assert.Equal({"S", "3", "Aula 2", "PRL 75101", "1", "1"}, c.ItemArray.Select(Function(v) Convert.ToString(v)).ToArray())
        ' The trace of TRZTIPO 1 for this candidate holds the course name.
        Assert.Equal("PRL 75101", Valor("PRIVAVIA", "SELECT TRZOBSERVACION FROM TRAZAS WHERE TRZIDCANDIDATO = '75101' AND TRZTIPO = 1"))
        Assert.Equal(1, f.DataGridViewcurasig.Rows.Count)
        ' The list of workers without contract has the columns of the other list: course, send date, days left, course id.
        Dim asignado = f.DataGridViewcurasig.Rows(0)
        Assert.Equal({"PRL 75101", "CAD", "75101"}, {CStr(asignado.Cells(5).Value), f.DataGridViewcurasig.Columns(7).Name, CStr(asignado.Cells(8).Value)})
        Assert.Equal(9, f.DataGridViewcurasig.Columns.Count)
    End Sub

    <Fact>
    Public Sub AsignarCursoPresencialPideProfesorYUbicacionYSacaAlAsignadoDePendientes()
        Dim f = AsignarPreparado("75102", "75102")
        f.CheckBoxpresencial.Checked = True
        ' Clearing the teacher makes the first click fail on it; once the teacher is picked, the
        ' second click fails on the empty location.
        f.ComboBoxprof.SelectedIndex = -1
        Using m As New Mensajes
            Pulsar(f.PictureBox3PREP)
            Profesor(f)
            Pulsar(f.PictureBox3PREP)
            Assert.Equal({"Falta poner el profesor, pincha en el nombre del profesor", "Falta poner la ubicación"}, m.Textos.ToArray())
            ' Neither rejected click wrote an assignment.
            Assert.Null(Valor("PRIVAVIA", "SELECT CFCANDIDATO FROM CURSOSPRL WHERE CFCANDIDATO = '75102'"))
            f.TextBoxubipre.Text = "Aula 1"
            ' The listed worker is not of the centre now chosen: the lookup finds no row.
            f.ComboBoxcentcu.Text = "Malaga"
            Pulsar(f.PictureBox3PREP)
            Assert.Equal("No se ha encontrado el trabajador 75102", m.Textos.Last())
            ' The failed lookup must not write a row either.
            Assert.Null(Valor("PRIVAVIA", "SELECT CFCANDIDATO FROM CURSOSPRL WHERE CFCANDIDATO = '75102'"))
            f.ComboBoxcentcu.Text = "Madrid"
            ' Back on Madrid the save goes through; its message is not checked.
            Pulsar(f.PictureBox3PREP)
        End Using
        ' The worker leaves the pending grid once assigned, and only one CURSOSPRL row exists
        ' despite the four clicks.
        Assert.Equal(0, f.DataGridViewtracur.Rows.Count)
        Assert.Equal(1, CInt(Valor("PRIVAVIA", "SELECT COUNT(*) FROM CURSOSPRL WHERE CFCANDIDATO = '75102'")))
    End Sub

    <Fact>
    Public Sub ControlCatPRLEnlazaLaCategoriaConElCursoYLaDesenlaza()
        ' The category exists in no3001 and is already listed in EnlaceDptoCat without a course
        ' link.
        Entorno.Ejecutar("no3001", "INSERT INTO catego (cacodigo, canombre) VALUES (7601, 'Camarero P5')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO EnlaceDptoCat (IDCATEGORIA) VALUES (7601)")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO TIPOSCURSOSSHERCO (TCPIDCURSO, TCPNOMBRE, TCPENUSO) VALUES ('7601', 'PRL camareros P5', 0)")
        Dim f = Abrir(Of ControlCatPRL)("AsignarCursosPorCategoríaToolStripMenuItem")
        ' Picking course 7601 and pressing PictureBox2CCF must list category 7601 in
        ' DataGridViewBase for ticking.
        f.ComboBoxUnitarios.SelectedValue = "7601"
        Pulsar(f.PictureBox2CCF)
        Using m As New Mensajes
            f.DataGridViewBase.Rows.Cast(Of DataGridViewRow).Single(Function(r) CInt(r.Cells("IDCATEGORIA").Value) = 7601).Cells("Sel").Value = True
            ' PictureBox4 links the ticked category to the chosen course by writing the course id
            ' into CodigoRiesgo.
            Pulsar(f.PictureBox4)
            Assert.Equal("7601", Valor("PRIVAVIA", "SELECT CodigoRiesgo FROM EnlaceDptoCat WHERE IDCATEGORIA = 7601"))
            ' The linked category now appears in DataGridViewunit with the course name.
            Dim enlazada = f.DataGridViewunit.Rows.Cast(Of DataGridViewRow).Single(Function(r) CInt(r.Cells("IDCATEGORIA").Value) = 7601)
            Assert.Equal("PRL camareros P5", enlazada.Cells("TCPNOMBRE").Value)
            enlazada.Cells("Sel2").Value = True
            ' PictureBox5 unlinks the ticked row; linking and unlinking report the same text.
            Pulsar(f.PictureBox5)
            Assert.Equal({"categorías actualizadas con exito", "categorías actualizadas con exito"}, m.Textos.ToArray())
        End Using
        ' Unlinking sets CodigoRiesgo to NULL instead of deleting the EnlaceDptoCat row, so Valor
        ' returns DBNull, not Nothing.
        Assert.IsType(Of DBNull)(Valor("PRIVAVIA", "SELECT CodigoRiesgo FROM EnlaceDptoCat WHERE IDCATEGORIA = 7601"))
    End Sub

    <Fact>
    Public Sub ControlExcepPRLBuscaAlTrabajadorPorNumeroYGuardaLaExcepcion()
        ' trtrabajador 7701 differs from trcodigo 77010: the screen searches by the number, and
        ' the exception is then stored under the code.
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trempresa, trcentro, trtrabajador, trcodigo, trnombrecompleto) VALUES ('1', '1', 7701, '77010', 'Ruiz P5, Ana')")
        Dim f = Abrir(Of ControlExcepPRL)("ExcepcionesPRLToolStripMenuItem")
        Using m As New Mensajes
            ' Saving with no worker chosen must ask for one.
            f.Button1u.PerformClick()
            f.ComboBoxemprat.Text = "ETT"
            f.TextBoxexttitra.Text = "7701"
            ' Enter is sent through the protected OnKeyPress so the text box's KeyPress handler
            ' runs the lookup and fills the name.
            GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.TextBoxexttitra, {New KeyPressEventArgs(Chr(13))})
            Assert.Equal("Ruiz P5, Ana", f.TextBoxexnomtra.Text)
            ' The worker is found but there is no cause yet, so this click asks for the cause; the
            ' next click saves, and Take(2) checks only the two refusals.
            f.Button1u.PerformClick()
            f.TextBoxCausaEX.Text = "Curso hecho en otra empresa"
            f.Button1u.PerformClick()
            Assert.Equal({"Tienes que seleccionar un trabajador", "Tienes que poner la causa"}, m.Textos.Take(2).ToArray())
            ' Another number typed without Enter must not be saved under the last worker found.
            f.TextBoxexttitra.Text = "7702" : f.TextBoxCausaEX.Text = "Otra causa"
            f.Button1u.PerformClick()
            Assert.Equal("Tienes que seleccionar un trabajador", m.Textos.Last())
        End Using
        ' Single shows that only the first save wrote a row; EXPEMPRESA and EXEMPLEADO hold 1 for
        ' the ETT worker.
        Dim fila = Entorno.Ejecutar("PRIVAVIA", "SELECT EXPEMPRESA, EXCAUSA, EXEMPLEADO FROM EXCEPCIONESPRL WHERE EXIDCANDIDATO = '77010'").Rows.Cast(Of DataRow).Single()
        Assert.Equal({"1", "Curso hecho en otra empresa", "1"}, fila.ItemArray.Select(Function(v) CStr(v)).ToArray())
    End Sub

    <Fact>
    Public Sub GestionPreguntasAñadeLaPreguntaSoloConDosRespuestasNoValidasUnaAVeces()
        Dim f = Abrir(Of gestionpreguntas)("PreguntasToolStripMenuItem1")
        Using m As New Mensajes
            f.TextBoxpreg.Text = "¿Llegas puntual? P5"
            f.TextBoxresp.Text = "Puntualidad"
            ' Two options are ticked but CheckBoxaveces is not, which breaks the rule in the
            ' message, so nothing is saved.
            f.CheckBoxress.Checked = True : f.CheckBoxresn.Checked = True : f.CheckBoxaveces.Checked = False
            f.Buttonapreg.PerformClick()
            Assert.Equal({"Hay que tener clickeadas solo 2 opciones de respuesta no valida y una de ellas es ""A veces"""}, m.Textos.ToArray())
            Assert.Null(Valor("PRIVAVIA", "SELECT IDPREGUNTA FROM PREGUNTAS WHERE PREGUNTA = '¿Llegas puntual? P5'"))
            ' Now the two ticked options include CheckBoxaveces, and the question is saved.
            f.CheckBoxresn.Checked = False : f.CheckBoxaveces.Checked = True
            f.Buttonapreg.PerformClick()
        End Using
        Dim fila = Entorno.Ejecutar("PRIVAVIA", "SELECT PREGUNTACABECERA, RESPUESTAVALIDA, PREGUNTAACTIVA FROM PREGUNTAS WHERE PREGUNTA = '¿Llegas puntual? P5'").Rows.Cast(Of DataRow).Single()
        ' The header is the text typed in TextBoxresp, RESPUESTAVALIDA is 1, and the question is
        ' stored with PREGUNTAACTIVA 0.
        Assert.Equal({"Puntualidad", "1", "0"}, fila.ItemArray.Select(Function(v) CStr(v)).ToArray())
    End Sub

    <Fact>
    Public Sub TabletEducaGuardaElAlumnoYElTemaDeLaTabletMarcada()
        ' Five tablets are created only when the table is empty, so CheckBox3 always has a tablet
        ' 3 to write to.
        Entorno.Ejecutar("PRIVAVIA", "IF NOT EXISTS (SELECT 1 FROM tablets) INSERT INTO tablets (Id, Nombre, tema) VALUES (1, 'a', 't'), (2, 'b', 't'), (3, 'c', 't'), (4, 'd', 't'), (5, 'e', 't')")
        Dim f = Abrir(Of TabletEduca)("ControlTabletsToolStripMenuItem")
        f.CheckBox3.Checked = True
        f.TextBox1.Text = "Marta P5"
        f.TextBox2.Text = "Protocolo de sala"
        f.Button1.PerformClick()
        Dim filas = Entorno.Ejecutar("PRIVAVIA", "SELECT Id FROM tablets WHERE Nombre = 'Marta P5' AND tema = 'Protocolo de sala'")
        ' Only tablet 3 takes the student and topic.
        Assert.Equal({3}, filas.Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))).ToArray())
    End Sub

    <Fact>
    Public Sub VerCandidatosSinListaLosCandidatosSinTrabajadorNiEntrevistaDelPeriodo()
        ' Three candidates: one from today without interview, one from today already interviewed
        ' (trentrevista S), and one from 40 days ago; only the first falls in a 7-day range
        ' without an interview.
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trempresa, trcodigo, trnombrecompleto, trfecha, trentrevista) VALUES ('1', '78001', 'Candidato nuevo P5', @hoy, NULL), ('1', '78002', 'Candidato entrevistado P5', @hoy, 'S'), ('1', '78003', 'Candidato antiguo P5', @antes, NULL)", "@hoy", Date.Today, "@antes", Date.Today.AddDays(-40))
        Dim f = Abrir(Of VerCandidatosSin)("CandidatosToolStripMenuItem1")
        f.DateTimePicker1.Value = Date.Today.AddDays(-7)
        f.DateTimePicker2.Value = Date.Today
        Pulsar(f.PictureBox1)
        ' Only names ending in " P5" are kept, so candidates left by other tests do not affect the
        ' check.
        Dim nombres = f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)).Where(Function(n) n.EndsWith(" P5")).ToArray()
        Assert.Equal({"Candidato nuevo P5"}, nombres)
    End Sub

    <Fact>
    Public Sub AsignarCursoOnlineLoMatriculaEnLaPlataformaYMandaElCorreo()
        ' Course id 7513 differs from the worker code, so the Curso field of the request shows
        ' where the id comes from.
        Dim f = AsignarPreparado("75103", "7513")
        ' Email and town are set after the form was prepared, so the mail reaching this address
        ' shows they are read at save time.
        Entorno.Ejecutar("no3001", "UPDATE trabajador SET tremail = 'eva.p5@example.com', trpoblacion = 'Getafe' WHERE trcodigo = '75103'")
        f.CheckBoxpresencial.Checked = False
        Using m As New Mensajes
            ' The online save runs asynchronously; the wait ends once PictureBox3PREP is enabled
            ' again and a message has been shown.
            Pulsar(f.PictureBox3PREP)
            Esperar(Function() f.PictureBox3PREP.Enabled AndAlso m.Textos.Count > 0)
            Assert.StartsWith("1 Usuarios registrados", m.Textos.Single())
        End Using
        Dim c = Entorno.Ejecutar("PRIVAVIA", "SELECT CFPRESENCIAL, CFPROFESOR, CFIDCURSO FROM CURSOSPRL WHERE CFCANDIDATO = '75103'").Rows.Cast(Of DataRow).Single()
        ' Online rows store CFPRESENCIAL N, teacher 0 and the course id.
        Assert.Equal({"N", "0", "7513"}, c.ItemArray.Select(Function(v) Convert.ToString(v)).ToArray())
        Dim alta = servicios.Recibidos("Moodle_enrol.php").Single(Function(t) t.Contains("""Candidato"": ""75103"""))
        Assert.Contains("""Usuario"": ""00000000T""", alta)
        Assert.Contains("""Pass"": ""31051990""", alta)
        Assert.Contains("""Tipo"": ""I""", alta)
        Assert.Contains("""Curso"": ""7513""", alta)
        ' The notice mail to the worker must be recorded by Servicios as sent through STARTTLS.
        Assert.Contains("X-Tls: STARTTLS", servicios.Recibidos("mail").Single(Function(t) t.Contains("To: eva.p5@example.com")))
    End Sub

    <Fact>
    Public Sub QuitarCursoLoDaDeBajaEnLaPlataformaBorraLaAsignacionYDejaLaTraza()
        ' A presential assignment is saved first, in its own message scope, so the removal starts
        ' from exactly one assigned course.
        Dim f = AsignarPreparado("75104", "7514")
        f.CheckBoxpresencial.Checked = True
        Profesor(f)
        f.TextBoxubipre.Text = "Aula 3"
        Using m As New Mensajes
            Pulsar(f.PictureBox3PREP)
        End Using
        ' Selpcu2 ticks the assignment in the assigned grid for removal.
        f.DataGridViewcurasig.Rows(0).Cells("Selpcu2").Value = True
        Using m As New Mensajes
            Pulsar(f.PictureBox4PREP)
            ' The removal is asynchronous; the wait ends when the form's cursor is back to
            ' default, and it must show no message.
            Esperar(Function() f.Cursor Is Cursors.Default)
            Assert.Empty(m.Textos)
        End Using
        Assert.Null(Valor("PRIVAVIA", "SELECT CFCANDIDATO FROM CURSOSPRL WHERE CFCANDIDATO = '75104'"))
        ' The deletion leaves a trace with TRZTIPOACCION 2 and the course name.
        Assert.Equal("PRL 7514", Valor("PRIVAVIA", "SELECT TRZOBSERVACION FROM TRAZAS WHERE TRZIDCANDIDATO = '75104' AND TRZTIPO = 1 AND TRZTIPOACCION = 2"))
        Dim baja = servicios.Recibidos("Moodle_enrol.php").Single(Function(t) t.Contains("""Candidato"": ""75104"""))
        ' Even a presential course is withdrawn on the platform, with type D.
        Assert.Contains("""Tipo"": ""D""", baja)
        Assert.Contains("""Curso"": ""7514""", baja)
    End Sub

    <Fact>
    Public Sub ConEntrevistaMuestraYGuardaLaFichaDeLaEmpresaDelCandidato()
        ' The same candidate code exists in companies 1 and 3, with different reports.
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trempresa, trcentro, trcodigo, trnombrecompleto, TRENTREVISTAINFORME) VALUES ('1', '1', '79720', 'Gil P5, Eva', 'Informe ETT P5'), ('3', '1', '79720', 'Gil P5, Eva', 'Informe OUT P5')")
        ' The candidate's interview in OUTSOURCING.
        AsignacionVariables.CodigoCandidato = "79720"
        AsignacionVariables.EMPRESA = "OUT"
        ' With EMPRESA set to OUT, the form must load company 3's report, not company 1's.
        Using f As New ConEntrevista
            f.Show()
            Assert.Equal("Informe OUT P5", f.TextBox2.Text)
            f.TextBox2.Text = "Informe revisado P5"
            f.Button1.PerformClick()
        End Using
        ' Ordered by trempresa: company 1's report is unchanged, and only company 3's was updated.
        Dim filas = Entorno.Ejecutar("no3001", "SELECT TRENTREVISTAINFORME FROM trabajador WHERE trcodigo = '79720' ORDER BY trempresa")
        Assert.Equal({"Informe ETT P5", "Informe revisado P5"}, filas.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray())
    End Sub

    ''' <summary>Opens ControlCursosPRL on ETT Madrid, any category and date, for the candidate CANDIDATO and the ticked course CURSO, and searches.</summary>
    Private Function BuscarCursoPRL(candidato As String, curso As String) As ControlCursosPRL
        Dim f = Abrir(Of ControlCursosPRL)("ControlCursoPrlToolStripMenuItem")
        f.ComboBox4empcu.Text = "ETT"
        f.ComboBoxcentcu.Text = "Madrid"
        f.CheckBoxigcatcu.Checked = True
        f.CheckBIgnorafecha.Checked = True
        f.TextBox1VPETTact.Text = candidato
        ' The course grid is filled on opening; the seeded course is ticked by TCPIDCURSO, and
        ' Single fails if it is missing.
        f.DataGridViewcntcurc.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("TCPIDCURSO").Value) = curso).Cells("Selcucc").Value = True
        f.Button1VPETT.PerformClick()
        ' The search is asynchronous; both the default cursor and the hidden progress bar are
        ' waited for, so the grid is final when returned.
        Esperar(Function() f.Cursor Is Cursors.Default AndAlso Not f.ProgressBar1.Visible)
        Return f
    End Function

    <Fact>
    Public Sub ControlCursosPRLPasaLasPaginasDeUnCursoSinInscritosSinError()
        ' Assigned to the course here, but nobody enrolled in it on the platform.
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trempresa, trcentro, trtrabajador, trcodigo, trnombrecompleto, trnif) VALUES ('1', '1', 7903, '79030', 'Paz P5, Leo', '79030000P')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO TIPOSCURSOSSHERCO (TCPIDCURSO, TCPNOMBRE, TCPENUSO, TCPCADUCIDAD) VALUES ('7903', 'PRL sin inscritos P5', 0, 365)")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO CURSOSPRL (CFCANDIDATO, CFFECHAENVIO, CFCURSO, CFIDCURSO, CFEMPRESA, CFPRESENCIAL, CFCENTRO) VALUES ('79030', @hoy, 'PRL sin inscritos P5', '7903', '1', 'N', '1')", "@hoy", CStr(Date.Now))
        Using m As New Mensajes
            Dim f = BuscarCursoPRL("79030", "7903")
            ' A course with nobody enrolled still counts as one page.
            Assert.Equal("1", f.TextBoxPaginasTotales.Text)
            ' First, previous, next and last page, then page 1 typed: each shows the empty page.
            For Each paso As Action In {Sub() f.Button3.PerformClick(), Sub() f.Button4.PerformClick(), Sub() f.Button6.PerformClick(), Sub() f.Button5.PerformClick(),
                                        Sub()
                                            f.TextBoxpAGaCTUAL.Text = "1"
                                            GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.TextBoxpAGaCTUAL, {New KeyPressEventArgs(Chr(13))})
                                        End Sub}
                paso()
                ' The wait stops on a hidden progress bar or on any message, so an error message
                ' ends it early and then fails Assert.Empty.
                Esperar(Function() Not f.ProgressBar1.Visible OrElse m.Textos.Count > 0)
                Assert.Empty(m.Textos)
                Assert.Equal(0, f.DataGridViewCONTCUR.Rows.Count)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub ControlCursosPRLMuestraElEstadoQueDaLaPlataformaDeCadaInscrito()
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trempresa, trcentro, trtrabajador, trcodigo, trnombrecompleto, trnif) VALUES ('1', '1', 7901, '79010', 'Soto P5, Luis', '79010000L'), ('1', '1', 7902, '79020', 'Vera P5, Ana', '79020000M')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO TIPOSCURSOSSHERCO (TCPIDCURSO, TCPNOMBRE, TCPENUSO, TCPCADUCIDAD) VALUES ('7901', 'PRL hosteleria P5', 0, 365)")
        ' Only the first worker has a CURSOSPRL row; the second exists on the platform alone.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO CURSOSPRL (CFCANDIDATO, CFFECHAENVIO, CFCURSO, CFIDCURSO, CFEMPRESA, CFPRESENCIAL, CFCENTRO) VALUES ('79010', @hoy, 'PRL hosteleria P5', '7901', '1', 'N', '1')", "@hoy", CStr(Date.Now))
        ' Both enrolled on the platform as AsignarCursos enrols them.
        Using a As New AsignarCursos
            For Each nif In {"79010000L", "79020000M"}
                ' Mandacurso2 is called directly with each NIF, course 7901, company 1 and type I;
                ' Wait blocks until each enrolment request has finished.
                a.Mandacurso2(nif, "", "", "", "", "", "7901", "1", "", "I", "1").Wait()
            Next
        End Using
        Dim f As ControlCursosPRL
        Using m As New Mensajes
            ' The candidate search returns his one row with the state the platform reports for an
            ' enrolled worker who has not started.
            f = BuscarCursoPRL("79010", "7901")
            Assert.Empty(m.Textos)
        End Using
        Dim fila = f.DataGridViewCONTCUR.Rows.Cast(Of DataGridViewRow).Single()
        Assert.Equal({"79010", "Soto P5, Luis", "PRL hosteleria P5", "Sin iniciar"}, {"trcodigo", "trnombrecompleto", "TCPNOMBRE", "CodEstado"}.Select(Function(c) Convert.ToString(fila.Cells(c).Value)).ToArray())
        ' The status query sent for him names his NIF and the course id.
        Dim consulta = servicios.Recibidos("Moodle_consulta.php").Single(Function(t) t.Contains("79010000L"))
        Assert.Contains("7901", consulta)
        ' A page of the course lists every worker enrolled in it, not only the one searched.
        Using m As New Mensajes
            ' Button6 moves to the next page, which must list both enrolled workers, the one
            ' without a CURSOSPRL row included.
            f.Button6.PerformClick()
            Esperar(Function() Not f.ProgressBar1.Visible OrElse m.Textos.Count > 0)
            Assert.Empty(m.Textos)
        End Using
        Assert.Equal({"Soto P5, Luis", "Vera P5, Ana"}, f.DataGridViewCONTCUR.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("trnombrecompleto").Value)).ToArray())
    End Sub

    <Fact>
    Public Sub ControlCursosPRLAvisaSiNoPuedeBuscarLosTrabajadores()
        ' Both rows go in one batch; department and course share id 7904.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO DPTOACCESO (iddpto, DPTOACCESO) VALUES (7904, 'P5 Sala'); INSERT INTO TIPOSCURSOSSHERCO (TCPIDCURSO, TCPNOMBRE, TCPENUSO, TCPCADUCIDAD) VALUES ('7904', 'PRL sala P5', 0, 365)")
        Dim f = Abrir(Of ControlCursosPRL)("ControlCursoPrlToolStripMenuItem")
        f.ComboBox4empcu.Text = "ETT" : f.ComboBoxcentcu.Text = "Madrid"
        f.CheckBoxigcatcu.Checked = False
        ' The category combo is cleared before 7904 is chosen, so the choice does not depend on
        ' what it held when the form opened.
        f.ComboBoxcatcu.SelectedIndex = -1 : f.ComboBoxcatcu.SelectedValue = 7904
        f.DataGridViewcntcurc.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("TCPIDCURSO").Value) = "7904").Cells("Selcucc").Value = True
        ' A department with no client: the search names IDDPTO, which none of its tables holds, and the server refuses it.
        Using m As New Mensajes
            f.Button1VPETT.PerformClick()
            ' Only a message ends this wait, so the failing search must report one.
            Esperar(Function() m.Textos.Count > 0)
            Assert.Equal({"No se ha podido encontrar los datos de los trabajadores"}, m.Textos.ToArray())
        End Using
        ' After the failure the progress bar is hidden again.
        Assert.False(f.ProgressBar1.Visible)
    End Sub

    <Fact>
    Public Sub CursosApuntaAlTrabajadorElCursoConDescuentoYSuPago()
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trempresa, trcentro, trtrabajador, trcodigo, trnombrecompleto) VALUES ('1', '1', 7801, '78010', 'Mora P5, Irene')")
        Entorno.Ejecutar("PRIVAVIA", "IF NOT EXISTS (SELECT 1 FROM PROFESORES WHERE profid = 3) INSERT INTO PROFESORES (profid, PROFNOMBRE, PROAPELLIDOS) VALUES (3, 'Tres', 'P5')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO TIPOCURSO (TCID, TCNOMBRE) VALUES (7801, 'Sala P5'); INSERT INTO PROMOCIONES (PROID, PRONOMBRE) VALUES (7801, 'Verano P5')")
        ' Course 7802 costs 200 and points to teacher 3 and to type and promotion 7801.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO CURSOS (CUID, CUNOMBRECURSO, CUPRECIO, CUIDPROF, CUIDTIPOCURSO, CUIDPROMO) VALUES (7802, 'Cocteleria P5', 200, '3', 7801, '7801')")
        ' DETALLECURSOS and CURSOSPAGO also get rows of another worker, so the checks below filter
        ' by this worker and this enrolment.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO FORMASDEPAGO (TPID, TPNOMBRE) VALUES ('78', 'Tarjeta P5'); INSERT INTO DETALLECURSOS (DCID, DCCODTRA) VALUES (7800, 'otro'); INSERT INTO CURSOSPAGO (TCUID, TCUIDDC) VALUES (7800, 'otro')")
        ' Cursos reads the candidate, company and name from these shared fields when shown.
        AsignacionVariables.CodigoCandidato = "78010" : AsignacionVariables.emp = "1" : AsignacionVariables.NomCandidato = "Mora P5, Irene"
        Using f As New Cursos, m As New Mensajes
            f.Show()
            ' Selecting the Selcu cell of course 7802 picks it for enrolment.
            f.DataGridView1ASCU.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("CUID").Value) = "7802").Cells("Selcu").Selected = True
            ' The discount dialog: 10 % with its reason, then save.
            Dim reloj As New Timer With {.Interval = 50}
            ' The discount dialog is modal, so it cannot be filled after Pulsar returns; the timer
            ' ticks inside the dialog's message loop, finds it, stops itself, and saves a 10 %
            ' discount with its reason.
            AddHandler reloj.Tick, Sub()
                                       Dim d = Application.OpenForms.OfType(Of DescuentoCursos).FirstOrDefault()
                                       If d Is Nothing Then Exit Sub
                                       reloj.Stop()
                                       d.TextBox1dtocur.Text = "10" : d.TextBox4dtocur.Text = "Familia numerosa"
                                       Pulsar(d.PictureBox7dtocur)
                                   End Sub
            reloj.Start()
            ' Pulsar returns only after the timer's handler has closed the dialog, so the timer is
            ' disposed afterwards.
            Pulsar(f.PictureBox2)
            reloj.Dispose()
            Dim alta = Entorno.Ejecutar("PRIVAVIA", "SELECT DCID, DCIDCURSO, DCDESCUENTO, DCPRECIO, DCOBSERVACION FROM DETALLECURSOS WHERE DCCODTRA = '78010'").Rows.Cast(Of DataRow).Single()
            ' A price of 200 less 10 % gives 180 in DCPRECIO, with the reason stored as
            ' observation.
            Assert.Equal({"7802", "10", "180", "Familia numerosa"}, {CStr(alta(1)), CDec(alta(2)).ToString("0"), CDec(alta(3)).ToString("0"), CStr(alta(4))})
            Dim inscrito = f.DataGridView2ASCU.Rows.Cast(Of DataGridViewRow).Single()
            f.DataGridView2ASCU.CurrentCell = inscrito.Cells("CUNOMBRECURSO")
            ' A click on the enrolment picks it for the payment and lists its payments.
            GetType(DataGridView).GetMethod("OnCellContentClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.DataGridView2ASCU, {New DataGridViewCellEventArgs(inscrito.Cells("CUNOMBRECURSO").ColumnIndex, 0)})
            inscrito.Cells("Seldc").Selected = True
            Dim tarjeta = f.DataGridView3ASCU.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("tpid").Value) = "78")
            ' A payment of 50 is written in the row of the seeded payment form 78.
            tarjeta.Cells("cant").Value = "50" : tarjeta.Cells("fech").Value = "01/02/2025" : tarjeta.Cells("obs").Value = "Primer plazo"
            ' The question the save asks is answered No through the Mensajes scope.
            m.Respuesta = DialogResult.No
            Pulsar(f.PictureBox3PREP)
            ' The payment is stored against the new enrolment's DCID.
            Dim pago = Entorno.Ejecutar("PRIVAVIA", "SELECT TCUTIPOPAGO, TCUPAGO, TCUOBSERVACION FROM CURSOSPAGO WHERE TCUIDDC = @dc", "@dc", CStr(alta(0))).Rows.Cast(Of DataRow).Single()
            Assert.Equal({"78", "50", "Primer plazo"}, {CStr(pago(0)), CDec(pago(1)).ToString("0"), CStr(pago(2))})
            ' After the refresh, 180 - 50 = 130 remains to be paid.
            Assert.Equal(130D, CDec(f.DataGridView2ASCU.Rows.Cast(Of DataGridViewRow).Single().Cells("resto").Value))
        End Using
    End Sub

    <Fact>
    Public Sub EnviadoDiplomasCreaElDiplomaDelCursoPresencialYLoMarcaEnviado()
        ' The DiplomasPRL folder under Entorno.Compartida is created before the diploma job runs.
        Directory.CreateDirectory(Path.Combine(Entorno.Compartida, "datos", "DiplomasPRL"))
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trempresa, trcentro, trtrabajador, trcodigo, trnombrecompleto, trnif) VALUES ('1', '1', 7951, '79510', 'Vega P5, Rosa', '79510000R'), ('1', '1', 7952, '79520', 'Lara P5, Pablo', '79520000P')")
        ' A RESTAURACION row is added only when the table is empty.
        Entorno.Ejecutar("PRIVAVIA", "IF NOT EXISTS (SELECT 1 FROM RESTAURACION) INSERT INTO RESTAURACION (IDTRABAJADOR, EMPRESA, CENTRO) VALUES (7951, 1, 1)")
        ' Both rows are for course 348 and not yet certified; 79510 is presential (S), 79520
        ' online (N).
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO CURSOSPRL (CFCANDIDATO, CFFECHAENVIO, CFCURSO, CFIDCURSO, CFEMPRESA, CFPRESENCIAL, CFCENTRO, CFENVIADOCERTIFICADO) VALUES ('79510', @hoy, 'Oficinas', '348', '1', 'S', '1', '0'), ('79520', @hoy, 'Oficinas', '348', '1', 'N', '1', '0')", "@hoy", Date.Now)
        Using m As New Mensajes
            Dim item = CType(menu.GetType().GetProperty("CrearDiplomasToolStripMenuItem", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(menu), ToolStripMenuItem)
            ' The menu item starts the job; the wait polls the database until the presential
            ' worker is marked 1.
            item.PerformClick()
            Esperar(Function() CStr(Valor("PRIVAVIA", "SELECT CFENVIADOCERTIFICADO FROM CURSOSPRL WHERE CFCANDIDATO = '79510'")) = "1")
        End Using
        ' The worker not yet done online (the platform answers "not started") gets none.
        Assert.Equal("0", CStr(Valor("PRIVAVIA", "SELECT CFENVIADOCERTIFICADO FROM CURSOSPRL WHERE CFCANDIDATO = '79520'")))
        Dim doc = Entorno.Ejecutar("PRIVAVIA", "SELECT DSTIPODOC, DSDOCUMENTO FROM DOCUMENTOS WHERE DSIDTRABAJADOR = 7951").Rows.Cast(Of DataRow).Single()
        ' The stored document is of type 17, and its bytes begin with the PDF signature.
        Assert.Equal("17", CStr(doc(0)))
        Assert.Equal("%PDF", Text.Encoding.ASCII.GetString(CType(doc(1), Byte()), 0, 4))
        ' The platform was queried about the presential worker's NIF too.
        Assert.Contains(servicios.Recibidos("Moodle_consulta.php"), Function(t) t.Contains("79510000R"))
    End Sub

    <Fact>
    Public Sub ControlCandiusuCreaLosUsuariosDeCandidatoLosBuscaYLosBorra()
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trempresa, trcentro, trcodigo, trnombrecompleto, trnif, trfechanac) VALUES ('3', '1', '79610', 'Cano P5, Mar', '79610000M', '1985-03-07')")
        Dim f = Abrir(Of ControlCandiusu)("ControlUsuariosToolStripMenuItem2")
        Using m As New Mensajes
            ' Button1 creates the candidate users and reports success once.
            f.Button1.PerformClick()
            Assert.Equal({"Usuarios creados con exito"}, m.Textos.ToArray())
        End Using
        Assert.Equal("O07031985", Valor("no3001", "SELECT causpw FROM candiusu WHERE causcodigo = '79610' AND causempresa = 3"))
        ' A partial NIF finds the user, whose user name contains the full NIF.
        f.TextBox4.Text = "79610000"
        Pulsar(f.PictureBox1)
        Dim fila = f.DataGridCandi.Rows.Cast(Of DataGridViewRow).Single()
        Assert.Equal({"O79610000M", "Cano P5, Mar"}, {CStr(fila.Cells("caususuario").Value), CStr(fila.Cells("trnombrecompleto").Value)})
        ' Only the found row is selected before PictureBox2 deletes the selected users.
        f.DataGridCandi.ClearSelection()
        fila.Selected = True
        Pulsar(f.PictureBox2)
        Assert.Null(Valor("no3001", "SELECT causcodigo FROM candiusu WHERE causcodigo = '79610'"))
    End Sub

    <Fact>
    Public Sub DatosCandidatoAbreLaEntrevistaQueGuardaLaValoracionDelCandidato()
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trempresa, trcentro, trcodigo, trnombrecompleto, trnif) VALUES ('1', '1', '79710', 'Rey P5, Noa', '79710000N')")
        AsignacionVariables.CodigoCandidato = "79710"
        ' The project's default instance is used, the same one reached again for Button4 below, so
        ' both steps act on one form.
        Dim datos = BelteLio.My.MyProject.Forms.DatosCandidato
        datos.Show()
        Using m As New Mensajes
            ' Entrevista opens modally from Button1, so a timer fills it from inside its message
            ' loop. The first save lacks the personal rating and is refused; then the text, the
            ' star click on CheckBox47 and two more boxes are set and saved.
            Dim reloj As New Timer With {.Interval = 50}
            AddHandler reloj.Tick, Sub()
                                       Dim en = Application.OpenForms.OfType(Of Entrevista).FirstOrDefault()
                                       If en Is Nothing Then Exit Sub
                                       reloj.Stop()
                                       en.Button1.PerformClick()
                                       en.TextBox2.Text = "Buena presencia P5"
                                       Pulsar(en.CheckBox47)
                                       en.CheckBox51.Checked = True
                                       en.CheckBox5.Checked = True
                                       en.Button1.PerformClick()
                                   End Sub
            reloj.Start()
            datos.Button1.PerformClick()
            reloj.Dispose()
            ' Only the refusal shows a message; the successful save shows none.
            Assert.Equal({"FALTA LA VALORACION PERSONAL POR RELLENAR"}, m.Textos.ToArray())
        End Using
        Dim fila = Entorno.Ejecutar("no3001", "SELECT TRENTREVISTA, TRENTREVISTAPOR, TRENTREVISTAINFORME, PASADOTTI, ValoracionEstrellas, vescamneg FROM trabajador WHERE trcodigo = '79710'").Rows(0)
        ' Expected: interviewed S, interviewer admin, the report, PASADOTTI ETT, three stars and
        ' vescamneg S.
        Assert.Equal({"S", "admin", "Buena presencia P5", "ETT", "3", "S"}, fila.ItemArray.Select(Function(v) Convert.ToString(v).Trim()).ToArray())
        ' The interview seen again: saving another change without a star click keeps the rating.
        Dim otra As New Timer With {.Interval = 50}
        ' ConEntrevista also opens modally, from Button4; this timer only edits the report and
        ' saves.
        AddHandler otra.Tick, Sub()
                                  Dim con = Application.OpenForms.OfType(Of ConEntrevista).FirstOrDefault()
                                  If con Is Nothing Then Exit Sub
                                  otra.Stop()
                                  con.TextBox2.Text = "Muy buena presencia P5"
                                  con.Button1.PerformClick()
                              End Sub
        otra.Start()
        Pulsar(BelteLio.My.MyProject.Forms.DatosCandidato.Button4)
        otra.Dispose()
        ' The new report is stored, and ValoracionEstrellas keeps 3.
        Assert.Equal({"Muy buena presencia P5", "3"}, Entorno.Ejecutar("no3001", "SELECT TRENTREVISTAINFORME, ValoracionEstrellas FROM trabajador WHERE trcodigo = '79710'").Rows(0).ItemArray.Select(Function(v) Convert.ToString(v).Trim()).ToArray())
    End Sub

    <Fact>
    Public Sub DiasPreguntasAñadeElDiaSinRepetirloYLoQuita()
        Dim f = Abrir(Of DiasPreguntas)("DiasToolStripMenuItem")
        ' A date no other data uses makes the repeat check see only this test's row.
        f.DateTimePickerDpreg.Value = New Date(2031, 3, 14)
        Using m As New Mensajes
            Pulsar(f.PictureBoxadia)
            ' The second add of the same date must be refused.
            Pulsar(f.PictureBoxadia)
            Assert.Equal({"Esta fecha esta repetida"}, m.Textos.ToArray())
        End Using
        ' Exactly one row exists for the date after the two clicks.
        Assert.Equal(1, CInt(Valor("PRIVAVIA", "SELECT COUNT(*) FROM FECHASPREGUNTAS WHERE dpregfecha = @d", "@d", New Date(2031, 3, 14))))
        Dim fila = f.DataGridViewDPreg.Rows.Cast(Of DataGridViewRow).Single(Function(r) CDate(r.Cells("dpregfecha").Value) = New Date(2031, 3, 14))
        f.DataGridViewDPreg.ClearSelection()
        fila.Selected = True
        ' PictureBoxqdis removes the selected day.
        Pulsar(f.PictureBoxqdis)
        Assert.Equal(0, CInt(Valor("PRIVAVIA", "SELECT COUNT(*) FROM FECHASPREGUNTAS WHERE dpregfecha = @d", "@d", New Date(2031, 3, 14))))
    End Sub

    <Fact>
    Public Sub PreguntasGuardaLasCincoRespuestasYControlPreguntasLasCuenta()
        For i = 1 To 5
            ' Five questions with PREGUNTAACTIVA and PREGUNTACANCELADA at 0, the kind the form
            ' offers, make sure five are available.
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO PREGUNTAS (PREGUNTA, PREGUNTACABECERA, RESPUESTAVALIDA, PREGUNTAACTIVA, PREGUNTACANCELADA) VALUES (@p, 'Motivo', '1', 0, 0)", "@p", $"Pregunta {i} P5b")
        Next
        ' Existing answers are counted so the new ones can be taken from after them.
        Dim antes = CInt(Valor("PRIVAVIA", "SELECT COUNT(*) FROM DETALLEPREGUNTAS"))
        Dim f = Abrir(Of preguntas)("PreguntasToolStripMenuItem")
        Using m As New Mensajes
            ' One click per question on its second answer box; Buttonagact must be visible once
            ' all five are answered.
            For Each c In {f.CheckBoxpre12, f.CheckBoxpre22, f.CheckBoxpre32, f.CheckBoxpre42, f.CheckBoxpre52}
                Pulsar(c)
            Next
            Assert.True(f.Buttonagact.Visible)
            f.Buttonagact.PerformClick()
            Assert.Equal({"GRACIAS POR COLABORAR CON PRIVAVIA Y HAREMOS LO POSIBLE PARA MEJORAR LO QUE NOS SOLICITA"}, m.Textos.ToArray())
        End Using
        Dim nuevas = Entorno.Ejecutar("PRIVAVIA", "SELECT DETPREVALORACION, DETPREIDUSUARIO, PREGUNTA, DETPREHORA FROM DETALLEPREGUNTAS d INNER JOIN PREGUNTAS p ON d.IDPREGUNTA = p.IDPREGUNTA").Rows.Cast(Of DataRow).Skip(antes).ToList()
        Assert.Equal(5, nuevas.Count)
        ' Every new answer has valuation 1 and user 1.
        Assert.All(nuevas, Sub(r) Assert.Equal({"1", "1"}, {CStr(r(0)), CStr(r(1))}))
        ' The time as HH:mm (before 10:00 too, e.g. "04:35").
        Assert.All(nuevas, Sub(r) Assert.Contains(CStr(r(3)), {Date.Now.ToString("HH:mm"), Date.Now.AddMinutes(-1).ToString("HH:mm")}))
        Dim respondidas = nuevas.Select(Function(r) CStr(r(2))).ToList()
        ' The five answers went to five different questions.
        Assert.Equal(5, respondidas.Distinct().Count())
        Dim c2 = Abrir(Of controlpreguntas)("RespuestasToolStripMenuItem")
        c2.CheckBoxvaloracionp.Checked = True
        c2.Buttonagact.PerformClick()
        ' The counts shown in the summary for the answered questions must add up to the five new
        ' answers.
        Dim totales = c2.DataGridViewcpre.Rows.Cast(Of DataGridViewRow).Where(Function(r) respondidas.Contains(CStr(r.Cells("PREGUNTA").Value))).Sum(Function(r) CInt(r.Cells("cantidad").Value))
        Assert.Equal(5, totales)
    End Sub

    <Fact>
    Public Sub PreguntasSinCincoPreguntasLoDiceYSeCierra()
        ' The questions of other tests are set aside for a while with a mark of their own.
        Entorno.Ejecutar("PRIVAVIA", "UPDATE PREGUNTAS SET PREGUNTACANCELADA = 40800 WHERE PREGUNTAACTIVA = 0 AND PREGUNTACANCELADA = 0")
        Try
            Using m As New Mensajes
                ' The menu item is clicked directly; the form shows the message and closes itself,
                ' so Esperar waits until it is gone from the panel.
                menu.PreguntasToolStripMenuItem.PerformClick()
                Esperar(Function() Not menu.PanelContenedor.Controls.OfType(Of preguntas)().Any())
                Assert.Equal({"No hay suficientes preguntas disponibles"}, m.Textos.ToArray())
            End Using
        Finally
            ' Only the rows this test marked are put back.
            Entorno.Ejecutar("PRIVAVIA", "UPDATE PREGUNTAS SET PREGUNTACANCELADA = 0 WHERE PREGUNTACANCELADA = 40800")
        End Try
    End Sub

    <Fact>
    Public Sub ListadoCursosBuscaLosInscritosDelCursoConLoPagadoYLoQueFalta()
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trempresa, trcentro, trtrabajador, trcodigo, trnombrecompleto) VALUES ('1', '1', 7851, '78510', 'Gil P5, Ada'), ('1', '1', 7852, '78520', 'Paz P5, Leo')")
        Entorno.Ejecutar("PRIVAVIA", "IF NOT EXISTS (SELECT 1 FROM PROFESORES WHERE profid = 3) INSERT INTO PROFESORES (profid, PROFNOMBRE, PROAPELLIDOS) VALUES (3, 'Tres', 'P5')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO TIPOCURSO (TCID, TCNOMBRE) VALUES (7851, 'Vinos P5'); INSERT INTO PROMOCIONES (PROID, PRONOMBRE) VALUES (7851, 'Otoño P5')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO CURSOS (CUID, CUNOMBRECURSO, CUPRECIO, CUIDPROF, CUIDTIPOCURSO, CUIDPROMO) VALUES (7851, 'Sumiller P5', 100, '3', 7851, '7851')")
        ' Both enrolments cost 100; only the first has a payment, of 30.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO DETALLECURSOS (DCID, DCIDCURSO, DCCODTRA, DCEMPRESA, DCPRECIO) VALUES (7851, '7851', '78510', 1, 100), (7852, '7851', '78520', 1, 100); INSERT INTO CURSOSPAGO (TCUID, TCUIDDC, TCUPAGO) VALUES (7851, '7851', 30)")
        Dim f = Abrir(Of ListadoCursos)("GestionarCursoToolStripMenuItem")
        f.CheckBox1ncul.Checked = True : f.CheckBox2ncul.Checked = True : f.CheckBox3ncul.Checked = True : f.CheckBox5ncul.Checked = True
        f.TextBox1ncul.Text = "Sumiller P5"
        Using m As New Mensajes
            Pulsar(f.PictureBox1ncul)
            Assert.Empty(m.Textos)
        End Using
        ' Rows are sorted by name in the test so the check does not depend on the grid's order:
        ' 100 - 30 = 70 left for the first worker, and nothing paid with 100 left for the second.
        Dim filas = f.DataGridView2ncul.Rows.Cast(Of DataGridViewRow).OrderBy(Function(r) CStr(r.Cells("trnombrecompleto").Value)).
            Select(Function(r) $"{r.Cells("trnombrecompleto").Value} {CDec(r.Cells("Pagado").Value):0} {CDec(r.Cells("resto").Value):0}").ToArray()
        Assert.Equal({"Gil P5, Ada 30 70", "Paz P5, Leo 0 100"}, filas)
    End Sub

    <Fact>
    Public Sub EstudiantesDispListaLosAlumnosSinPresenciaHastaElUltimoDiaIncluido()
        ' Both workers have trfijodiscontinuo S and a contra row, and both are enrolled in course
        ' 7861.
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trempresa, trcentro, trtrabajador, trcodigo, trnombrecompleto, trfijodiscontinuo) VALUES ('1', '1', 7861, '78610', 'Luz P5, Ana', 'S'), ('1', '1', 7862, '78620', 'Rey P5, Eva', 'S'); INSERT INTO contra (cttrabajador, ctempresa, ctcentro) VALUES (7861, 1, 1), (7862, 1, 1)")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO TIPOCURSO (TCID, TCNOMBRE) VALUES (7861, 'Pisos P5'); INSERT INTO CURSOS (CUID, CUIDTIPOCURSO, CUNOMBRECURSO) VALUES (7861, 7861, 'Camareras P5'); INSERT INTO DETALLECURSOS (DCID, DCIDCURSO, DCCODTRA, DCEMPRESA) VALUES (7861, '7861', '78610', 1), (7862, '7861', '78620', 1)")
        ' Eva works on the last day of the range, which "FECHAINICIO < = @hasta" takes in.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, IDTRABAJADOR, EMPRESA, CENTRO, FECHAINICIO, TIPOCONTRATO) VALUES (7861, 7862, '1', '1', '2031-10-10', 'DIARIO DE CONTRATO')")
        Dim f = Abrir(Of EstudiantesDisp)("AlumnosDeCursosToolStripMenuItem")
        ' The range ends on the day the second worker's RESTAURACION row starts.
        f.DateTimePicker1ncul.Value = New Date(2031, 10, 1) : f.DateTimeHastaAlumn.Value = New Date(2031, 10, 10)
        f.ComboBox2ncul.SelectedValue = 7861
        Using m As New Mensajes
            Pulsar(f.PictureBox1ncul)
            Assert.Empty(m.Textos)
        End Using
        ' Only the worker without a RESTAURACION entry in the range is listed.
        Assert.Equal({"Luz P5, Ana"}, f.DataGridView2ncul.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("trnombrecompleto").Value)).ToArray())
    End Sub

    <Fact>
    Public Sub CursosGuardaElPagoEnLaInscripcionSeleccionada()
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trempresa, trcentro, trtrabajador, trcodigo, trnombrecompleto) VALUES ('1', '1', 36401, '364010', 'Gil G4, Eva')")
        Entorno.Ejecutar("PRIVAVIA", "IF NOT EXISTS (SELECT 1 FROM PROFESORES WHERE profid = 3) INSERT INTO PROFESORES (profid, PROFNOMBRE, PROAPELLIDOS) VALUES (3, 'Tres', 'P5')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO TIPOCURSO (TCID, TCNOMBRE) VALUES (36401, 'Sala G4'); INSERT INTO PROMOCIONES (PROID, PRONOMBRE) VALUES (36401, 'Promo G4')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO CURSOS (CUID, CUNOMBRECURSO, CUPRECIO, CUIDPROF, CUIDTIPOCURSO, CUIDPROMO) VALUES (3641, 'Barra G4', 100, '3', 36401, '36401'), (3642, 'Vinos G4', 100, '3', 36401, '36401')")
        ' The same worker has two enrolments, in two courses of 100 each.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO FORMASDEPAGO (TPID, TPNOMBRE) VALUES ('364', 'Efectivo G4'); INSERT INTO CURSOSPAGO (TCUID, TCUIDDC) VALUES (36400, 'otro'); INSERT INTO DETALLECURSOS (DCID, DCIDCURSO, DCCODTRA, DCEMPRESA, DCPRECIO) VALUES (36401, 3641, '364010', '1', 100), (36402, 3642, '364010', '1', 100)")
        AsignacionVariables.CodigoCandidato = "364010" : AsignacionVariables.emp = "1"
        Using f As New Cursos, m As New Mensajes
            f.Show()
            Dim filas = f.DataGridView2ASCU.Rows.Cast(Of DataGridViewRow).ToList()
            ' The user clicks the first enrolment, then picks the second one's Sel cell and pays.
            Dim primera = filas.Single(Function(r) CStr(r.Cells("dcid").Value) = "36401")
            f.DataGridView2ASCU.CurrentCell = primera.Cells("CUNOMBRECURSO")
            ' The content click makes the first enrolment current, as a user's click would.
            GetType(DataGridView).GetMethod("OnCellContentClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.DataGridView2ASCU, {New DataGridViewCellEventArgs(primera.Cells("CUNOMBRECURSO").ColumnIndex, primera.Index)})
            f.DataGridView2ASCU.ClearSelection()
            ' The grid selection is cleared and then only the second enrolment's Seldc cell is
            ' selected; the payment must follow this selection, not the clicked row.
            filas.Single(Function(r) CStr(r.Cells("dcid").Value) = "36402").Cells("Seldc").Selected = True
            Dim efectivo = f.DataGridView3ASCU.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("tpid").Value) = "364")
            efectivo.Cells("cant").Value = "40" : efectivo.Cells("fech").Value = "01/03/2025" : efectivo.Cells("obs").Value = "Pago G4"
            m.Respuesta = DialogResult.No
            Pulsar(f.PictureBox3PREP)
        End Using
        ' The payment lands on DCID 36402, the selected enrolment.
        Assert.Equal("36402", CStr(Valor("PRIVAVIA", "SELECT TCUIDDC FROM CURSOSPAGO WHERE TCUOBSERVACION = 'Pago G4'")))
    End Sub

    <Fact>
    Public Sub EnviadoDiplomasCertificaCadaFilaConElNifRepetidoYVariasDeRestauracion()
        Directory.CreateDirectory(Path.Combine(Entorno.Compartida, "datos", "DiplomasPRL"))
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trempresa, trcentro, trtrabajador, trcodigo, trnombrecompleto, trnif) VALUES ('1', '1', 36710, '36710', 'Gil G7, Ana', '36710000A'), ('3', '1', 36711, '36711', 'Gil G7, Ana', '36710000A'), ('1', '1', 36712, '36712', 'Paz G7, Luis', '36712000L'), ('1', '1', 36713, '36713', 'Rua G7, Eva', '36713000E')")
        Entorno.Ejecutar("PRIVAVIA", "IF NOT EXISTS (SELECT 1 FROM RESTAURACION) INSERT INTO RESTAURACION (IDTRABAJADOR, EMPRESA, CENTRO) VALUES (36710, 1, 1)")
        ' One NIF in two companies for the floors course (348), two workers for the restaurant one (93).
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO CURSOSPRL (CFCANDIDATO, CFFECHAENVIO, CFCURSO, CFIDCURSO, CFEMPRESA, CFPRESENCIAL, CFCENTRO, CFENVIADOCERTIFICADO) VALUES ('36710', @hoy, 'Pisos', '348', '1', 'S', '1', '0'), ('36711', @hoy, 'Pisos', '348', '3', 'S', '1', '0'), ('36712', @hoy, 'Restauracion', '93', '1', 'S', '1', '0'), ('36713', @hoy, 'Restauracion', '93', '1', 'S', '1', '0')", "@hoy", Date.Now)
        Using m As New Mensajes
            ' Opening the screen starts the certification by itself; no button is pressed.
            Abrir(Of EnviadoDiplomas)("CrearDiplomasToolStripMenuItem")
            ' All four rows must end marked 1, including the two that share one NIF.
            Esperar(Function() Entorno.Ejecutar("PRIVAVIA", "SELECT CFCANDIDATO FROM CURSOSPRL WHERE CFCANDIDATO IN ('36710', '36711', '36712', '36713') AND CFENVIADOCERTIFICADO = '1'").Rows.Count = 4)
        End Using
    End Sub

    <Fact>
    Public Sub EntrevistaNoGuardaLoDesmarcadoTrasUnGuardadoRechazado()
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trempresa, trcentro, trcodigo, trnombrecompleto, trnif) VALUES ('1', '1', '36820', 'Paz G8, Ana', '36820000A')")
        ' Entrevista reads the candidate and company from these shared fields.
        AsignacionVariables.CodigoCandidato = "36820" : AsignacionVariables.emp = "1" : AsignacionVariables.EMPRESA = "ETT"
        Using m As New Mensajes, en As New Entrevista
            en.Show()
            en.TextBox2.Text = "Presencia G8"
            Pulsar(en.CheckBox47)
            ' Ticking CheckBox9 requires naming who the candidate is passed to, so this save is
            ' refused.
            en.CheckBox9.Checked = True
            en.Button1.PerformClick()
            ' CheckBox9 is cleared before the second save, which goes through with no message.
            en.CheckBox9.Checked = False
            en.CheckBox51.Checked = True
            en.Button1.PerformClick()
            Assert.Equal({"Te falta poner a quien se pasa este candidato"}, m.Textos.ToArray())
        End Using
        ' vespaj stays empty: the box ticked only for the refused save is not stored once cleared.
        Assert.Equal({"S", "", "ETT"}, Entorno.Ejecutar("no3001", "SELECT TRENTREVISTA, vespaj, PASADOTTI FROM trabajador WHERE trcodigo = '36820'").Rows(0).ItemArray.Select(Function(v) Convert.ToString(v).Trim()).ToArray())
    End Sub

    <Fact>
    Public Sub ListadoCursosColoreaSinDiplomaYAvisaDeLosCandidatos()
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trempresa, trcentro, trtrabajador, trcodigo, trnombrecompleto) VALUES ('1', '1', 38551, '385510', 'Gil G5, Ada'), ('1', '1', NULL, '385520', 'Paz G5, Leo')")
        Entorno.Ejecutar("PRIVAVIA", "IF NOT EXISTS (SELECT 1 FROM PROFESORES WHERE profid = 3) INSERT INTO PROFESORES (profid, PROFNOMBRE, PROAPELLIDOS) VALUES (3, 'Tres', 'P5')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO TIPOCURSO (TCID, TCNOMBRE) VALUES (38551, 'Cocteles G5'); INSERT INTO PROMOCIONES (PROID, PRONOMBRE) VALUES (38551, 'Promo G5')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO CURSOS (CUID, CUNOMBRECURSO, CUPRECIO, CUIDPROF, CUIDTIPOCURSO, CUIDPROMO) VALUES (38551, 'Cocteleria G5', 100, '3', 38551, '38551')")
        ' Ada's diploma column is NULL; Leo is still a candidate (no trtrabajador).
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO DETALLECURSOS (DCID, DCIDCURSO, DCCODTRA, DCEMPRESA, DCPRECIO, DCENVIADODIPLOMA) VALUES (38551, '38551', '385510', 1, 100, NULL), (38552, '38551', '385520', 1, 100, 'N')")
        Dim f = Abrir(Of ListadoCursos)("GestionarCursoToolStripMenuItem")
        f.CheckBox1ncul.Checked = True : f.CheckBox2ncul.Checked = True : f.CheckBox3ncul.Checked = True : f.CheckBox5ncul.Checked = True
        f.TextBox1ncul.Text = "Cocteleria G5"
        Using m As New Mensajes
            Pulsar(f.PictureBox1ncul)
            ' A left click on the header of column 1 is raised as a user's would be; the colouring
            ' must survive it.
            GetType(DataGridView).GetMethod("OnColumnHeaderMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.DataGridView2ncul, {New DataGridViewCellMouseEventArgs(1, -1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))})
            Dim ada = f.DataGridView2ncul.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("dcid").Value) = "38551")
            ' A NULL diploma flag colours the cell LightCoral.
            Assert.Equal(Drawing.Color.LightCoral, ada.Cells("DCENVIADODIPLOMA").Style.BackColor)
            Assert.Empty(m.Textos)
            f.DataGridView2ncul.ClearSelection()
            f.DataGridView2ncul.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("dcid").Value) = "38552").Selected = True
            ' PictureBox3 on the selected candidate warns once, and the warning names him.
            Pulsar(f.PictureBox3)
            Assert.StartsWith("Estos trabajadores son candidatos todavía", m.Textos.Single())
            Assert.Contains("Paz G5, Leo", m.Textos.Single())
        End Using
    End Sub

    ''' <summary>Types the start and end times in NuevoCurso and presses Enter in the end box.</summary>
    Private Shared Sub Horario(f As NuevoCurso, inicio As String, fin As String)
        f.MaskedTextBox1NPIc.Text = inicio : f.MaskedTextBox2NPIc.Text = fin
        ' A key raised through OnKeyPress of Mono's MaskedTextBox does not reach the form's handler, so it is called as the Enter key calls it.
        GetType(NuevoCurso).GetMethod("MaskedTextBox2_KeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {f.MaskedTextBox2NPIc, New KeyPressEventArgs(ChrW(13))})
    End Sub

    <Fact>
    Public Sub NuevoCursoCuentaLasHorasDelDiaYAvisaDeMasDeOcho()
        Dim f = Abrir(Of NuevoCurso)("NuevoCursoToolStripMenuItem1")
        Using m As New Mensajes
            ' 08:00 to 16:30 is 8.5 hours, over the limit of 8, so a message follows.
            Horario(f, "08:00", "16:30")
            Assert.Equal(8.5, CDbl(f.TextBox2NPIc.Text))
            ' 12:00 to 01:00 crosses midnight: 24 - 12 + 1 = 13 hours, also warned.
            Horario(f, "12:00", "01:00")
            Assert.Equal(13, CDbl(f.TextBox2NPIc.Text))
            ' 22:10 to 02:00 is 1 h 50 min plus 2 h, about 3.83 hours, under 8, so no message.
            Horario(f, "22:10", "02:00")
            Assert.Equal(3.83, Math.Round(CDbl(f.TextBox2NPIc.Text), 2))
            ' 25:00 is not a valid hour and gets only the format message.
            Horario(f, "25:00", "02:00")
            Assert.Equal({"NO SE PUEDEN PONER MAS DE 8 HORAS", "NO SE PUEDEN PONER MAS DE 8 HORAS", "LA HORA NO ES CORRECTA"}, m.Textos.ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub PruebaFiltrosMuestraCadaPeticionUnaVezBajoSuCabecera()
        ' One RESTAURACION row whose IDPADRE, client and worker ids all equal its own id 6170.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, IDPADRE, idcliente, cliente, CATEGORIA, IDTRABAJADOR, TRABAJADOR, fechainicio, FECHAFIN, TIPOCONTRATO, empresa, centro) VALUES (6170, 6170, 6170, 'CLI PF G6', 'CAMARERO', 6170, 'TRAB PF G6', @f, @f, 'DIARIO DE CONTRATO', '1', '1')", "@f", New Date(2022, 1, 5))
        Dim f = Abrir(Of pruebaFiltros)("FiltrosToolStripMenuItem")
        ' Two searches in a row; the request must still show once, not once per search.
        f.Button1.PerformClick()
        f.Button1.PerformClick()
        Dim g = f.DataGridViewVerPetPis
        Assert.Equal(1, g.Rows.Cast(Of DataGridViewRow).Count(Function(r) CInt(r.Cells("id").Value) = 6170))
        ' Columns 4, 5 and 34 are checked for both header text and bound property.
        Assert.Equal("Nº idpadre|Petición id|Hecho por RECIBIDOPOR", String.Join("|", {4, 5, 34}.Select(Function(i) g.Columns(i).HeaderText & " " & g.Columns(i).DataPropertyName)))
    End Sub
End Class
