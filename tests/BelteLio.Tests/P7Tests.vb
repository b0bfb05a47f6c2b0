Imports System.Reflection
Imports BelteLio

''' <summary>P7: agenda, appointments, contacts, clients, users and the control screens.</summary>
Public Class P7Tests
    Public Sub New()
        Entorno.Preparar()
        Ejecutar("PRIVAVIA", "IF NOT EXISTS (SELECT 1 FROM AG2TIPOS WHERE AG2TID = '701')
            INSERT INTO AG2TIPOS (AG2TID, AG2TNOMBRE) VALUES ('701', 'Llamada P7')
            IF NOT EXISTS (SELECT 1 FROM AG2TIPORECEPCION WHERE AG2RID = '701')
            INSERT INTO AG2TIPORECEPCION (AG2RID, AG2RNOMBRE) VALUES ('701', 'Telefono P7')
            IF NOT EXISTS (SELECT 1 FROM AG2PARAQUIEN WHERE AG2PID = '701')
            INSERT INTO AG2PARAQUIEN (AG2PID, AG2PNOMBRE, AG2PHOTEL, AG2IDORIGEN) VALUES ('701', 'INFORMATICA', 0, 701)
            IF NOT EXISTS (SELECT 1 FROM AG2PARAQUIEN WHERE AG2PID = '702')
            INSERT INTO AG2PARAQUIEN (AG2PID, AG2PNOMBRE, AG2PHOTEL, AG2IDORIGEN) VALUES ('702', 'RRHH P7', 0, 702)")
    End Sub

    ''' <summary>Raises a control's protected On... method, as a user's click does.</summary>
    Private Shared Sub Lanzar(control As Object, metodo As String, e As EventArgs)
        control.GetType().GetMethod(metodo, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {e.GetType()}, Nothing).Invoke(control, {e})
        Application.DoEvents()
    End Sub

    ''' <summary>Picks a list entry by its value, as a user's choice does (the combo may already show it).</summary>
    Private Shared Sub Elegir(combo As ComboBox, valor As Object)
        combo.SelectedIndex = -1
        combo.SelectedValue = valor
        Application.DoEvents()
    End Sub

    Private Shared Function Tarea(detalle As String, paraquien As Integer) As Integer
        Return CInt(Ejecutar("PRIVAVIA", "INSERT INTO AGENDA2 (AG2IDEMPLEADO, AG2IDPARAQUIEN, AG2IDTIPO, AG2IDRECEPCION, AG2OBSERVACION, AG2IDORIGEN, AG2FECHA, AG2EMPRESA)
            VALUES ('1', @p, 701, 701, @d, @p, GETDATE(), 3); SELECT SCOPE_IDENTITY() AS id", "@p", paraquien, "@d", detalle).Rows(0)(0))
    End Function

    Private Shared Function Fila(f As AgendaV2, id As Integer) As DataGridViewRow
        Return f.DataGridViewAG2.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells("AG2ID").Value) = id)
    End Function

    <Fact>
    Public Sub AgendaListaLasTareasDelDepartamento()
        Dim id = Tarea("Tarea lista P7", 701)
        Using f As New AgendaV2, m As New Mensajes
            f.Show()
            Dim r = Fila(f, id)
            Assert.Equal("INFORMATICA", r.Cells("AG2PNOMBRE").Value)
            Assert.Equal("Llamada P7", r.Cells("AG2TNOMBRE").Value)
            Assert.Empty(m.Textos)
        End Using
    End Sub

    <Fact>
    Public Sub AgendaNuevaTareaSeGuardaYSeLista()
        Using f As New AgendaV2, m As New Mensajes
            f.Show()
            Elegir(f.ComboBoxagnptp, "701")
            Elegir(f.ComboBoxagnpre, "701")
            Elegir(f.ComboBoxagdptnt, "701")
            f.TextBoxdetalle.Text = "Nueva tarea P7"
            Lanzar(f.PictureBoxagbnp, "OnClick", EventArgs.Empty)
            Dim t = Ejecutar("PRIVAVIA", "SELECT AG2ID, AG2IDPARAQUIEN, AG2IDEMPLEADO, AG2ESTADO FROM AGENDA2 WHERE AG2OBSERVACION = 'Nueva tarea P7'")
            Assert.Equal(1, t.Rows.Count)
            Assert.Equal(701, CInt(t.Rows(0)("AG2IDPARAQUIEN")))
            Assert.Equal("1", t.Rows(0)("AG2IDEMPLEADO"))
            f.Buttonagact.PerformClick()
            Assert.NotNull(Fila(f, CInt(t.Rows(0)("AG2ID"))))
            Assert.Empty(m.Textos)
        End Using
    End Sub

    <Fact>
    Public Sub AgendaNuevaTareaRechazaLoQueFalta()
        Using f As New AgendaV2, m As New Mensajes
            f.Show()
            f.TextBoxcanditti.Text = "5"
            f.TextBoxAGTTINT.Text = "6"
            Lanzar(f.PictureBoxagbnp, "OnClick", EventArgs.Empty)
            f.TextBoxcanditti.Text = ""
            f.TextBoxAGTTINT.Text = ""
            Lanzar(f.PictureBoxagbnp, "OnClick", EventArgs.Empty)
            Elegir(f.ComboBoxagnptp, "701")
            Elegir(f.ComboBoxagnpre, "701")
            Elegir(f.ComboBoxagdptnt, "701")
            Lanzar(f.PictureBoxagbnp, "OnClick", EventArgs.Empty)
            Assert.Equal({"no puedes tener numero de trabajador y candidato a la vez", "Tienes que seleccionar una acción", "Tienes que poner el detalle de la tarea"}, m.Textos.ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub AgendaCerrarUnaTareaDejaLaTrazaYElEstado()
        Dim id = Tarea("Tarea a cerrar P7", 701)
        Using f As New AgendaV2, m As New Mensajes With {.Respuesta = DialogResult.Yes}
            f.Show()
            f.DataGridViewAG2.CurrentCell = Fila(f, id).Cells("AG2ID")
            Lanzar(f.DataGridViewAG2, "OnRowHeaderMouseClick", New DataGridViewCellMouseEventArgs(-1, f.DataGridViewAG2.CurrentCell.RowIndex, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
            f.TextBoxNACC.Text = "Resuelto P7"
            f.CheckBoxCERENT.Checked = True
            Lanzar(f.PictureBoxNTRZ, "OnClick", EventArgs.Empty)
            Assert.Equal(2, CInt(Ejecutar("PRIVAVIA", "SELECT AG2ESTADO FROM AGENDA2 WHERE AG2ID = @id", "@id", id).Rows(0)(0)))
            Assert.Equal("Tarea cerrada: Resuelto P7", Ejecutar("PRIVAVIA", "SELECT DAG2ACCION FROM DETALLEAGENDA2 WHERE DAG2IDAGENDA = @id", "@id", CStr(id)).Rows(0)(0))
            Assert.Equal({$"¿Estas seguro de cerrar la tarea {id}?"}, m.Textos.ToArray())
            Assert.Equal("0", f.Labelagid.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AgendaNoDejaTocarUnaTareaEscaladaAOtroDepartamento()
        Dim id = Tarea("Tarea de otro P7", 702)
        Using f As New AgendaV2, m As New Mensajes, d As New Dialogos("NONONONO")
            f.Show()
            Lanzar(f.PictureBoxNTRZ, "OnClick", EventArgs.Empty)
            f.DataGridViewAG2.CurrentCell = Fila(f, id).Cells("AG2ID")
            Lanzar(f.DataGridViewAG2, "OnRowHeaderMouseClick", New DataGridViewCellMouseEventArgs(-1, f.DataGridViewAG2.CurrentCell.RowIndex, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
            f.TextBoxNACC.Text = "Algo P7"
            Lanzar(f.PictureBoxNTRZ, "OnClick", EventArgs.Empty)
            Assert.Equal("No se ha seleccionado ninguna tarea", m.Textos(0))
            Assert.StartsWith("Esta tarea ha sido escalada a otro departamento", m.Textos(1))
            Assert.Equal({"NONONONO"}, d.Vistos.ToArray())
            Assert.Equal(0, Ejecutar("PRIVAVIA", "SELECT * FROM DETALLEAGENDA2 WHERE DAG2IDAGENDA = @id", "@id", CStr(id)).Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub ContactosGuardaUnContactoYLoLista()
        Using f As New BaseContactos, m As New Mensajes
            f.Show()
            f.Button1VPETTSCbc.PerformClick()
            f.TextBox1bc.Text = "Cliente P7"
            f.Button1VPETTSCbc.PerformClick()
            f.TextBox2bc.Text = "Ana P7"
            f.Button1VPETTSCbc.PerformClick()
            f.TextBox3bc.Text = "ana@p7.test"
            f.Button1VPETTSCbc.PerformClick()
            Assert.Equal({"Falta el nombre del cliente", "Falta el nombre de la persona de contacto", "Falta el correo electronico"}, m.Textos.ToArray())
            Assert.Equal("Ana P7", Ejecutar("PRIVAVIA", "SELECT BCCONTACTO FROM BASECONTACTOS WHERE BCCLIENTE = 'Cliente P7' AND BCEMAIL = 'ana@p7.test'").Rows(0)(0))
            Assert.Contains(CType(f.DataGridView1bc.DataSource, DataTable).Rows.Cast(Of DataRow), Function(r) r("BCCLIENTE").ToString() = "Cliente P7")
        End Using
    End Sub

    <Fact>
    Public Sub CumpleanosListaLosTrabajadoresConContratoQueCumplenHoy()
        Dim hoy = Date.Today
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

    <Fact>
    Public Sub CambiarBBDDPasaAPruebasYVuelve()
        Dim privavia = AsignacionVariables.CadenaConexionPrivavia, sydania = AsignacionVariables.CadenaConexionSYDANIA
        Try
            Using f As New CambiarBBDD
                f.Show()
                Assert.Equal("Normal", f.Label3bbdd.Text)
                Lanzar(f.PictureBox1bbdd, "OnClick", EventArgs.Empty)
                Assert.Equal("100", AsignacionVariables.ModoSG)
                Assert.Contains("Data Source=127.0.0.1," & Entorno.Puerto & ";", AsignacionVariables.CadenaConexionPrivavia)
                Assert.Contains("initial catalog=PRIVAVIAPRUEBAS;", AsignacionVariables.CadenaConexionPrivavia)
                Assert.Contains("initial catalog=no3100;", AsignacionVariables.CadenaConexionSYDANIA)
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
            AsignacionVariables.ModoSG = "001"
            AsignacionVariables.ModoSG2 = ""
            AsignacionVariables.CadenaConexionPrivavia = privavia
            AsignacionVariables.CadenaConexionSYDANIA = sydania
        End Try
    End Sub

    <Fact>
    Public Sub UsuariosDeClienteDaDeAltaUnUsuarioDelCliente()
        Ejecutar("PRIVAVIA", "INSERT INTO DETALLEEMPLEADOS (IDEMPLEADO, empresa, idcliente, idsubcliente, centro) VALUES ('1', '4', 7077, '1', '1');
            INSERT INTO no3001.dbo.clientes (clempresa, clcodigo, clcentro, CLNOMBRE) VALUES ('4', 7077, '1', ' Cliente usuarios P7');
            INSERT INTO no3001.dbo.cencli (cclempresa, cclcodigo, cclcentrocliente, cclcentro, CCLNOMBRE) VALUES (4, '7077', 1, '1', 'Hotel P7')")
        Using g As New GestionUsuariosCliente, m As New Mensajes
            g.Show()
            Lanzar(g.PictureBox1GCGSH, "OnClick", EventArgs.Empty)
            Dim f = BelteLio.My.MyProject.Forms.NuevoUsuario
            Assert.True(f.Visible)
            f.TextBox1.Text = "Usuario Cliente P7"
            f.Button1.PerformClick()
            f.TextBox2.Text = "ucp7"
            f.TextBox3.Text = "clave7"
            f.TextBox4.Text = "ucp7@p7.test"
            f.Button1.PerformClick()
            Dim u = Ejecutar("PRIVAVIA", "SELECT NivelAcceso, autorizado, idcliente, empresa, centro FROM EMPLEADO WHERE NOMBRE = 'ucp7'")
            Assert.Equal({"20", "N", AsignacionVariables.Cli, AsignacionVariables.valorEmpresa, AsignacionVariables.valorCentro}, u.Rows(0).ItemArray.Select(Function(v) v.ToString()).ToArray())
            Assert.Equal({"Falta el nombre de usuario", "Usuario añadido con exito"}, m.Textos.ToArray())
        End Using
    End Sub
End Class

''' <summary>Closes the program's own dialogs named when they open (as a user would) and keeps their names.</summary>
Public Class Dialogos
    Implements IDisposable
    Public ReadOnly Vistos As New List(Of String)
    Private ReadOnly nombres As String()
    Private WithEvents reloj As New Timer With {.Interval = 50}

    Public Sub New(ParamArray nombres As String())
        Me.nombres = nombres
        reloj.Start()
    End Sub

    Private Sub Mirar(sender As Object, e As EventArgs) Handles reloj.Tick
        For Each f In Application.OpenForms.Cast(Of Form).ToList()
            If nombres.Contains(f.Name) AndAlso f.Modal Then
                Vistos.Add(f.Name)
                f.Close()
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        reloj.Stop()
    End Sub
End Class
