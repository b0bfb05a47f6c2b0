Imports System.Reflection
Imports BelteLio

''' <summary>P5: training, courses and candidates (EDUCA, PRL).</summary>
Public Class P5Tests
    Implements IDisposable
    Private ReadOnly menu As MDIMenu

    Public Sub New()
        Entorno.Preparar()
        menu = New MDIMenu
        menu.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        menu.Dispose()
    End Sub

    ''' <summary>Clicks the MDIMenu item and returns the screen it opened in PanelContenedor.</summary>
    Private Function Abrir(Of T As Form)(item As String) As T
        CType(menu.GetType().GetProperty(item, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(menu), ToolStripMenuItem).PerformClick()
        Return menu.PanelContenedor.Controls.OfType(Of T)().Single()
    End Function

    ''' <summary>Raises the Click of a PictureBox or Label, whose handlers are private.</summary>
    Private Shared Sub Pulsar(c As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    Private Shared Function Valor(catalogo As String, sql As String, ParamArray p() As Object) As Object
        Dim t = Entorno.Ejecutar(catalogo, sql, p)
        Return If(t.Rows.Count = 0, Nothing, t.Rows(0)(0))
    End Function

    <Fact>
    Public Sub ProfesoresAñadeElProfesorConElIdSiguienteAunqueLosIdsPasenDeNueve()
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO PROFESORES (profid, PROFNOMBRE, PROAPELLIDOS) VALUES (9, 'Nueve', 'P5'), (10, 'Diez', 'P5')")
        Dim f = Abrir(Of Profesores)("ControlProfesoresToolStripMenuItem")
        f.TextBox1nculp.Text = "Lucia" : f.TextBox5nculp.Text = "Ramos P5" : f.TextBox3nculp.Text = "600000000"
        f.TextBox4nculp.Text = "Formacion" : f.TextBox2nculp.Text = "lucia@example.com"
        Pulsar(f.PictureBox1prof)
        Dim nuevo = CInt(Valor("PRIVAVIA", "SELECT profid FROM PROFESORES WHERE PROAPELLIDOS = 'Ramos P5'"))
        Assert.Equal(CInt(Valor("PRIVAVIA", "SELECT MAX(profid) FROM PROFESORES WHERE PROAPELLIDOS <> 'Ramos P5'")) + 1, nuevo)
        Assert.Contains("Ramos P5", f.DataGridView2nculp.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)))
    End Sub

    <Fact>
    Public Sub ProfesoresPidePorOrdenElPrimerCampoVacio()
        Dim f = Abrir(Of Profesores)("ControlProfesoresToolStripMenuItem")
        Using m As New Mensajes
            f.TextBox1nculp.Text = " "
            Pulsar(f.PictureBox1prof)
            f.TextBox1nculp.Text = "Ana" : f.TextBox5nculp.Text = "Sin Email P5" : f.TextBox3nculp.Text = "6" : f.TextBox4nculp.Text = "X"
            Pulsar(f.PictureBox1prof)
            Assert.Equal({"Pon un nombre", "Pon el email"}, m.Textos.ToArray())
        End Using
        Assert.Null(Valor("PRIVAVIA", "SELECT profid FROM PROFESORES WHERE PROAPELLIDOS = 'Sin Email P5'"))
    End Sub

    <Fact>
    Public Sub PromocionesYTiposDeCursoSeAñadenConElIdSiguiente()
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
    Public Sub NuevoCursoGuardaElCursoConElIdSiguiente()
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO CURSOS (CUID, CUNOMBRECURSO) VALUES (9, 'Curso nueve P5'), (10, 'Curso diez P5')")
        Dim f = Abrir(Of NuevoCurso)("NuevoCursoToolStripMenuItem1")
        Using m As New Mensajes
            f.TextBox1ncu.Text = "Camareros P5" : f.TextBox2ncu.Text = "120" : f.TextBoxhoras.Text = "40" : f.CheckBox2ncu.Checked = False
            Pulsar(f.PictureBox1ncu)
            Assert.Equal("Curso añadido con exito", m.Textos.Last())
        End Using
        Dim fila = Entorno.Ejecutar("PRIVAVIA", "SELECT CUID, CUPRECIO, CUHORASCURSO, CUUSUARIO FROM CURSOS WHERE CUNOMBRECURSO = 'Camareros P5'").Rows(0)
        Assert.True(CInt(fila("CUID")) >= 11)
        Assert.Equal(120D, CDec(fila("CUPRECIO")))
        Assert.Equal("40", CStr(fila("CUHORASCURSO")))
    End Sub

    <Fact>
    Public Sub NuevoCursoRechazaSinPrecioSinHorasYFechasAlReves()
        Dim f = Abrir(Of NuevoCurso)("NuevoCursoToolStripMenuItem1")
        Using m As New Mensajes
            f.TextBox1ncu.Text = "Mal P5" : f.CheckBox2ncu.Checked = False
            Pulsar(f.PictureBox1ncu)
            f.TextBox2ncu.Text = "10"
            Pulsar(f.PictureBox1ncu)
            f.TextBoxhoras.Text = "5"
            f.DateTimePicker1ncu.Value = Date.Today.AddDays(3)
            f.DateTimePicker2ncu.Value = Date.Today
            Pulsar(f.PictureBox1ncu)
            Assert.Equal({"Falta poner el precio", "Falta poner las horas del curso", "Las fechas no estan correctas. revisalas por favor"}, m.Textos.ToArray())
        End Using
        Assert.Null(Valor("PRIVAVIA", "SELECT CUID FROM CURSOS WHERE CUNOMBRECURSO = 'Mal P5'"))
    End Sub

    <Fact>
    Public Sub ModificarCursoGuardaNotasYObservacionDelAlumno()
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO DETALLECURSOS (DCID, DCNOTAP, DCNOTAT) VALUES (7501, 0, 0)")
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
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trempresa, trcentro, trtrabajador, trcodigo, trnombre, trapellido1, trapellido2, trnombrecompleto, trnif, trfechanac, tremail) VALUES ('1', '1', @c, @c, 'Eva', 'Gil', 'Sanz', 'Gil Sanz, Eva', '00000000T', '1990-05-31', '')", "@c", codigo)
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO TIPOSCURSOSSHERCO (TCPIDCURSO, TCPNOMBRE, TCPENUSO, TCPCADUCIDAD) VALUES (@c, @n, 0, 365)", "@c", curso, "@n", "PRL " & curso)
        Entorno.Ejecutar("PRIVAVIA", "IF NOT EXISTS (SELECT 1 FROM PROFESORES WHERE profid = 3) INSERT INTO PROFESORES (profid, PROFNOMBRE, PROAPELLIDOS) VALUES (3, 'Tres', 'P5')")
        Dim f = Abrir(Of AsignarCursos)("AñadirCursoTrabajadorToolStripMenuItem")
        f.ComboBox4empcu.Text = "ETT"
        f.ComboBoxcentcu.Text = "Madrid"
        f.CheckBoxsincontra.Checked = True
        f.CheckBoxigcatcu.Checked = True
        f.TextBox1VPETTac.Text = codigo
        f.DataGridViewaccursos.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("TCPIDCURSO").Value) = curso).Cells("Selpcu2c").Value = True
        f.BtnBuscarCursos.PerformClick()
        f.DataGridViewtracur.Rows(0).Cells("Selpcu").Value = True
        Return f
    End Function

    ''' <summary>Picks the teacher with PROFID 3 in the combo, as a click on his name does.</summary>
    Private Shared Sub Profesor(f As AsignarCursos)
        f.ComboBoxprof.SelectedIndex = f.ComboBoxprof.Items.Cast(Of DataRowView).ToList().FindIndex(Function(r) CInt(r("PROFID")) = 3)
    End Sub

    <Fact>
    Public Sub AsignarCursoPresencialGuardaElCursoYLaTraza()
        Dim f = AsignarPreparado("75101", "75101")
        Assert.Equal(1, f.DataGridViewtracur.Rows.Count)
        f.CheckBoxpresencial.Checked = True
        Profesor(f)
        f.TextBoxubipre.Text = "Aula 2"
        Using m As New Mensajes
            Pulsar(f.PictureBox3PREP)
            Assert.StartsWith("1 Usuarios registrados", m.Textos.Single())
        End Using
        Dim c = Entorno.Ejecutar("PRIVAVIA", "SELECT CFPRESENCIAL, CFPROFESOR, CFUBICACION, cfcurso, CFEMPLEADO, cFcentro FROM CURSOSPRL WHERE CFCANDIDATO = '75101'").Rows.Cast(Of DataRow).Single()
        Assert.Equal({"S", "3", "Aula 2", "PRL 75101", "1", "1"}, c.ItemArray.Select(Function(v) Convert.ToString(v)).ToArray())
        Assert.Equal("PRL 75101", Valor("PRIVAVIA", "SELECT TRZOBSERVACION FROM TRAZAS WHERE TRZIDCANDIDATO = '75101' AND TRZTIPO = 1"))
        Assert.Equal(1, f.DataGridViewcurasig.Rows.Count)
    End Sub

    <Fact>
    Public Sub AsignarCursoPresencialPideProfesorYUbicacionYSacaAlAsignadoDePendientes()
        Dim f = AsignarPreparado("75102", "75102")
        f.CheckBoxpresencial.Checked = True
        f.ComboBoxprof.SelectedIndex = -1
        Using m As New Mensajes
            Pulsar(f.PictureBox3PREP)
            Profesor(f)
            Pulsar(f.PictureBox3PREP)
            Assert.Equal({"Falta poner el profesor, pincha en el nombre del profesor", "Falta poner la ubicación"}, m.Textos.ToArray())
            Assert.Null(Valor("PRIVAVIA", "SELECT CFCANDIDATO FROM CURSOSPRL WHERE CFCANDIDATO = '75102'"))
            f.TextBoxubipre.Text = "Aula 1"
            Pulsar(f.PictureBox3PREP)
        End Using
        Assert.Equal(0, f.DataGridViewtracur.Rows.Count)
        Assert.Equal(1, CInt(Valor("PRIVAVIA", "SELECT COUNT(*) FROM CURSOSPRL WHERE CFCANDIDATO = '75102'")))
    End Sub

    <Fact>
    Public Sub ControlCatPRLEnlazaLaCategoriaConElCursoYLaDesenlaza()
        Entorno.Ejecutar("no3001", "INSERT INTO catego (cacodigo, canombre) VALUES (7601, 'Camarero P5')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO EnlaceDptoCat (IDCATEGORIA) VALUES (7601)")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO TIPOSCURSOSSHERCO (TCPIDCURSO, TCPNOMBRE, TCPENUSO) VALUES ('7601', 'PRL camareros P5', 0)")
        Dim f = Abrir(Of ControlCatPRL)("AsignarCursosPorCategoríaToolStripMenuItem")
        f.ComboBoxUnitarios.SelectedValue = "7601"
        Pulsar(f.PictureBox2CCF)
        Using m As New Mensajes
            f.DataGridViewBase.Rows.Cast(Of DataGridViewRow).Single(Function(r) CInt(r.Cells("IDCATEGORIA").Value) = 7601).Cells("Sel").Value = True
            Pulsar(f.PictureBox4)
            Assert.Equal("7601", Valor("PRIVAVIA", "SELECT CodigoRiesgo FROM EnlaceDptoCat WHERE IDCATEGORIA = 7601"))
            Dim enlazada = f.DataGridViewunit.Rows.Cast(Of DataGridViewRow).Single(Function(r) CInt(r.Cells("IDCATEGORIA").Value) = 7601)
            Assert.Equal("PRL camareros P5", enlazada.Cells("TCPNOMBRE").Value)
            enlazada.Cells("Sel2").Value = True
            Pulsar(f.PictureBox5)
            Assert.Equal({"categorías actualizadas con exito", "categorías actualizadas con exito"}, m.Textos.ToArray())
        End Using
        Assert.IsType(Of DBNull)(Valor("PRIVAVIA", "SELECT CodigoRiesgo FROM EnlaceDptoCat WHERE IDCATEGORIA = 7601"))
    End Sub

    <Fact>
    Public Sub ControlExcepPRLBuscaAlTrabajadorPorNumeroYGuardaLaExcepcion()
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trempresa, trcentro, trtrabajador, trcodigo, trnombrecompleto) VALUES ('1', '1', 7701, '77010', 'Ruiz P5, Ana')")
        Dim f = Abrir(Of ControlExcepPRL)("ExcepcionesPRLToolStripMenuItem")
        Using m As New Mensajes
            f.Button1u.PerformClick()
            f.ComboBoxemprat.Text = "ETT"
            f.TextBoxexttitra.Text = "7701"
            GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.TextBoxexttitra, {New KeyPressEventArgs(Chr(13))})
            Assert.Equal("Ruiz P5, Ana", f.TextBoxexnomtra.Text)
            f.Button1u.PerformClick()
            f.TextBoxCausaEX.Text = "Curso hecho en otra empresa"
            f.Button1u.PerformClick()
            Assert.Equal({"Tienes que seleccionar un trabajador", "Tienes que poner la causa"}, m.Textos.Take(2).ToArray())
        End Using
        Dim fila = Entorno.Ejecutar("PRIVAVIA", "SELECT EXPEMPRESA, EXCAUSA, EXEMPLEADO FROM EXCEPCIONESPRL WHERE EXIDCANDIDATO = '77010'").Rows.Cast(Of DataRow).Single()
        Assert.Equal({"1", "Curso hecho en otra empresa", "1"}, fila.ItemArray.Select(Function(v) CStr(v)).ToArray())
    End Sub

    <Fact>
    Public Sub GestionPreguntasAñadeLaPreguntaSoloConDosRespuestasNoValidasUnaAVeces()
        Dim f = Abrir(Of gestionpreguntas)("PreguntasToolStripMenuItem1")
        Using m As New Mensajes
            f.TextBoxpreg.Text = "¿Llegas puntual? P5"
            f.TextBoxresp.Text = "Puntualidad"
            f.CheckBoxress.Checked = True : f.CheckBoxresn.Checked = True : f.CheckBoxaveces.Checked = False
            f.Buttonapreg.PerformClick()
            Assert.Equal({"Hay que tener clickeadas solo 2 opciones de respuesta no valida y una de ellas es ""A veces"""}, m.Textos.ToArray())
            Assert.Null(Valor("PRIVAVIA", "SELECT IDPREGUNTA FROM PREGUNTAS WHERE PREGUNTA = '¿Llegas puntual? P5'"))
            f.CheckBoxresn.Checked = False : f.CheckBoxaveces.Checked = True
            f.Buttonapreg.PerformClick()
        End Using
        Dim fila = Entorno.Ejecutar("PRIVAVIA", "SELECT PREGUNTACABECERA, RESPUESTAVALIDA, PREGUNTAACTIVA FROM PREGUNTAS WHERE PREGUNTA = '¿Llegas puntual? P5'").Rows.Cast(Of DataRow).Single()
        Assert.Equal({"Puntualidad", "1", "0"}, fila.ItemArray.Select(Function(v) CStr(v)).ToArray())
    End Sub

    <Fact>
    Public Sub TabletEducaGuardaElAlumnoYElTemaDeLaTabletMarcada()
        Entorno.Ejecutar("PRIVAVIA", "IF NOT EXISTS (SELECT 1 FROM tablets) INSERT INTO tablets (Id, Nombre, tema) VALUES (1, 'a', 't'), (2, 'b', 't'), (3, 'c', 't'), (4, 'd', 't'), (5, 'e', 't')")
        Dim f = Abrir(Of TabletEduca)("ControlTabletsToolStripMenuItem")
        f.CheckBox3.Checked = True
        f.TextBox1.Text = "Marta P5"
        f.TextBox2.Text = "Protocolo de sala"
        f.Button1.PerformClick()
        Dim filas = Entorno.Ejecutar("PRIVAVIA", "SELECT Id FROM tablets WHERE Nombre = 'Marta P5' AND tema = 'Protocolo de sala'")
        Assert.Equal({3}, filas.Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))).ToArray())
    End Sub

    <Fact>
    Public Sub VerCandidatosSinListaLosCandidatosSinTrabajadorNiEntrevistaDelPeriodo()
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trempresa, trcodigo, trnombrecompleto, trfecha, trentrevista) VALUES ('1', '78001', 'Candidato nuevo P5', @hoy, NULL), ('1', '78002', 'Candidato entrevistado P5', @hoy, 'S'), ('1', '78003', 'Candidato antiguo P5', @antes, NULL)", "@hoy", Date.Today, "@antes", Date.Today.AddDays(-40))
        Dim f = Abrir(Of VerCandidatosSin)("CandidatosToolStripMenuItem1")
        f.DateTimePicker1.Value = Date.Today.AddDays(-7)
        f.DateTimePicker2.Value = Date.Today
        Pulsar(f.PictureBox1)
        Dim nombres = f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)).Where(Function(n) n.EndsWith(" P5")).ToArray()
        Assert.Equal({"Candidato nuevo P5"}, nombres)
    End Sub
End Class
