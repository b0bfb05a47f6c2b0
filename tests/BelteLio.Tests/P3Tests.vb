Imports System.IO
Imports System.Reflection
Imports BelteLio

''' <summary>P3: contracts, documents, signatures and PDFs.</summary>
Public Class P3Tests
    ''' <summary>Where the jobs write the share \\rutacapIP\datos\fotos (Mono maps it under MONO_IOMAP).</summary>
    Private Shared ReadOnly Compartida As String = Path.Combine(Path.GetTempPath(), "beltelio-p3")

    Public Sub New()
        Entorno.Preparar()
        Directory.CreateDirectory(Path.Combine(Compartida, "datos", "fotos"))
        AsignacionVariables.rutacapIP = Compartida.TrimStart("/"c)
    End Sub

    Private Shared Sub Clic(c As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>Company 93 with centre 931 and worker 9301, seen by DocumentoLibre.</summary>
    Private Shared Sub EmpresaConTrabajador()
        If Entorno.Ejecutar("no3001", "SELECT * FROM empres WHERE epempresa = '93'").Rows.Count > 0 Then Exit Sub
        Entorno.Ejecutar("no3001", "INSERT INTO empres (epempresa, epnombre) VALUES ('93', 'EMPRESA P3')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO centro (ctrid, ctrcentro) VALUES ('931', 'CENTRO P3')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO DETALLECENTROS (DETCCENTRO, DETCEMPRESA) VALUES ('931', '93')")
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trempresa, trcentro, trnif, trnombre, trnombrecompleto) VALUES ('9301', '93', '931', '00000093T', 'LUCIA', 'LUCIA P3 TRES')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (IDTRABAJADOR, empresa, centro) VALUES ('9301', '93', '931')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO TIPOSDOCUMENTOS (TIID, TINOMBRE, TIACTIVO, TIINTERNO, TICUERPO2, TITITULO) VALUES ('9301', 'AVISO P3', 0, 0, 'Estimado #Nombre, con DNI #DNI, le comunicamos el cambio.', 'AVISO')")
    End Sub

    <Fact>
    Public Sub DocumentoLibreGuardaElPdfEnDocumentos()
        EmpresaConTrabajador()
        ' The company and centre of the session (envioDocumento converts them to numbers).
        AsignacionVariables.valorEmpresa = "93"
        AsignacionVariables.valorCentro = "931"
        Using f As New DocumentoLibre, m As New Mensajes
            f.Show()
            f.ListBoxempguvpp.SelectedIndex = f.ListBoxempguvpp.Items.Cast(Of Object).ToList().FindIndex(Function(i) i.CampoOculto = "93")
            Clic(f.ListBoxempguvpp)
            f.ComboBoxTipoDoc.SelectedValue = "9301"
            f.TextBoxdocttitra.Text = "9301"
            f.CheckBoxfirtra.Checked = True
            f.Buttonmesant.Visible = True
            f.Buttonmesant.PerformClick()
            Assert.Equal({"Documento enviado con exito"}, m.Textos.ToArray())
        End Using
        Dim d = Entorno.Ejecutar("PRIVAVIA", "SELECT DSID, DSDOCUMENTO, DSTIPODOC, DSCENTRO FROM DOCUMENTOS WHERE dsIDTRABAJADOR = 9301 AND DSEMPRESA = 93")
        Assert.Equal(1, d.Rows.Count)
        Dim pdf = CType(d.Rows(0)("DSDOCUMENTO"), Byte())
        Assert.Equal("%PDF", Text.Encoding.ASCII.GetString(pdf, 0, 4))
        Assert.Equal(10, d.Rows(0)("DSTIPODOC"))
        Assert.Equal(931, d.Rows(0)("DSCENTRO"))
        Assert.Equal(1, Entorno.Ejecutar("PRIVAVIA", "SELECT * FROM DETALLEDOCUMENTOS WHERE DDPIDDOCUMENTO = @id AND DDPTIPOESTADO = '1'", "@id", CStr(d.Rows(0)("DSID"))).Rows.Count)
    End Sub

    <Fact>
    Public Sub LeerPDFLeeElTextoDeLasPaginas()
        Dim archivo = Path.Combine(Compartida, "ssett.pdf")
        Dim doc As New iTextSharp.text.Document
        Using fs As New FileStream(archivo, FileMode.Create)
            iTextSharp.text.pdf.PdfWriter.GetInstance(doc, fs)
            doc.Open()
            doc.Add(New iTextSharp.text.Paragraph("DIAS COT. 12 ALTA 00000093T"))
            doc.Close()
        End Using
        Using f As New LeerPDF
            f.Show()
            f.recorrePaginas(archivo)
            Assert.Contains("DIAS COT. 12 ALTA 00000093T", f.RichTextBox1.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ControlPlantillasGuardaLaPlantillaSoloSiSeConfirma()
        EmpresaConTrabajador()
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO TIPOSDOCUMENTOS (TIID, TINOMBRE, TIACTIVO, TIINTERNO, TICUERPO2, TITITULO) VALUES ('9302', 'PLANTILLA P3', 0, 0, 'Cuerpo viejo', 'Titulo viejo')")
        Using f As New ControlPlantillas, m As New Mensajes
            f.Show()
            f.ComboBoxTipoDoc2.SelectedValue = "9302"
            Assert.Equal("Cuerpo viejo", f.RichTextBoxcuerpo2.Text)
            f.RichTextBoxcuerpo2.Text = "Cuerpo nuevo #Nombre"
            f.RichTextBoxtitulo2.Text = "Titulo nuevo"
            m.Respuesta = DialogResult.No
            f.Buttonvisualiza.PerformClick()
            Assert.Equal("Cuerpo viejo", Entorno.Ejecutar("PRIVAVIA", "SELECT TICUERPO2 FROM TIPOSDOCUMENTOS WHERE TIID = '9302'").Rows(0)(0))
            m.Respuesta = DialogResult.Yes
            f.Buttonvisualiza.PerformClick()
            Assert.Equal({"¿Seguro que quieres modificar esta plantilla?", "Modificación cancelada.", "¿Seguro que quieres modificar esta plantilla?", "Plantilla actualizada con exito"}, m.Textos.ToArray())
        End Using
        Dim t = Entorno.Ejecutar("PRIVAVIA", "SELECT TICUERPO2, TITITULO FROM TIPOSDOCUMENTOS WHERE TIID = '9302'")
        Assert.Equal("Cuerpo nuevo #Nombre", t.Rows(0)(0))
        Assert.Equal("Titulo nuevo", t.Rows(0)(1))
    End Sub

    <Fact>
    Public Sub ControlExcepcionesListaYEliminaLaExcepcionElegida()
        EmpresaConTrabajador()
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO EXCEPCIONESFIRMA (EXEMPRESA, EXCENTRO, EXIDTRABAJADOR, excontrato, exfechaini, exfechafin, EXFECHA, EXIDEMPLEADO, EXOBSERVACION) VALUES ('93', '931', '9301', '93017', '2024-01-01', '2024-12-31', '2024-01-01', '1', 'P3')")
        Using f As New ControlExcepciones, m As New Mensajes
            f.Show()
            f.Buttonelme.PerformClick()
            f.TextBoxtraex.Text = "9301"
            f.Buttonbex.PerformClick()
            Assert.Equal(1, f.DataGridViewEx.Rows.Count)
            Assert.Equal("LUCIA P3 TRES", f.DataGridViewEx.Rows(0).Cells("trnombrecompleto").Value)
            f.DataGridViewEx.Rows(0).Selected = True
            m.Respuesta = DialogResult.Yes
            f.Buttonelme.PerformClick()
            Assert.Equal({"No hay nada seleccionado", "¿seguro que quiere excluir el contrato 93017?", "Contrato eliminado con éxito"}, m.Textos.ToArray())
        End Using
        Assert.Equal(0, Entorno.Ejecutar("PRIVAVIA", "SELECT * FROM EXCEPCIONESFIRMA WHERE EXIDTRABAJADOR = '9301'").Rows.Count)
    End Sub

    <Fact>
    Public Sub AccesoPideAceptarLasCondicionesLegalesYCambiaLaClave()
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO EMPLEADO (Id, Nombre, Pass, NivelAcceso, DPTO, Autorizado, OKCONDICIONES, GRADO, Correo) VALUES (9303, 'nuevop3', 'clave3', '1', 'RRHH', 'N', 'N', '1', 'nuevo@p3.example')")
        Dim vistas As New List(Of String)
        Dim reloj As New Timer With {.Interval = 100}
        AddHandler reloj.Tick, Sub()
                                   Dim c = Application.OpenForms.OfType(Of condicioneslegales)().FirstOrDefault()
                                   If c Is Nothing OrElse Not c.Visible OrElse vistas.Count > 1 Then Exit Sub
                                   vistas.Add("condiciones")
                                   If vistas.Count = 1 Then c.Button1.PerformClick() : Exit Sub
                                   c.CheckBox1.Checked = True
                                   c.Button1.PerformClick()
                               End Sub
        Try
            Using a As New Acceso, m As New Mensajes
                reloj.Start()
                a.Show()
                a.TextBoxUsuario.Text = "nuevop3"
                a.TextBoxPass.Text = "clave3"
                a.ButtonEntrar.PerformClick()
                reloj.Stop()
                Assert.NotEqual(DialogResult.OK, a.DialogResult)
                Assert.Equal("Hay que aceptar las condiciones legales", m.Textos(0))
                Assert.StartsWith("ACTUALIZACIÓN DE SEGURIDAD", m.Textos.Last())
            End Using
            Dim e = Entorno.Ejecutar("PRIVAVIA", "SELECT OKCONDICIONES, Pass FROM EMPLEADO WHERE Id = 9303")
            Assert.Equal("S", e.Rows(0)(0))
            Assert.NotEqual("clave3", e.Rows(0)(1))
            Assert.Equal(1, Entorno.Ejecutar("PRIVAVIA", "SELECT * FROM DETALLECONDICIONES WHERE DCONDEMPLEADO = '9303'").Rows.Count)
        Finally
            reloj.Stop()
            Using a As New Acceso
                a.Show()
                a.TextBoxUsuario.Text = "admin"
                a.TextBoxPass.Text = "clave"
                a.ButtonEntrar.PerformClick()
            End Using
        End Try
    End Sub

    <Fact>
    Public Sub ControlClientesObligadosPasaElClienteElegidoAObligados()
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE, CLBLOQUEADO) VALUES ('1', '931', 1930, 'CLIENTE P3', 'N')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO MODIFPETICIONES (IDMODIFICACION, MODIFICACION) SELECT 930000, 'P3' WHERE NOT EXISTS (SELECT * FROM MODIFPETICIONES)")
        Using f As New ControlClientesObligados, m As New Mensajes
            f.Show()
            Clic(f.PictureBox3PREP)
            Dim fila = f.DataGridViewCLSO.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("clcodigo").Value) = "1930")
            f.DataGridViewCLSO.ClearSelection()
            fila.Selected = True
            Clic(f.PictureBox3PREP)
            Assert.Equal("Nada que autorizar", m.Textos(0))
            Assert.DoesNotContain(f.DataGridViewCLSO.Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells("clcodigo").Value) = "1930")
            Assert.Contains(f.DataGridViewCLOB.Rows.Cast(Of DataGridViewRow), Function(r) r.Cells.Cast(Of DataGridViewCell).Any(Function(c) CStr(c.Value) = "CLIENTE P3"))
        End Using
        Assert.Equal(1, Entorno.Ejecutar("PRIVAVIA", "SELECT * FROM CLIENTESOBLIGADOS WHERE CLPIDCLIENTE = '1930' AND CLPCENTRO = '931' AND CLPIDEMPLEADO = '1'").Rows.Count)
        Assert.Equal(1, Entorno.Ejecutar("PRIVAVIA", "SELECT * FROM MODIFPETICIONES WHERE MODIFICACION = 'Añadido el cliente 1930 a clientes obligados para la firma'").Rows.Count)
    End Sub
End Class
