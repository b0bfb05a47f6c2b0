Imports BelteLio
Imports System.Reflection

''' <summary>P4: workers, payroll and HR.</summary>
Public Class P4Tests
    Public Sub New()
        Entorno.Preparar()
    End Sub

    ''' <summary>Raises a control's private OnClick, as a click on a PictureBox or Label does.</summary>
    Private Shared Sub Pulsar(c As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {EventArgs.Empty})
    End Sub

    Private Shared Sub Trabajador(id As Integer, nombre As String, Optional empresa As String = "1", Optional centro As String = "1", Optional numss As String = "", Optional nif As String = "")
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trnombrecompleto, trempresa, trcentro, trnumss, trnif, trcodigo) VALUES (@id, @n, @e, @c, @ss, @nif, @id)",
                         "@id", id, "@n", nombre, "@e", empresa, "@c", centro, "@ss", numss, "@nif", nif)
    End Sub

    <Fact>
    Public Sub InformacionBuscaTrabajadorPorNombre()
        Trabajador(940001, "ZUBIRI LASA ANDER P4", numss:="281234567801", nif:="11111111H")
        Using f As New INFORMACION
            f.Show()
            f.TextBox1.Text = "LASA ANDER P4"
            f.Button1.PerformClick()
            Assert.Equal(1, f.DataGridView1INF.Rows.Count)
            Assert.Equal("11111111H", f.DataGridView1INF.Rows(0).Cells(1).Value)
            Assert.Equal("281234567801", f.DataGridView1INF.Rows(0).Cells(4).Value)
        End Using
    End Sub

    <Fact>
    Public Sub InformacionPideCadenaYFiltraPorEmpresaYCentro99()
        Trabajador(940002, "OTXOA P4 CENTRO NOVENTAYNUEVE", centro:="99")
        Dim acceso = AsignacionVariables.VarAcceso
        Using f As New INFORMACION, m As New Mensajes
            f.Show()
            f.Button1.PerformClick()
            Assert.Equal({"Escribe la cadena de busqueda"}, m.Textos.ToArray())
            f.TextBox1.Text = "P4 CENTRO NOVENTAYNUEVE"
            f.Button1.PerformClick()
            Assert.Equal(1, f.DataGridView1INF.Rows.Count)
            f.Button4.PerformClick()
            f.Button1.PerformClick()
            Assert.Equal(0, f.DataGridView1INF.Rows.Count)
            f.Button3.PerformClick()
            Try
                AsignacionVariables.VarAcceso = "3"
                f.Button1.PerformClick()
                Assert.Equal(0, f.DataGridView1INF.Rows.Count)
            Finally
                AsignacionVariables.VarAcceso = acceso
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ComentarioSeAnadeAlTrabajador()
        Trabajador(940003, "ARANA P4 COMENTARIO", numss:="289999000003")
        Entorno.Ejecutar("no3001", "INSERT INTO parametros (parcodigo, parvalor, parnombre) VALUES ('TOBS', '7', 'PUNTUALIDAD')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO DETALLEEVALUA (IDDETALLEEVALUA, IDEMPRESA, IDTRABAJADOR) VALUES (94000, '9', 0)")
        AsignacionVariables.NumSS = "289999000003"
        AsignacionVariables.emp = "1"
        AsignacionVariables.CodigoSYDANIA = "940003"
        Using f As New ComentariosTrabajador, m As New Mensajes
            f.Show()
            f.Button2.PerformClick()
            f.TextBox8.Text = "Llega tarde"
            f.ComboBox1.SelectedIndex = -1
            f.ComboBox1.SelectedIndex = 0
            f.Button2.PerformClick()
            Assert.Equal({"Escribe primero el comentario", "Comentario añadido con exito"}, m.Textos.ToArray())
            Assert.Equal(1, f.DataGridCom1.Rows.Count)
            Assert.Equal("Llega tarde", f.DataGridCom1.Rows(0).Cells(4).Value)
        End Using
        Dim d = Entorno.Ejecutar("PRIVAVIA", "SELECT IDDETALLEEVALUA, USUARIO FROM DETALLEEVALUA WHERE IDTRABAJADOR = 940003")
        Assert.Equal(1, d.Rows.Count)
        Assert.True(CInt(d.Rows(0)(0)) > 94000)
    End Sub

    <Fact>
    Public Sub ActualizarConvenioRehaceLasLineasDelContrato()
        Entorno.Ejecutar("no3001", "INSERT INTO uconve (ucconvenio, uccategoria, uctiposal, ucunitario, ucfinicio, ucffinal, ucvalor, ucporinc, ucporindemn) VALUES (711, 94005, 1, 9405, '2022-01-01', NULL, 12.5, 0, 0)")
        Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, ctcliente, ctcencli, ctcatesalario, ctfechaini, ctfechafinprev) VALUES (940005, 1, 1, 9405, 1, 94005, '2022-05-01', '2022-06-30')")
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclempresa, cclcentro, cclcodigo, cclcentrocliente, cclconvenio, cclconveniolaboral) VALUES (1, 1, 9405, 1, 711, 1)")
        Entorno.Ejecutar("no3001", "INSERT INTO ucentr (utempresa, utcentro, utcliente, utcencli, utunitario, utcategoria) VALUES (1, 1, 9405, 1, 9405, 94005)")
        Entorno.Ejecutar("no3001", "INSERT INTO ucontra (uoempresa, uocentro, uocontrato, uounitario, uovalor) VALUES (1, 1, 940005, 9405, 9)")
        Using f As New ActualizarConvenio, m As New Mensajes
            f.Show()
            f.Button1.PerformClick()
            f.Button2.PerformClick()
            Assert.Empty(m.Textos)
        End Using
        Dim d = Entorno.Ejecutar("no3001", "SELECT uovalor, uoimplab FROM ucontra WHERE uocontrato = 940005")
        Assert.Equal(1, d.Rows.Count)
        Assert.Equal(12.5D, CDec(d.Rows(0)(0)))
        Assert.Equal("N", d.Rows(0)(1))
    End Sub
    <Fact>
    Public Sub UnirTramosSiltraMarcaTodosMenosElPrimero()
        Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, cttipcon, ctfechaini, ctfechafinprev) VALUES (940010, 1, 1, 502, '2023-03-01', '2023-03-31')")
        For Each d In {"2023-03-01", "2023-03-08", "2023-03-15", "2023-03-22"}
            Entorno.Ejecutar("no3001", "INSERT INTO histramo (htempresa, htcentro, htcontrato, htnumero, htfechadesde) VALUES ('1', '1', '940010', '94001', @d)", "@d", d)
        Next
        AsignacionVariables.Cadena1 = ""
        Using f As New unirtramossiltra, m As New Mensajes
            f.Show()
            f.ComboBox3CUPIS.Text = "ETT"
            f.ComboBox2CUPIS.Text = "Madrid"
            f.ComboBox5CUPIS.Text = "2023"
            f.ComboBox7CUPIS.Text = "MARZO"
            f.Button1VPETT.PerformClick()
            Assert.Equal({"Operacion realizada con exito"}, m.Textos.ToArray())
        End Using
        Dim t = Entorno.Ejecutar("no3001", "SELECT ISNULL(htunir, '') FROM histramo WHERE htnumero = '94001' ORDER BY htfechadesde")
        Assert.Equal({"", "S", "S", "S"}, t.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray())
    End Sub

    <Fact>
    Public Sub EnvioSepeSeListaYSeBloquea()
        Trabajador(940020, "IRIGOIEN P4 SEPE", nif:="94002000S")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO ENVIOSEPE (IDSEPE, DNI, empresa, MESENVIO, ANOENVIO, bloqueado, ENVIADO) VALUES ('94020', '94002000S', '1', '03', '2024', 'N', 'N')")
        Using f As New ControlEnvioSEPE, m As New Mensajes
            m.Respuesta = DialogResult.Yes
            f.Show()
            f.Button1.PerformClick()
            f.ComboBox1.SelectedItem = "ETT"
            f.ComboBox5.SelectedItem = "2024"
            f.ComboBox7.SelectedItem = "MARZO"
            f.TextBox1.Text = "94002000S"
            f.Button4.PerformClick()
            Assert.Equal(1, f.DataGridViewsepe.Rows.Count)
            f.DataGridViewsepe.Rows(0).Selected = True
            f.Button1.PerformClick()
            Assert.Equal({"Nada que bloquear", "Se van a bloquear 1 registros", "Se han bloqueado 1 registros"}, m.Textos.ToArray())
        End Using
        Assert.Equal("S", Entorno.Ejecutar("PRIVAVIA", "SELECT bloqueado FROM ENVIOSEPE WHERE IDSEPE = '94020'").Rows(0)(0))
    End Sub
    <Fact>
    Public Sub DiasTrabajadosCuentaFechasDistintasDeContratosDiarios()
        Trabajador(940030, "BERASATEGI P4 DIAS")
        For Each r In {({"2031-01-05", ""}), ({"2031-01-05", ""}), ({"2031-01-06", ""}), ({"2031-01-07", "F"})}
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (IDTRABAJADOR, EMPRESA, FECHAINICIO, TIPOCONTRATO, ESTADO) VALUES (940030, 1, @f, 'DIARIO DE CONTRATO', NULLIF(@e, ''))", "@f", r(0), "@e", r(1))
        Next
        Using f As New DiasTrabajados
            f.Show()
            f.DateTimePicker2VPETTd.Value = New Date(2031, 1, 31)
            f.DateTimePicker1VPETTd.Value = New Date(2031, 1, 1)
            f.Buttonbusdias.PerformClick()
            Dim fila = f.DataGridViewdiastra.Rows.Cast(Of DataGridViewRow).Single(Function(r) CInt(r.Cells("idtrabajador").Value) = 940030)
            Assert.Equal(2, CInt(fila.Cells("dias").Value))
        End Using
    End Sub

    <Fact>
    Public Sub EmbargosMuestranLoRetenidoYSoloLosActivos()
        Trabajador(940040, "GOIKOETXEA P4 EMBARGO")
        Entorno.Ejecutar("no3001", "INSERT INTO retjudtrab (rttempresa, rtttrabajador, rttnumret, rttimporte, rttfechaini, rttnombretitular, rttexpediente) VALUES ('1', '940040', '1', 1500, '2031-02-03', 'AEAT', 'EXP94A'), ('1', '940040', '2', 100, '2031-02-10', 'TGSS', 'EXP94B')")
        Entorno.Ejecutar("no3001", "INSERT INTO remret (rrempresa, rrtrabajador, rrnumret, rrretjud, rrimporte) VALUES ('1', '940040', '1', 'T', 250), ('1', '940040', '1', 'T', 150), ('1', '940040', '1', 'F', 999), ('1', '940040', '2', 'T', 100)")
        Using f As New ControlEmbargos
            f.Show()
            f.DateTimePicker2AG2.Value = New Date(2031, 2, 28)
            f.DateTimePicker1AG2.Value = New Date(2031, 2, 1)
            f.CheckBoxembf.Checked = False
            f.Buttonagact.PerformClick()
            Dim filas = Function() f.DataGridViewembargos.Rows.Cast(Of DataGridViewRow).Where(Function(r) CStr(r.Cells("rtttrabajador").Value) = "940040").
                Select(Function(r) r.Cells("rttexpediente").Value & ":" & CInt(r.Cells("retenido").Value) & ":" & CInt(r.Cells("pendiente").Value)).ToArray()
            Assert.Equal({"EXP94A:400:1100"}, filas())
            f.CheckBoxIGFechas.Checked = False
            f.Buttonagact.PerformClick()
            Assert.Equal({"EXP94A:400:1100", "EXP94B:100:0"}, filas())
            f.DateTimePicker1AG2.Value = New Date(2031, 2, 5)
            f.Buttonagact.PerformClick()
            Assert.Equal({"EXP94B:100:0"}, filas())
        End Using
    End Sub
    <Fact>
    Public Sub AnticiposDelPeriodoConSuTotalOcultandoCanceladosYSoloPendientes()
        Trabajador(940050, "ETXEBERRIA P4 ANTICIPO")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO AGENDA2 (AG2IDTIPO, AG2EMPRESA, AG2IDTRABAJADOR, AG2CANTIDAD, AG2ESTADO, AGANTICIPO, AG2FECHA) VALUES (1, 1, '940050', 200, 0, 0, '2031-03-10'), (1, 1, '940050', 50, 9, 0, '2031-03-11'), (1, 1, '940050', 70, 0, 1, '2031-03-12')")
        Using f As New ControlAnticipos
            f.Show()
            f.DateTimePicker2VPETTSCa.Value = New Date(2031, 3, 31)
            f.DateTimePicker1VPETTSCa.Value = New Date(2031, 3, 1)
            f.Button1.PerformClick()
            Assert.Equal("2:270", f.Labelantcant.Text & ":" & f.Labeltotanti.Text)
            f.CheckBoxantcancel.Checked = False
            f.Button1.PerformClick()
            Assert.Equal("3:320", f.Labelantcant.Text & ":" & f.Labeltotanti.Text)
            f.CheckBoxantipend.Checked = True
            f.Button1.PerformClick()
            Assert.Equal("2:250", f.Labelantcant.Text & ":" & f.Labeltotanti.Text)
        End Using
    End Sub
End Class
