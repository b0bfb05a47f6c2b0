' Drives the program's document, signature, contract-day and PDF screens end to end. Most Facts
' seed rows in the no3001, PRIVAVIA or ttidoc001 databases through Entorno.Ejecutar, open a form,
' work its controls as a user would, and then check both what the form shows and what it wrote
' back. The small helpers reach protected event raisers (OnClick, OnKeyPress, OnCellClick,
' OnPrintPage) through reflection, so clicks on picture boxes, list boxes and grid cells run the
' same handlers a mouse would. Mensajes records the message texts shown (Textos) and answers
' confirmations (Respuesta). Folder dialogs and modal forms are answered by Forms timers, which
' tick while those dialogs run their own message loop. All tests share one database and the
' AsignacionVariables globals, so they use distinct ids and insert shared reference rows only when
' absent.
Imports System.IO
Imports System.Reflection
Imports BelteLio

''' <summary>P3: contracts, documents, signatures and PDFs.</summary>
Public Class P3Tests
    Implements IClassFixture(Of Servicios)
    ''' <summary>
    ''' The single Servicios instance xUnit shares across this class's tests. The trace and mail
    ''' tests read what the program sent to it through Recibidos.
    ''' </summary>
    Private ReadOnly servicios As Servicios

    ''' <summary>
    ''' xUnit builds a new instance of the class for every Fact, so this constructor runs before
    ''' each test, calling Entorno.Preparar first.
    ''' </summary>
    Public Sub New(servicios As Servicios)
        Me.servicios = servicios
        Entorno.Preparar()
        ' The preview of DocumentoLibre and the document viewer both write their PDFs into
        ' datos\fotos under the share, as the PorraDoc and TUFICHERO checks show. The folder must
        ' exist before any job writes there.
        Directory.CreateDirectory(Path.Combine(Entorno.Compartida, "datos", "fotos"))
    End Sub

    ''' <summary>
    ''' Control.OnClick is protected, so it is fetched by reflection and invoked to raise Click on
    ''' controls that have no PerformClick, such as picture boxes and list boxes. An exception
    ''' thrown by the handler reaches the caller wrapped in TargetInvocationException. That is why
    ''' the annex tests expect that type, with a Win32Exception inside.
    ''' </summary>
    Private Shared Sub Clic(c As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>A key typed into a control (Enter: ChrW(13)).</summary>
    Private Shared Sub Tecla(c As Control, tecla As Char)
        ' Raises KeyPress through the protected OnKeyPress. Tecla(box, ChrW(13)) is how the tests
        ' run the Enter handlers that turn a typed number into a worker's or client's name.
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {New KeyPressEventArgs(tecla)})
    End Sub

    ''' <summary>A private field of a form, as the handler that fills it from a file dialog leaves it.</summary>
    Private Shared Sub Campo(f As Object, nombre As String, valor As Object)
        ' GetField returns Nothing when no non-public instance field has that name, and SetValue
        ' then fails with NullReferenceException. A renamed field in the form therefore breaks the
        ' test here, not later in the job.
        f.GetType().GetField(nombre, BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(f, valor)
    End Sub

    ''' <summary>Answers the folder dialogs a job opens (their SelectedPath set beforehand) by closing them.</summary>
    Private Class Carpetas
        Implements IDisposable
        ''' <summary>
        ''' System.Windows.Forms.Timer ticks on the UI thread, so its ticks only arrive while a
        ''' message loop runs. That is the case while a folder dialog is showing modally.
        ''' </summary>
        Private WithEvents reloj As New Timer With {.Interval = 50}
        Public Sub New()
            reloj.Start()
        End Sub
        Private Sub Mirar(sender As Object, e As EventArgs) Handles reloj.Tick
            For Each f In Application.OpenForms.Cast(Of Form).ToList()
                ' Any open form whose type lives in the System.Windows.Forms namespace is a
                ' built-in dialog and is closed without OK, so the job sees the dialog cancelled.
                ' MessageBoxForm is spared so message boxes stay with Mensajes, and forms of the
                ' program's own namespace are never closed. ToList copies OpenForms because
                ' closing a form changes that collection.
                If f.GetType().Namespace = "System.Windows.Forms" AndAlso f.GetType().Name <> "MessageBoxForm" Then f.Close()
            Next
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Dispose only stops the timer, so a Using block limits the cancelling to the calls
            ' made inside it. A later dialog in the same test is left to be answered in another
            ' way.
            reloj.Stop()
        End Sub
    End Class

    ''' <summary>A row of MODIFPETICIONES, whose MAX the jobs that log a change add one to.</summary>
    Private Shared Sub HayModificaciones()
        ' The NOT EXISTS guard inserts the seed row only when the table is empty. The table then
        ' holds at least one row, so MAX(IDMODIFICACION) is not NULL, and later calls from other
        ' tests insert nothing.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO MODIFPETICIONES (IDMODIFICACION, MODIFICACION) SELECT 930000, 'P3' WHERE NOT EXISTS (SELECT * FROM MODIFPETICIONES)")
    End Sub

    ''' <summary>Company 93 with centre 931 and worker 9301, seen by DocumentoLibre.</summary>
    Private Shared Sub EmpresaConTrabajador()
        ' Only company 93 is checked, because all the rows below are inserted together. An
        ' existing company means the centre, the worker, the restaurant row and document type 9301
        ' are already there, so the helper returns without duplicating them.
        If Entorno.Ejecutar("no3001", "SELECT * FROM empres WHERE epempresa = '93'").Rows.Count > 0 Then Exit Sub
        Entorno.Ejecutar("no3001", "INSERT INTO empres (epempresa, epnombre) VALUES ('93', 'EMPRESA P3')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO centro (ctrid, ctrcentro) VALUES ('931', 'CENTRO P3')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO DETALLECENTROS (DETCCENTRO, DETCEMPRESA) VALUES ('931', '93')")
        ' Worker 9301's first name and NIF 00000093T are what the preview test expects in place of
        ' the template's #Nombre and #DNI markers.
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trempresa, trcentro, trnif, trnombre, trnombrecompleto) VALUES ('9301', '93', '931', '00000093T', 'LUCIA', 'LUCIA P3 TRES')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (IDTRABAJADOR, empresa, centro) VALUES ('9301', '93', '931')")
        ' Document type 9301 carries a body with #Nombre and #DNI markers and the title AVISO; the
        ' screens below choose it through ComboBoxTipoDoc.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO TIPOSDOCUMENTOS (TIID, TINOMBRE, TIACTIVO, TIINTERNO, TICUERPO2, TITITULO) VALUES ('9301', 'AVISO P3', 0, 0, 'Estimado #Nombre, con DNI #DNI, le comunicamos el cambio.', 'AVISO')")
    End Sub

    ''' <summary>
    ''' DocumentoLibre with company 93's notice chosen for its worker 9301, to sign, in a session
    ''' without company and centre: the jobs use those chosen on the screen.
    ''' </summary>
    Private Shared Function DocumentoLibreElegido() As DocumentoLibre
        EmpresaConTrabajador()
        ' The rows are ensured before signing in without a company. The form's lists therefore
        ' find company 93 when it loads, and the jobs have to take company and centre from the
        ' screen.
        Entorno.EntrarSinEmpresa()
        Dim f As New DocumentoLibre
        ' Show runs the form's Load handler, which fills ListBoxempguvpp; the selection below
        ' needs those items.
        f.Show()
        ' Items are matched through their CampoOculto member, late-bound on Object. FindIndex
        ' yields -1 when company 93 is missing, and SelectedIndex -1 only clears the selection, so
        ' a missing company surfaces in later asserts.
        f.ListBoxempguvpp.SelectedIndex = f.ListBoxempguvpp.Items.Cast(Of Object).ToList().FindIndex(Function(i) i.CampoOculto = "93")
        ' Setting SelectedIndex does not raise Click. The handler that reacts to a user picking
        ' the company is therefore raised explicitly, after the index is set.
        Clic(f.ListBoxempguvpp)
        f.ComboBoxTipoDoc.SelectedValue = "9301"
        f.TextBoxdocttitra.Text = "9301"
        f.CheckBoxfirtra.Checked = True
        ' The caller owns the returned form and disposes it through Using.
        Return f
    End Function

    <Fact>
    Public Sub DocumentoLibreGuardaElPdfEnDocumentos()
        Using f = DocumentoLibreElegido(), m As New Mensajes
            ' Button.PerformClick raises Click only when the button can be selected, which needs
            ' it visible. The hidden send button is shown first.
            f.Buttonmesant.Visible = True
            f.Buttonmesant.PerformClick()
            ' Exactly one message, the success text: any extra prompt or error would change the
            ' array.
            Assert.Equal({"Documento enviado con exito"}, m.Textos.ToArray())
        End Using
        ' The session has no company, so finding the row under DSEMPRESA 93 shows the send used
        ' the company chosen on the screen. DSCENTRO 931 shows the same for the centre.
        Dim d = Entorno.Ejecutar("PRIVAVIA", "SELECT DSID, DSDOCUMENTO, DSTIPODOC, DSCENTRO FROM DOCUMENTOS WHERE dsIDTRABAJADOR = 9301 AND DSEMPRESA = 93")
        Assert.Equal(1, d.Rows.Count)
        Dim pdf = CType(d.Rows(0)("DSDOCUMENTO"), Byte())
        ' A PDF file begins with the bytes %PDF. Reading four ASCII characters of the stored blob
        ' checks that a PDF was stored, not the template text.
        Assert.Equal("%PDF", Text.Encoding.ASCII.GetString(pdf, 0, 4))
        Assert.Equal(10, d.Rows(0)("DSTIPODOC"))
        Assert.Equal(931, d.Rows(0)("DSCENTRO"))
        ' DSID is passed as a string parameter. Exactly one DETALLEDOCUMENTOS row in state '1'
        ' must accompany the new document.
        Assert.Equal(1, Entorno.Ejecutar("PRIVAVIA", "SELECT * FROM DETALLEDOCUMENTOS WHERE DDPIDDOCUMENTO = @id AND DDPTIPOESTADO = '1'", "@id", CStr(d.Rows(0)("DSID"))).Rows.Count)
    End Sub

    <Fact>
    Public Sub LeerPDFLeeElTextoDeLasPaginas()
        ' A real one-page PDF is written with iTextSharp so the reader parses genuine content. The
        ' Using closes the stream only after doc.Close has written the file.
        Dim archivo = Path.Combine(Entorno.Compartida, "ssett.pdf")
        Dim doc As New iTextSharp.text.Document
        Using fs As New FileStream(archivo, FileMode.Create)
            iTextSharp.text.pdf.PdfWriter.GetInstance(doc, fs)
            doc.Open()
            doc.Add(New iTextSharp.text.Paragraph("DIAS COT. 12 ALTA 00000093T"))
            doc.Close()
        End Using
        Using f As New LeerPDF
            f.Show()
            ' recorrePaginas is called directly with the path, instead of through the form's file
            ' dialog.
            f.recorrePaginas(archivo)
            Assert.Contains("DIAS COT. 12 ALTA 00000093T", f.RichTextBox1.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ControlPlantillasGuardaLaPlantillaSoloSiSeConfirma()
        EmpresaConTrabajador()
        ' A second document type, 9302, separate from the notice the free-document tests send.
        ' Rewriting its body and title touches no other test.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO TIPOSDOCUMENTOS (TIID, TINOMBRE, TIACTIVO, TIINTERNO, TICUERPO2, TITITULO) VALUES ('9302', 'PLANTILLA P3', 0, 0, 'Cuerpo viejo', 'Titulo viejo')")
        Using f As New ControlPlantillas, m As New Mensajes
            f.Show()
            f.ComboBoxTipoDoc2.SelectedValue = "9302"
            ' Choosing the type loads its stored body into the editor, which is why the old text
            ' shows before any edit.
            Assert.Equal("Cuerpo viejo", f.RichTextBoxcuerpo2.Text)
            f.RichTextBoxcuerpo2.Text = "Cuerpo nuevo #Nombre"
            f.RichTextBoxtitulo2.Text = "Titulo nuevo"
            ' The first press is declined. The table must still hold the old body afterwards,
            ' which shows the update runs only after Yes.
            m.Respuesta = DialogResult.No
            f.Buttonvisualiza.PerformClick()
            Assert.Equal("Cuerpo viejo", Entorno.Ejecutar("PRIVAVIA", "SELECT TICUERPO2 FROM TIPOSDOCUMENTOS WHERE TIID = '9302'").Rows(0)(0))
            m.Respuesta = DialogResult.Yes
            f.Buttonvisualiza.PerformClick()
            ' Both presses show the same confirmation. No adds the cancellation text and Yes the
            ' success text, four messages in that order.
            Assert.Equal({"¿Seguro que quieres modificar esta plantilla?", "Modificación cancelada.", "¿Seguro que quieres modificar esta plantilla?", "Plantilla actualizada con exito"}, m.Textos.ToArray())
        End Using
        ' Read after the form is disposed, so the check sees the stored row and not the edited
        ' boxes.
        Dim t = Entorno.Ejecutar("PRIVAVIA", "SELECT TICUERPO2, TITITULO FROM TIPOSDOCUMENTOS WHERE TIID = '9302'")
        Assert.Equal("Cuerpo nuevo #Nombre", t.Rows(0)(0))
        Assert.Equal("Titulo nuevo", t.Rows(0)(1))
    End Sub

    <Fact>
    Public Sub ControlExcepcionesListaYEliminaLaExcepcionElegida()
        EmpresaConTrabajador()
        ' Exception row tying worker 9301 to contract 93017. The confirmation text must quote that
        ' contract number.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO EXCEPCIONESFIRMA (EXEMPRESA, EXCENTRO, EXIDTRABAJADOR, excontrato, exfechaini, exfechafin, EXFECHA, EXIDEMPLEADO, EXOBSERVACION) VALUES ('93', '931', '9301', '93017', '2024-01-01', '2024-12-31', '2024-01-01', '1', 'P3')")
        Using f As New ControlExcepciones, m As New Mensajes
            f.Show()
            ' Pressed before any search or selection, to get the empty-selection message, the
            ' first of the three expected texts.
            f.Buttonelme.PerformClick()
            f.TextBoxtraex.Text = "9301"
            f.Buttonbex.PerformClick()
            Assert.Equal(1, f.DataGridViewEx.Rows.Count)
            ' The grid joins the exception with the worker table, so trnombrecompleto comes from
            ' trabajador and not from EXCEPCIONESFIRMA.
            Assert.Equal("LUCIA P3 TRES", f.DataGridViewEx.Rows(0).Cells("trnombrecompleto").Value)
            f.DataGridViewEx.Rows(0).Selected = True
            m.Respuesta = DialogResult.Yes
            f.Buttonelme.PerformClick()
            Assert.Equal({"No hay nada seleccionado", "¿seguro que quiere excluir el contrato 93017?", "Contrato eliminado con éxito"}, m.Textos.ToArray())
        End Using
        ' No row left for the worker: the confirmed removal deletes the exception from the table,
        ' not just from the grid.
        Assert.Equal(0, Entorno.Ejecutar("PRIVAVIA", "SELECT * FROM EXCEPCIONESFIRMA WHERE EXIDTRABAJADOR = '9301'").Rows.Count)
    End Sub

    <Fact>
    Public Sub AccesoPideAceptarLasCondicionesLegalesYCambiaLaClave()
        ' A new user with Autorizado 'N' and OKCONDICIONES 'N', so signing in has to pass through
        ' the legal conditions screen.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO EMPLEADO (Id, Nombre, Pass, NivelAcceso, DPTO, Autorizado, OKCONDICIONES, GRADO, Correo) VALUES (9303, 'nuevop3', 'clave3', '1', 'RRHH', 'N', 'N', '1', 'nuevo@p3.example')")
        Dim vistas As New List(Of String)
        Dim reloj As New Timer With {.Interval = 100}
        ' On each tick the handler looks for a visible condicioneslegales form. On its first
        ' appearance it presses Button1 without ticking CheckBox1, which must produce the refusal;
        ' on the second it ticks the box and accepts. Once vistas holds two entries the handler
        ' stops acting.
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
                ' Started before the click because the conditions form is modal: only ticks during
                ' its message loop can drive it.
                reloj.Start()
                a.Show()
                a.TextBoxUsuario.Text = "nuevop3"
                a.TextBoxPass.Text = "clave3"
                a.ButtonEntrar.PerformClick()
                reloj.Stop()
                ' The login form must not report OK. The first message is the refusal from the
                ' unticked attempt, and the last starts with the security update notice.
                Assert.NotEqual(DialogResult.OK, a.DialogResult)
                Assert.Equal("Hay que aceptar las condiciones legales", m.Textos(0))
                Assert.StartsWith("ACTUALIZACIÓN DE SEGURIDAD", m.Textos.Last())
            End Using
            Dim e = Entorno.Ejecutar("PRIVAVIA", "SELECT OKCONDICIONES, Pass FROM EMPLEADO WHERE Id = 9303")
            Assert.Equal("S", e.Rows(0)(0))
            ' Pass must no longer be clave3 after the flow, and one DETALLECONDICIONES row must
            ' exist for employee 9303 next to OKCONDICIONES 'S'.
            Assert.NotEqual("clave3", e.Rows(0)(1))
            Assert.Equal(1, Entorno.Ejecutar("PRIVAVIA", "SELECT * FROM DETALLECONDICIONES WHERE DCONDEMPLEADO = '9303'").Rows.Count)
        Finally
            ' Runs whether or not an assert failed. The timer stops, and admin/clave signs in
            ' again, so the session left for the following tests is admin's and not nuevop3's.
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
        ' Client 1930 of company 1 and centre 931, unblocked ('N'), so it appears in the grid of
        ' clients not yet obliged.
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE, CLBLOQUEADO) VALUES ('1', '931', 1930, 'CLIENTE P3', 'N')")
        ' The move logs a change numbered after MAX(IDMODIFICACION), so the same seed row as
        ' HayModificaciones is written here inline.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO MODIFPETICIONES (IDMODIFICACION, MODIFICACION) SELECT 930000, 'P3' WHERE NOT EXISTS (SELECT * FROM MODIFPETICIONES)")
        Using f As New ControlClientesObligados, m As New Mensajes
            f.Show()
            ' The first click comes with no row selected. It must give 'Nada que autorizar' and
            ' change nothing.
            Clic(f.PictureBox3PREP)
            Dim fila = f.DataGridViewCLSO.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("clcodigo").Value) = "1930")
            ' The selection is cleared first, so the client's row is the only one selected when
            ' the second click runs.
            f.DataGridViewCLSO.ClearSelection()
            fila.Selected = True
            Clic(f.PictureBox3PREP)
            Assert.Equal("Nada que autorizar", m.Textos(0))
            Assert.DoesNotContain(f.DataGridViewCLSO.Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells("clcodigo").Value) = "1930")
            ' The client now shows in the obliged grid, found by its name in any cell.
            Assert.Contains(f.DataGridViewCLOB.Rows.Cast(Of DataGridViewRow), Function(r) r.Cells.Cast(Of DataGridViewCell).Any(Function(c) CStr(c.Value) = "CLIENTE P3"))
        End Using
        Assert.Equal(1, Entorno.Ejecutar("PRIVAVIA", "SELECT * FROM CLIENTESOBLIGADOS WHERE CLPIDCLIENTE = '1930' AND CLPCENTRO = '931' AND CLPIDEMPLEADO = '1'").Rows.Count)
        ' The log text names client 1930. Exactly one matching MODIFPETICIONES row shows this move
        ' was logged once.
        Assert.Equal(1, Entorno.Ejecutar("PRIVAVIA", "SELECT * FROM MODIFPETICIONES WHERE MODIFICACION = 'Añadido el cliente 1930 a clientes obligados para la firma'").Rows.Count)
    End Sub
    <Fact>
    Public Sub AnexoFDEnviaElAnexoConLosCentrosDelTrabajador()
        EmpresaConTrabajador()
        HayModificaciones()
        ' Worker 9311 of company 1, centre 1, marked 'S' in trfijodiscontinuo and with a mobile
        ' number.
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trempresa, trcentro, trnif, trnombre, trnombrecompleto, trfijodiscontinuo, trtelefmovil) VALUES ('9311', '1', '1', '00009311A', 'ANA', 'ANA ANEXO P3', 'S', '600000000')")
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE, CLBLOQUEADO, cldirec, clpoblac, clcodpostal) VALUES ('1', '1', 9311, 'HOTEL ANEXO P3', 'N', 'CALLE UNO', 'MADRID', '28001')")
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclempresa, cclcentro, cclcodigo, cclcentrocliente, CCLNOMBRE, ccldirec, cclpoblac, cclcodpostal) VALUES (1, '1', '9311', 1, 'SALA ANEXO P3', 'CALLE UNO', 'MADRID', '28001')")
        ' Contract 93117 links worker and client. It is the contract CLIENTESASOCIADOSTRA must
        ' record for the client row.
        Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, ctcliente, cttrabajador, ctfechaini) VALUES ('93117', '1', '1', 9311, '9311', '2024-01-01')")
        Entorno.EntrarSinEmpresa()
        Using f As New AnexoFD, m As New Mensajes
            f.Show()
            ' The delegation text is set before the search, so PictureBox1bus searches Madrid's
            ' clients.
            f.ComboBox2del.Text = "Madrid"
            Clic(f.PictureBox1bus)
            f.TextBox7NPIfd.Text = "ANA ANEXO"
            f.ListBox1NPIfd.SelectedIndex = 0
            ' The name box filters ListBox1NPIfd. Clicking the first item puts the worker number
            ' into TextBox16NPIfd.
            Clic(f.ListBox1NPIfd)
            Assert.Equal("9311", f.TextBox16NPIfd.Text)
            ' No message so far: the lookup went through without prompts.
            Assert.Empty(m.Textos)
            ' Enter in the number box runs the reverse lookup and writes the worker's full name
            ' back into the name box.
            Tecla(f.TextBox16NPIfd, ChrW(13))
            Assert.Equal("ANA ANEXO P3", f.TextBox7NPIfd.Text)
            f.DataGridView199FD.ClearSelection()
            ' Single throws unless client 9311 appears exactly once in the search grid.
            f.DataGridView199FD.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("clcodigo").Value) = "9311").Selected = True
            Clic(f.PictureBox3PREP)
            ' The client is now the only row of the annex grid. The second add of the same client
            ' below must be refused and leave that count at one.
            Assert.Equal(1, f.DataGridView1facd.Rows.Count)
            ' The same client again is refused.
            f.DataGridView199FD.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("clcodigo").Value) = "9311").Selected = True
            Clic(f.PictureBox3PREP)
            Assert.Equal({"No se ha podido añadir el cliente de actividad o esta ya metido"}, m.Textos.ToArray())
            ' The job ends opening the WhatsApp link with Process.Start, which Mono without a desktop refuses.
            Dim ex = Assert.Throws(Of TargetInvocationException)(Sub() Clic(f.PictureBox1ax1))
            Assert.IsType(Of ComponentModel.Win32Exception)(ex.InnerException)
        End Using
        Dim d = Entorno.Ejecutar("PRIVAVIA", "SELECT DSID, DSDOCUMENTO, DSTIPODOC, DSEMPRESA FROM DOCUMENTOS WHERE dsIDTRABAJADOR = 9311")
        Assert.Equal(1, d.Rows.Count)
        Assert.Equal("%PDF", Text.Encoding.ASCII.GetString(CType(d.Rows(0)("DSDOCUMENTO"), Byte()), 0, 4))
        ' DSTIPODOC 3 and DSEMPRESA 1: the annex is filed under the worker's company 1, not
        ' company 93.
        Assert.Equal({3, 1}, {d.Rows(0)("DSTIPODOC"), d.Rows(0)("DSEMPRESA")})
        Dim id = CStr(d.Rows(0)("DSID"))
        Assert.Equal(1, Entorno.Ejecutar("PRIVAVIA", "SELECT * FROM DETALLEDOCUMENTOS WHERE DDPIDDOCUMENTO = @id AND DDPTIPOESTADO = '1'", "@id", id).Rows.Count)
        ' Annex number '2' for a worker with no earlier annex. The next test shows the number
        ' follows the highest one already stored.
        Assert.Equal("2", Entorno.Ejecutar("PRIVAVIA", "SELECT axnumero FROM anexos WHERE AXIDDOC = @id AND axidtrabajador = '9311'", "@id", id).Rows(0)(0))
        ' One association row, pointing at the new document id and at contract 93117.
        Dim c = Entorno.Ejecutar("PRIVAVIA", "SELECT CDIDDOC, CDCONTRATO FROM CLIENTESASOCIADOSTRA WHERE CDIDTRABAJADOR = '9311'")
        Assert.Equal(1, c.Rows.Count)
        Assert.Equal(id, c.Rows(0)("CDIDDOC"))
        Assert.Equal("93117", c.Rows(0)("CDCONTRATO"))
    End Sub

    <Fact>
    Public Sub AnexoFDNumeraTrasElMayorYDejaLosCentrosDeOtraDelegacion()
        EmpresaConTrabajador()
        HayModificaciones()
        ' Worker 9312 of company 1 with one contract at the Madrid client 9312; client 9313 lies
        ' in centre 8.
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trempresa, trcentro, trnif, trnombre, trnombrecompleto, trfijodiscontinuo, trtelefmovil) VALUES ('9312', '1', '1', '00009312B', 'EVA', 'EVA ANEXO P3', 'S', '600000001')")
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE, CLBLOQUEADO) VALUES ('1', '1', 9312, 'HOTEL MADRID P3', 'N'), ('1', '8', 9313, 'HOTEL BARCELONA P3', 'N')")
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclempresa, cclcentro, cclcodigo, cclcentrocliente, CCLNOMBRE) VALUES (1, '1', '9312', 1, 'SALA MADRID P3'), (1, '8', '9313', 1, 'SALA BARCELONA P3')")
        Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, ctcliente, cttrabajador, ctfechaini) VALUES ('93127', '1', '1', 9312, '9312', '2024-01-01')")
        ' Annexes II and III already sent, and an unsigned link in Barcelona beside the one in Madrid.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO anexos (AXIDDOC, axempresa, axidtrabajador, axnumero) VALUES ('P3A', 1, '9312', '2'), ('P3B', 1, '9312', '3')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO CLIENTESASOCIADOSTRA (cdidcliente, CDIDSUBCLIENTE, CDIDTRABAJADOR, CDCENTRO) VALUES ('9313', '1', '9312', '8'), ('9312', '1', '9312', '1')")
        Entorno.EntrarSinEmpresa()
        Using f As New AnexoFD, m As New Mensajes
            f.Show()
            f.ComboBox2del.Text = "Madrid"
            f.TextBox16NPIfd.Text = "9312"
            ' Enter on the number loads worker 9312 directly, without the name search the previous
            ' test used.
            Tecla(f.TextBox16NPIfd, ChrW(13))
            ' PictureBox1fd1 loads the worker's linked clients. Only one reaches the annex grid,
            ' although a Barcelona link exists too.
            Clic(f.PictureBox1fd1)
            Assert.Equal(1, f.DataGridView1facd.Rows.Count)
            Dim ex = Assert.Throws(Of TargetInvocationException)(Sub() Clic(f.PictureBox1ax1))
            Assert.IsType(Of ComponentModel.Win32Exception)(ex.InnerException)
        End Using
        ' The stored annexes are 2 and 3, so the new one is 3 + 1 = 4. Counting the annexes would
        ' have given 2 + 1 = 3, so the number follows the highest stored value.
        Assert.Equal("4", Entorno.Ejecutar("PRIVAVIA", "SELECT axnumero FROM anexos WHERE axidtrabajador = '9312' AND AXIDDOC NOT IN ('P3A', 'P3B')").Rows(0)(0))
        ' The Barcelona link (client 9313, centre 8) is still there after the send: the job did
        ' not remove the centre of the other delegation.
        Assert.Equal(1, Entorno.Ejecutar("PRIVAVIA", "SELECT * FROM CLIENTESASOCIADOSTRA WHERE CDIDTRABAJADOR = '9312' AND cdidcliente = '9313'").Rows.Count)
    End Sub

    <Fact>
    Public Sub AtrasosPDFEnviaLosAtrasosYLosPaga()
        EmpresaConTrabajador()
        HayModificaciones()
        ' The arrears job writes its PDF under datos\fotos\Atrasos, so the folder is created
        ' before the send.
        Directory.CreateDirectory(Path.Combine(Entorno.Compartida, "datos", "fotos", "Atrasos"))
        ' Document type 7 is inserted only if missing, because the three arrears tests each need
        ' it and share the database.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO TIPOSDOCUMENTOS (TIID, TINOMBRE, TIACTIVO, TIINTERNO) SELECT '7', 'ATRASOS', 0, 1 WHERE NOT EXISTS (SELECT * FROM TIPOSDOCUMENTOS WHERE TIID = '7')")
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trempresa, trcentro, trnif, trnumss, trnombre, trnombrecompleto) VALUES ('9321', '1', '1', '00009321B', '280000009321', 'RAUL', 'RAUL ATRASOS P3')")
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE, CLBLOQUEADO) VALUES ('1', '1', 9321, 'HOTEL ATRASOS P3', 'N')")
        Entorno.Ejecutar("no3001", "INSERT INTO catego (cacodigo, canombre) VALUES (9321, 'CAMARERO P3')")
        ' Contract 93217 runs from June to November 2022; the stored document name ends with that
        ' year.
        Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, ctcliente, cttrabajador, ctfechaini, ctfechafinreal, ctcatepuesto) VALUES ('93217', '1', '1', 9321, '9321', '2022-06-01', '2022-11-30', '9321')")
        ' Three concept rows of 12.5 each in the contract's payroll history, passed as the @c
        ' parameter.
        For Each c In {90952, 90900, 90951}
            Entorno.Ejecutar("no3001", "INSERT INTO hiscon (hncontrato, hnempresa, hncentro, hntiponom, hnconcepto, hnimporte) VALUES ('93217', 1, '1', 'R', @c, 12.5)", "@c", c)
        Next
        Using f As New AtrasosPDF, m As New Mensajes
            f.Show()
            f.TextBoxNIFabuscar.Text = "00009321B"
            f.Button1.PerformClick()
            Assert.Equal(1, f.DataGridViewAtras.Rows.Count)
            ' Labelcheque shows 12.5, so the amount is not the plain sum of the three rows (3 ×
            ' 12.5 = 37.5).
            Assert.Equal(12.5, CDbl(f.Labelcheque.Text))
            ' Button2 builds and sends the PDF. The second grid then lists the new document as
            ' unpaid.
            f.Button2.PerformClick()
            Assert.Equal(1, f.DataGridViewformaAtrasos.Rows.Count)
            Assert.Equal("NO", f.DataGridViewformaAtrasos.Rows(0).Cells("Pagado").Value)
            ' Payment asks for confirmation with the worker's full name in the text; Yes books it.
            m.Respuesta = DialogResult.Yes
            f.ButtonPago.PerformClick()
            Assert.Equal({"Documento enviado a Shercontrol", "Vas a pagar a RAUL ATRASOS P3. ¿Es correcto? ", "Pago Contabilizado con exito"}, m.Textos.ToArray())
        End Using
        Dim d = Entorno.Ejecutar("PRIVAVIA", "SELECT DSID, DSDOCUMENTO, DSNOMBREDOC FROM DOCUMENTOS WHERE dsIDTRABAJADOR = 9321 AND DSTIPODOC = 7")
        Assert.Equal("Atrasos_9321_9321_2022.pdf", d.Rows(0)("DSNOMBREDOC"))
        Assert.Equal("%PDF", Text.Encoding.ASCII.GetString(CType(d.Rows(0)("DSDOCUMENTO"), Byte()), 0, 4))
        ' The arrears row of the sent document must hold datpagado 1 after the payment, and the
        ' client number 9321 as text.
        Dim a = Entorno.Ejecutar("PRIVAVIA", "SELECT datpagado, DATIDCLIENTE FROM DETALLEATRASOS WHERE datiddocumento = @id", "@id", CStr(d.Rows(0)("DSID")))
        Assert.Equal(1, a.Rows(0)("datpagado"))
        Assert.Equal("9321", a.Rows(0)("DATIDCLIENTE"))
    End Sub

    <Fact>
    Public Sub AtrasosPDFSinUnConceptoReenviaElDocumentoYMuestraSiEstaPagado()
        EmpresaConTrabajador()
        HayModificaciones()
        Directory.CreateDirectory(Path.Combine(Entorno.Compartida, "datos", "fotos", "Atrasos"))
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO TIPOSDOCUMENTOS (TIID, TINOMBRE, TIACTIVO, TIINTERNO) SELECT '7', 'ATRASOS', 0, 1 WHERE NOT EXISTS (SELECT * FROM TIPOSDOCUMENTOS WHERE TIID = '7')")
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trempresa, trcentro, trnif, trnumss, trnombre, trnombrecompleto) VALUES ('9322', '1', '1', '00009322C', '280000009322', 'EVA', 'EVA ATRASOS P3')")
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE, CLBLOQUEADO) VALUES ('1', '1', 9322, 'HOTEL REENVIO P3', 'N')")
        Entorno.Ejecutar("no3001", "INSERT INTO catego (cacodigo, canombre) VALUES (9322, 'COCINERA P3')")
        Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, ctcliente, cttrabajador, ctfechaini, ctfechafinreal, ctcatepuesto) VALUES ('93227', '1', '1', 9322, '9322', '2022-06-01', '2022-11-30', '9322')")
        ' No concept 90951 in the worker's payroll.
        For Each c In {90952, 90900}
            ' Only two concept rows of 20 each; the search still finds arrears without the missing
            ' concept.
            Entorno.Ejecutar("no3001", "INSERT INTO hiscon (hncontrato, hnempresa, hncentro, hntiponom, hnconcepto, hnimporte) VALUES ('93227', 1, '1', 'R', @c, 20)", "@c", c)
        Next
        ' The same document sent and paid before.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO DOCUMENTOS (DSFECHAINI, DSTIPODOC, dsIDTRABAJADOR, DSIDEMPLEADO, DSNOMBREDOC, DSEMPRESA, DSFECHAFIN, DSFECHAACC, DSIDCLIENTE) VALUES ('2023-01-10', 7, 9322, '1', 'Atrasos_9322_9322_2022.pdf', 1, '2022-12-31', '2023-01-10', '9322')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO DETALLEATRASOS (DATIDCLIENTE, datiddocumento, DATIDTRABAJADOR, datpagado) SELECT '9322', DSID, 9322, 1 FROM DOCUMENTOS WHERE dsIDTRABAJADOR = 9322")
        Using f As New AtrasosPDF, m As New Mensajes
            f.Show()
            ' Nothing searched yet: nothing to send or pay.
            f.Button2.PerformClick()
            f.ButtonPago.PerformClick()
            f.TextBoxNIFabuscar.Text = "00009322C"
            ' Search, send, then search again. The second search must list the old paid document
            ' and the new unpaid one.
            f.Button1.PerformClick()
            f.Button2.PerformClick()
            f.Button1.PerformClick()
            ' Ordering by DSID puts the earlier document first, so SI belongs to it and NO to the
            ' one just sent.
            Assert.Equal({"SI", "NO"}, f.DataGridViewformaAtrasos.Rows.Cast(Of DataGridViewRow).OrderBy(Function(r) CInt(r.Cells("DSID").Value)).Select(Function(r) CStr(r.Cells("Pagado").Value)).ToArray())
            Assert.Equal({"No hay atrasos para ese DNI/NIE", "No hay atrasos para ese DNI/NIE", "Documento enviado a Shercontrol"}, m.Textos.ToArray())
        End Using
        ' The new document holds the PDF and its own arrears row.
        Dim d = Entorno.Ejecutar("PRIVAVIA", "SELECT DSID, DSDOCUMENTO FROM DOCUMENTOS WHERE dsIDTRABAJADOR = 9322 ORDER BY DSID")
        ' Two documents: the resend added a row instead of overwriting the old one, and the newer
        ' row (index 1 by DSID) holds a PDF.
        Assert.Equal(2, d.Rows.Count)
        Assert.Equal("%PDF", Text.Encoding.ASCII.GetString(CType(d.Rows(1)("DSDOCUMENTO"), Byte()), 0, 4))
        ' Each document, old and new, has exactly one arrears row.
        For Each r As DataRow In d.Rows
            Assert.Equal(1, Entorno.Ejecutar("PRIVAVIA", "SELECT * FROM DETALLEATRASOS WHERE datiddocumento = @id", "@id", CStr(r("DSID"))).Rows.Count)
        Next
    End Sub

    <Fact>
    Public Sub AtrasosPDFDaSuDocumentoACadaCategoriaEnElCliente()
        EmpresaConTrabajador()
        HayModificaciones()
        Directory.CreateDirectory(Path.Combine(Entorno.Compartida, "datos", "fotos", "Atrasos"))
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO TIPOSDOCUMENTOS (TIID, TINOMBRE, TIACTIVO, TIINTERNO) SELECT '7', 'ATRASOS', 0, 1 WHERE NOT EXISTS (SELECT * FROM TIPOSDOCUMENTOS WHERE TIID = '7')")
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trempresa, trcentro, trnif, trnumss, trnombre, trnombrecompleto) VALUES ('9323', '1', '1', '00009323D', '280000009323', 'ROSA', 'ROSA DOS CATEGORIAS P3')")
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE, CLBLOQUEADO) VALUES ('1', '1', 9323, 'HOTEL DOS CATEGORIAS P3', 'N')")
        Entorno.Ejecutar("no3001", "INSERT INTO catego (cacodigo, canombre) VALUES (9323, 'CAMARERA P3'), (9324, 'GOBERNANTA P3')")
        ' Two contracts at the same client in 2022, one per category.
        Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, ctcliente, cttrabajador, ctfechaini, ctfechafinreal, ctcatepuesto) VALUES ('93237', '1', '1', 9323, '9323', '2022-06-01', '2022-08-31', '9323'), ('93247', '1', '1', 9323, '9323', '2022-09-01', '2022-11-30', '9324')")
        ' One concept row per contract, 10 on the first and 20 on the second.
        Entorno.Ejecutar("no3001", "INSERT INTO hiscon (hncontrato, hnempresa, hncentro, hntiponom, hnconcepto, hnimporte) VALUES ('93237', 1, '1', 'R', 90952, 10), ('93247', 1, '1', 'R', 90952, 20)")
        Using f As New AtrasosPDF, m As New Mensajes
            f.Show()
            f.TextBoxNIFabuscar.Text = "00009323D"
            f.Button1.PerformClick()
            f.Button2.PerformClick()
            ' Sent again in the same session.
            f.Button2.PerformClick()
            Assert.Equal({"Documento enviado a Shercontrol", "Documento enviado a Shercontrol"}, m.Textos.ToArray())
        End Using
        Dim nombres = Entorno.Ejecutar("PRIVAVIA", "SELECT DSNOMBREDOC FROM DOCUMENTOS WHERE dsIDTRABAJADOR = 9323 ORDER BY DSID").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray()
        ' Each send writes one document per category, the second named with the suffix _1. Two
        ' sends give four rows in DSID order: base name, _1, base name, _1.
        Assert.Equal({"Atrasos_9323_9323_2022.pdf", "Atrasos_9323_9323_2022_1.pdf", "Atrasos_9323_9323_2022.pdf", "Atrasos_9323_9323_2022_1.pdf"}, nombres)
        ' The _1 file is on disk, so the second category's PDF was written under its own name and
        ' not over the first.
        Assert.True(File.Exists(Path.Combine(Entorno.Compartida, "datos", "fotos", "Atrasos", "Atrasos_9323_9323_2022_1.pdf")))
    End Sub

    <Fact>
    Public Sub CraepdfPartidoGuardaLasNominasElegidas()
        Dim completo = Path.Combine(Entorno.Compartida, "datos", "Documentos para enviar", "Documentos Privavia PDF", "Documentos completo")
        ' The folder is deleted and recreated so files from an earlier run cannot change the
        ' split, the count of 2 or the moved files checked at the end.
        If Directory.Exists(completo) Then Directory.Delete(completo, True)
        Directory.CreateDirectory(completo)
        ' Two workers of company 5. Their NIFs are the only text on the two pages, and each stored
        ' row must carry the worker whose NIF its name holds.
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trempresa, trcentro, trnif, trnombrecompleto) VALUES ('9331', '5', '1', '00009331C', 'PILAR NOMINA P3')")
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trempresa, trcentro, trnif, trnombrecompleto) VALUES ('9332', '5', '1', '00009332D', 'JUAN NOMINA P3')")
        ' The combined PDF: one payroll page per worker.
        Dim doc As New iTextSharp.text.Document
        Using fs As New FileStream(Path.Combine(completo, "050001NominasP3.pdf"), FileMode.Create)
            iTextSharp.text.pdf.PdfWriter.GetInstance(doc, fs)
            doc.Open()
            doc.Add(New iTextSharp.text.Paragraph("NOMINA 00009331C"))
            doc.NewPage()
            doc.Add(New iTextSharp.text.Paragraph("NOMINA 00009332D"))
            doc.Close()
        End Using
        Dim extraidos As String = Nothing
        Using f As New craepdfPartido, m As New Mensajes
            f.Show()
            ' The combined PDF that btnAbrirPDF picks.
            Campo(f, "rutaPDF", Path.Combine(completo, "050001NominasP3.pdf"))
            ' rutaPDF gets the full path and NombreCompleto only the file name, each in the form
            ' the form keeps it.
            Campo(f, "NombreCompleto", "050001NominasP3.pdf")
            f.CheckBoxNomina.Checked = True
            ' Period 052024 ends the output names, as in 050001_00009331C_Nomina_052024.pdf.
            f.TextBoxPeriodo.Text = "052024"
            ' btnFiltrar splits in the background and names the folder it wrote.
            f.btnFiltrar.PerformClick()
            ' Waits up to 30 seconds for the split. DoEvents pumps messages so work posted back to
            ' the form can run, until a message has arrived and btnFiltrar is enabled again.
            Dim hasta = Date.Now.AddSeconds(30)
            Do While (m.Textos.Count = 0 OrElse Not f.btnFiltrar.Enabled) AndAlso Date.Now < hasta
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            Loop
            Assert.StartsWith("Proceso completado. PDFs guardados en: ", m.Textos(0))
            ' The folder path is the part of the message after its fixed prefix. It is reused for
            ' the dialog answer and for the final emptiness check.
            extraidos = m.Textos(0).Substring("Proceso completado. PDFs guardados en: ".Length)
            ' btnCargar's folder dialog: the folder the split named is picked and OK pressed.
            Dim reloj As New Timer With {.Interval = 50}
            ' On each tick, forms whose type is named DialogForm get the split folder as the
            ' dialog's SelectedPath, and their OK button is clicked. Single throws if such a form
            ' has no button labelled OK.
            AddHandler reloj.Tick, Sub()
                                       For Each d In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType().Name = "DialogForm").ToList()
                                           f.FolderBrowserDialog1.SelectedPath = extraidos
                                           d.Controls.OfType(Of Button).Single(Function(b) b.Text = "OK").PerformClick()
                                       Next
                                   End Sub
            reloj.Start()
            f.btnCargar.PerformClick()
            reloj.Stop()
            ' Two PDFs loaded, one per page of the combined file.
            Assert.Equal("2", f.CuantosLB.Text)
            For Each fila As DataGridViewRow In f.DataGridViewVerPDF.Rows
                fila.Selected = True
            Next
            ' With the type box cleared the save is refused with the type message; it is ticked
            ' again before the real save.
            f.CheckBoxNomina.Checked = False
            f.btnGuardarPDF.PerformClick()
            Assert.Equal("No se ha seleccionado que tipo de documento es en nombre archivo de salida.", m.Textos.Last())
            f.CheckBoxNomina.Checked = True
            f.btnGuardarPDF.PerformClick()
            Assert.Equal("2 Documentos enviado a la base de datos correctamente.", m.Textos.Last())
        End Using
        ' The expected names are 050001 (the start of the combined file's name), the page's NIF,
        ' Nomina and the period. Each stored row is found by that name.
        For Each t In {Tuple.Create("00009331C", 9331), Tuple.Create("00009332D", 9332)}
            Dim nombre = "050001_" & t.Item1 & "_Nomina_052024.pdf"
            Dim d = Entorno.Ejecutar("PRIVAVIA", "SELECT DSDOCUMENTO, DSTIPODOC, DSEMPRESA, DSCENTRO, dsIDTRABAJADOR FROM DOCUMENTOS WHERE DSNOMBREDOC = @n", "@n", nombre)
            Assert.Equal("%PDF", Text.Encoding.ASCII.GetString(CType(d.Rows(0)("DSDOCUMENTO"), Byte()), 0, 4))
            ' DSTIPODOC 24, company 5, centre 1 and the worker id belonging to each NIF.
            Assert.Equal({24, 5, 1, t.Item2}, {d.Rows(0)("DSTIPODOC"), d.Rows(0)("DSEMPRESA"), d.Rows(0)("DSCENTRO"), d.Rows(0)("dsIDTRABAJADOR")})
            Assert.True(File.Exists(Path.Combine(completo, "Enviados_nomina", nombre)))
        Next
        ' After the save the split files have been moved out. The split folder is empty, each file
        ' sits in Enviados_nomina, and the combined PDF sits in Completos enviados.
        Assert.Empty(Directory.GetFiles(extraidos))
        Assert.True(File.Exists(Path.Combine(completo, "Completos enviados", "050001NominasP3.pdf")))
    End Sub

    <Fact>
    Public Sub EnviarDocumentoWordGuardaLaPlantillaRellenaEnPdf()
        ' The send writes into datos\Documentos para enviar, so that folder is created first.
        Directory.CreateDirectory(Path.Combine(Entorno.Compartida, "datos", "Documentos para enviar"))
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trempresa, trcentro, trnif, trnombre, trapellido1, trapellido2, trnombrecompleto, trfechanac) VALUES ('9341', '1', '1', '00009341D', 'EVA', 'WORD', 'P3', 'EVA WORD P3', '1990-01-01')")
        Dim plantilla = Path.Combine(Entorno.Compartida, "PRL P3.docx")
        ' The template text carries the merge fields «M037» and «M098». The PDF check below
        ' expects the worker's full name and NIF in their place.
        File.WriteAllText(plantilla, "Yo, «M037», con DNI «M098», recibo la formación.")
        Using f As New EnviarDocumentoWord, m As New Mensajes
            f.Show()
            ' Pressed before a template or worker is chosen, to produce 'No hay trabajador
            ' seleccionado.'
            f.ButtonEnviarBD.PerformClick()
            ' The node's Tag holds the template's path, which is the value the send reads for the
            ' selected node.
            Dim nodo As New TreeNode("PRL P3.docx") With {.Tag = plantilla}
            f.TreeViewDW.Nodes.Add(nodo)
            f.TreeViewDW.SelectedNode = nodo
            f.TextBoxTTIDW.Text = "9341"
            ' Enter resolves worker 9341 into the full name shown in TextBoxTraDW.
            Tecla(f.TextBoxTTIDW, ChrW(13))
            Assert.Equal("EVA WORD P3", f.TextBoxTraDW.Text)
            f.ButtonEnviarBD.PerformClick()
            Assert.Contains("No hay trabajador seleccionado.", m.Textos)
            Assert.Equal("Documento enviado a la base de datos correctamente.", m.Textos.Last())
        End Using
        Dim d = Entorno.Ejecutar("PRIVAVIA", "SELECT DSID, DSDOCUMENTO, DSNOMBREDOC FROM DOCUMENTOS WHERE dsIDTRABAJADOR = 9341 AND DSTIPODOC = 22")
        ' The stored name starts with the NIF 00009341D, followed by -1PRL and the worker number.
        Assert.StartsWith("00009341D-1PRL9341", CStr(d.Rows(0)("DSNOMBREDOC")))
        ' The PDF bytes from the database are parsed again, and the first page's text must show
        ' both fields filled.
        Dim lector As New iTextSharp.text.pdf.PdfReader(CType(d.Rows(0)("DSDOCUMENTO"), Byte()))
        Assert.Contains("Yo, EVA WORD P3, con DNI 00009341D", iTextSharp.text.pdf.parser.PdfTextExtractor.GetTextFromPage(lector, 1))
        Assert.Equal(1, Entorno.Ejecutar("PRIVAVIA", "SELECT * FROM DETALLEDOCUMENTOS WHERE DDPIDDOCUMENTO = @id", "@id", CStr(d.Rows(0)("DSID"))).Rows.Count)
    End Sub

    <Fact>
    Public Sub DatosContratoMuestraLosDiasDelContratoDeLaPeticion()
        ' The contract (a request row) and one day of it this month, under one NEXO.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, NEXO, IDPADRE, TIPOCONTRATO, cliente, TRABAJADOR, IDTRABAJADOR, empresa, centro, fechainicio, FECHAFIN, HORAENTRADA, HORASALIDA, horas) VALUES (93510, 9351, 93510, 'EVENTUAL', 'HOTEL CONTRATO P3', 'LUIS CONTRATO P3', 9351, '1', '1', @ini, @fin, '08:00', '16:00', 8)", "@ini", Date.Today.AddDays(1 - Date.Today.Day), "@fin", Date.Today.AddMonths(1))
        ' Day row 93511 under the same NEXO, with IDPADRE 93510 and dated today: the only row this
        ' month's list should show.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, NEXO, IDPADRE, TIPOCONTRATO, cliente, TRABAJADOR, IDTRABAJADOR, empresa, centro, fechainicio, FECHAFIN, HORAENTRADA, HORASALIDA, horas) VALUES (93511, 9351, 93510, 'DIARIO DE CONTRATO', 'HOTEL CONTRATO P3', 'LUIS CONTRATO P3', 9351, '1', '1', @dia, @dia, '08:00', '16:00', 8)", "@dia", Date.Today)
        ' What VerPeticionesETT sets before it shows the contract form (column 3 of its grid).
        AsignacionVariables.Resfechaini = CStr(Date.Today.AddDays(1 - Date.Today.Day))
        AsignacionVariables.Resfechafin = CStr(Date.Today.AddMonths(1))
        AsignacionVariables.HorasDia = 8
        AsignacionVariables.NEXODC = "9351"
        AsignacionVariables.valorEmpresaDC = "1"
        AsignacionVariables.valorCentroDC = "1"
        AsignacionVariables.ResTrabajadorTTIDC = "9351"
        AsignacionVariables.ResTrabajadorDC = "LUIS CONTRATO P3"
        ' DatosContrato2 (which nothing opens) reads the same request under the names RestAdmin sets.
        AsignacionVariables.NEXO = "9351"
        AsignacionVariables.ResTrabajadorSYDANIA = "9351"
        ' The same checks run on both forms. Each is disposed explicitly because the array creates
        ' them outside a Using.
        For Each f As Form In {New DatosContrato, New DatosContrato2}
            Using m As New Mensajes
                f.Show()
                ' DatosContrato lists this month's days; DatosContrato2 waits for a year picked in ComboBox5DC.
                Dim g = CType(f.Controls.Find("DataGridView1DC", True)(0), DataGridView)
                ' One row for DatosContrato (day 93511) and none for DatosContrato2, whose list
                ' stays empty until a year is chosen.
                Assert.Equal(If(TypeOf f Is DatosContrato, 1, 0), g.Rows.Count)
                If TypeOf f Is DatosContrato Then Assert.Equal(93511, g.Rows(0).Cells("id").Value)
                Assert.Equal("LUIS CONTRATO P3", f.Controls.Find("Label10DC", True)(0).Text)
                Assert.Equal("HOTEL CONTRATO P3", f.Controls.Find("Label7DC", True)(0).Text)
                ' Label6 shows the day hours, 8, as set in HorasDia.
                Assert.Equal(8, CDbl(f.Controls.Find("Label6", True)(0).Text))
                Assert.Empty(m.Textos)
                f.Dispose()
            End Using
        Next
    End Sub
    <Fact>
    Public Sub ContratosListaLosDelTrabajadorSoloEnSuEmpresa()
        Entorno.Ejecutar("no3001", "INSERT INTO catego (cacodigo, canombre) VALUES (9361, 'COCINERO P3')")
        ' One worker, client and sub-client under each of companies 1, 3, 5 and 6. Each has a
        ' contract numbered 9361 followed by the company: 93611, 93613, 93615 and 93616.
        For Each e In {"1", "3", "5", "6"}
            Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trempresa, trcentro, trnumss, trnombrecompleto) VALUES ('9361', @e, '1', '280000009361', 'JOSE CONTRATOS P3')", "@e", e)
            Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE, CLBLOQUEADO) VALUES (@e, '1', 9361, 'HOTEL CONTRATOS P3', 'N')", "@e", e)
            Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclempresa, cclcentro, cclcodigo, cclcentrocliente, CCLNOMBRE) VALUES (@e, '1', '9361', 1, 'SALA CONTRATOS P3')", "@e", e)
            Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, ctcliente, ctcencli, ctcatepuesto, cttrabajador, ctfechaini) VALUES (@c, @e, '1', 9361, '1', '9361', '9361', '2024-01-01')", "@c", "9361" & e, "@e", e)
        Next
        ' The worker INFORMACION has chosen.
        AsignacionVariables.NumSS = "280000009361"
        ' ContratosALD lists the contracts in all four companies. ETT1, OUT1 and RIA each list the
        ' contract of one company: 1, 3 and 6.
        For Each caso In {Tuple.Create(Of Form, String)(New ContratosALD, "93611 93613 93615 93616"), Tuple.Create(Of Form, String)(New ContratosETT1, "93611"),
                          Tuple.Create(Of Form, String)(New ContratosOUT1, "93613"), Tuple.Create(Of Form, String)(New ContratosRIA, "93616")}
            Using f = caso.Item1
                f.Show()
                Dim g = CType(f.Controls.Find("DataGridView1", True)(0), DataGridView)
                ' Contract numbers are sorted and joined with spaces, so the order of grid rows
                ' does not matter.
                Assert.Equal(caso.Item2, String.Join(" ", g.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("ctcontrato").Value)).OrderBy(Function(c) c)))
            End Using
        Next
    End Sub

    ''' <summary>A click on a grid cell (the grid's CellClick, or CellContentClick), with that cell made current first.</summary>
    Private Shared Sub ClicCelda(g As DataGridView, fila As Integer, columna As Integer, Optional evento As String = "OnCellClick")
        ' The cell is made current first, because a handler can read CurrentCell or CurrentRow
        ' instead of the event's indexes. Then the protected raiser named by evento is invoked;
        ' DataGridViewCellEventArgs takes the column index before the row index.
        g.CurrentCell = g.Rows(fila).Cells(columna)
        GetType(DataGridView).GetMethod(evento, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(g, {New DataGridViewCellEventArgs(columna, fila)})
    End Sub

    ''' <summary>The mobile number the phone screen (opened by a list's cell click) shows; the screen is closed.</summary>
    Private Shared Function TelefonoMostrado() As String
        ' Reads the phone box of the Telefono default instance, which the cell click opened.
        TelefonoMostrado = BelteLio.My.MyProject.Forms.Telefono.TextBox1.Text
        ' Assigning Nothing to a My.Forms default instance disposes it, so the next click opens a
        ' fresh screen. Without an earlier click, the read above would create an empty form, and
        ' the number check would fail.
        BelteLio.My.MyProject.Forms.Telefono = Nothing
    End Function

    <Fact>
    Public Sub VerDocumentosNet4BuscaLosDocumentosYSacaElElegido()
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trempresa, trcentro, trnombrecompleto) VALUES ('9371', '1', '1', 'ROSA DOCUMENTOS P3')")
        ' A few ASCII bytes beginning with %PDF serve as the document image. The last check
        ' compares the copy written to disk with them byte for byte.
        Dim pdf = Text.Encoding.ASCII.GetBytes("%PDF-1.4 P3")
        ' The documents database keys the entity as the worker number padded with zeros to eight
        ' characters: 9371 becomes 00009371.
        Entorno.Ejecutar("ttidoc001", "INSERT INTO documentos (doempresa, doentidad, dofecha, dodescripcion, dotipodoc, donombrefichero, doimagen) VALUES ('1', '00009371', @f, 'NOMINA', 'NOM', 'DOC9371.PDF', @i)", "@f", Date.Today, "@i", pdf)
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trempresa, trcentro, trnombrecompleto) VALUES ('9307', '1', '1', 'ROSA CERO P3')")
        ' Worker 9307 has a zero inside its number (00009307) and a document without image. The
        ' last search must return this worker alone.
        Entorno.Ejecutar("ttidoc001", "INSERT INTO documentos (doempresa, doentidad, dofecha, dodescripcion, dotipodoc, donombrefichero) VALUES ('1', '00009307', @f, 'NOMINA', 'NOM', 'DOC9307.PDF')", "@f", Date.Today)
        ' The viewer names its copy after the signed-in user.
        Dim salida = Path.Combine(Entorno.Compartida, "datos", "fotos", "TUFICHERO" & AsignacionVariables.NOMBREACCESO & ".PDF")
        ' The copy from an earlier run is deleted, so the final comparison reads this run's file.
        If File.Exists(salida) Then File.Delete(salida)
        Using f As New VerDocumentosNet4, m As New Mensajes
            f.Show()
            f.ComboBox1NPIll4.Text = "ETT"
            ' The dates run from yesterday to tomorrow, so they take in the documents dated today.
            f.DateTimePicker14.Value = Date.Today.AddDays(-1)
            f.DateTimePicker24.Value = Date.Today.AddDays(1)
            f.TextBox1lla4.Text = "9371"
            Clic(f.PictureBox2NPI4)
            Assert.Equal(1, f.DataGridView1vll4.Rows.Count)
            Assert.Equal("ROSA DOCUMENTOS P3", f.DataGridView1vll4.Rows(0).Cells("trnombrecompleto").Value)
            ' The name filter narrows the rows shown, and the clear button brings them back.
            f.TextBox6brll4.Text = "NADIE P3"
            ' Label3tfd counts the rows shown: 0 while the filter text matches nobody, and 1 again
            ' after Button2 clears the filter.
            Assert.Equal("0", f.Label3tfd.Text)
            f.Button2.PerformClick()
            Assert.Equal("1", f.Label3tfd.Text)
            ' The view button writes the document to the share, then Process.Start finds nothing to open it.
            ClicCelda(f.DataGridView1vll4, 0, 0)
            Assert.Equal(1, m.Textos.Count)
            ' A worker number with an inner zero finds its own documents.
            f.TextBox1lla4.Text = "9307"
            Clic(f.PictureBox2NPI4)
            ' Single shows that the 9307 search lists this worker alone, not worker 9371 as well.
            Assert.Equal("ROSA CERO P3", f.DataGridView1vll4.Rows.Cast(Of DataGridViewRow).Single().Cells("trnombrecompleto").Value)
        End Using
        Assert.Equal(pdf, File.ReadAllBytes(salida))
    End Sub

    <Fact>
    Public Sub ClienteDatosContratoPasaElClienteYSubclienteAlContrato()
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE, CLBLOQUEADO) VALUES ('1', '1', 9392, 'HOTEL ELEGIDO P3', 'N')")
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclempresa, cclcentro, cclcodigo, cclcentrocliente, CCLNOMBRE) VALUES (1, '1', '9392', 2, 'TERRAZA P3')")
        Using f As New clienteDatosContrato, m As New Mensajes
            f.Show()
            f.TextBox11.Text = "939200"
            ' 939200 matches no client, so Enter gives the blocked-or-missing message and nothing
            ' else.
            Tecla(f.TextBox11, ChrW(13))
            Assert.Equal({"Cliente bloqueado o no existe"}, m.Textos.ToArray())
            f.TextBox11.Text = "9392"
            Tecla(f.TextBox11, ChrW(13))
            ' SelectedValue picks the client by the list's value member. Clic then runs the
            ' handler for a picked client, after which ListBox4 offers its sub-clients.
            f.ListBox3.SelectedValue = 9392
            Clic(f.ListBox3)
            f.ListBox4.SelectedValue = 2
            Clic(f.ListBox4)
            ' PictureBox6 hands the choice to the DatosContrato default instance and to the
            ' globals checked below.
            Clic(f.PictureBox6)
        End Using
        ' The label joins the client and sub-client names with ' - '.
        Assert.Equal("HOTEL ELEGIDO P3 - TERRAZA P3", BelteLio.My.MyProject.Forms.DatosContrato.Label11.Text)
        Assert.Equal({"9392", "2", "TERRAZA P3"}, {AsignacionVariables.Cli, AsignacionVariables.CLI2, AsignacionVariables.CLIE2})
        ' The default instance is disposed so later tests get a fresh DatosContrato.
        BelteLio.My.MyProject.Forms.DatosContrato = Nothing
    End Sub

    <Fact>
    Public Sub ClienteDatosContratoPasaElClienteElegidoEnLaListaConSuUltimoSubcliente()
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE, CLBLOQUEADO) VALUES ('1', '1', 5301, 'HOTEL LISTA G5', 'N')")
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclempresa, cclcentro, cclcodigo, cclcentrocliente, CCLNOMBRE) VALUES (1, '1', '5301', 2, 'TERRAZA G5'), (1, '1', '5301', 3, 'SALON G5')")
        Using f As New clienteDatosContrato, m As New Mensajes
            f.Show()
            ' The client is found by name and clicked in the list; a sub-client is picked, then the client and another sub-client again.
            f.TextBox8.Text = "HOTEL LISTA"
            ' The client is clicked again before each sub-client, so the second pass replaces the
            ' first choice. The label must end with the last sub-client picked, number 3.
            For Each subcliente In {2, 3}
                f.ListBox3.SelectedValue = 5301
                Clic(f.ListBox3)
                f.ListBox4.SelectedValue = subcliente
                Clic(f.ListBox4)
            Next
            Clic(f.PictureBox6)
            Assert.Empty(m.Textos)
        End Using
        Assert.Equal("HOTEL LISTA G5 - SALON G5", BelteLio.My.MyProject.Forms.DatosContrato.Label11.Text)
        BelteLio.My.MyProject.Forms.DatosContrato = Nothing
    End Sub

    <Fact>
    Public Sub VerPendienteFirmaListaLosContratosAvisadosSinFirmar()
        ' These reference rows are inserted only when absent, because the PendienteDeFirma test
        ' inserts the same company, category and sub-client.
        Entorno.Ejecutar("no3001", "INSERT INTO empres (epempresa, epnombre) SELECT '1', 'ETT' WHERE NOT EXISTS (SELECT * FROM empres WHERE epempresa = '1')")
        Entorno.Ejecutar("no3001", "INSERT INTO catego (cacodigo, canombre) SELECT 9381, 'AYUDANTE P3' WHERE NOT EXISTS (SELECT * FROM catego WHERE cacodigo = 9381)")
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE, CLBLOQUEADO) VALUES ('1', '1', 9381, 'HOTEL FIRMA P3', 'N')")
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclempresa, cclcentro, cclcodigo, cclcentrocliente, CCLNOMBRE) SELECT 1, '1', '9381', 1, 'SALA FIRMA P3' WHERE NOT EXISTS (SELECT * FROM cencli WHERE cclcodigo = '9381')")
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trempresa, trcentro, trnombrecompleto) VALUES ('9381', '1', '1', 'MARTA FIRMA P3')")
        ' The producer row holds the mobile number 600009381 the phone screen must show.
        Entorno.Ejecutar("no3001", "INSERT INTO produc (prempresa, productor, prnombrecompleto, praceptafirmadigital, prtelefmovil) VALUES ('1', '9381', 'MARTA FIRMA P3', 'S', '600009381')")
        Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, ctcliente, ctcencli, ctcatepuesto, ctcatesalario, cttrabajador, ctfechaini, ctestado) VALUES ('93817', '1', '1', 9381, '1', '9381', '9381', '9381', @hoy, 'A')", "@hoy", Date.Today)
        Entorno.Ejecutar("no3001", "INSERT INTO contraxref (cxempresa, cxcentrocontrato, cxcontrato, cxtipoxcontra) VALUES (1, '1', '93817', 'CPD')")
        ' One signature action an hour ago; the grid reports the contract as notified for
        ' signature.
        Entorno.Ejecutar("no3001", "INSERT INTO accctofirma (acfempresa, acfcentro, acfcontrato, acftipo, acftipacc, acffechaacc, acfnumimagen) VALUES ('1', '1', 93817, 0, 'EEATR', @f, '1')", "@f", Date.Now.AddHours(-1))
        Using f As New VerPendienteFirma, m As New Mensajes
            f.Show()
            f.ComboBox6.SelectedItem = "ETT"
            f.DateTimePicker2.Value = Date.Today.AddDays(1)
            f.DateTimePicker1.Value = Date.Today.AddDays(-1)
            ' Button6 runs the dated search; Single requires contract 93817 to appear exactly
            ' once.
            f.Button6.PerformClick()
            Dim fila = f.DataGridView1.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("ctcontrato").Value) = "93817")
            ' Company 1 and centre 1 show as names (ETT, Madrid), and the row is typed Contrato
            ' with the notified state.
            Assert.Equal({"ETT", "Madrid", "MARTA FIRMA P3", "Contrato", "Avisado para firmar"}, {fila.Cells("Empresa").Value, fila.Cells("Centro").Value, fila.Cells("prnombrecompleto").Value, fila.Cells("tipogrid").Value, fila.Cells("estadofd").Value})
            ' A click on column 4 of the row opens the phone screen with the producer's mobile
            ' number.
            ClicCelda(f.DataGridView1, fila.Index, 4)
            Assert.Equal("600009381", TelefonoMostrado())
            ' The name search lists the contracts with no worker's signature yet.
            f.TextBox1.Text = "MARTA FIRMA"
            Assert.Equal("93817", CStr(f.DataGridView1.Rows.Cast(Of DataGridViewRow).Single().Cells("ctcontrato").Value))
            Assert.Equal("SALA FIRMA P3", f.DataGridView1.Rows(0).Cells("cclnombre").Value)
            ' Its rows hold no phone: a click on one opens nothing.
            ClicCelda(f.DataGridView1, 0, 0)
            Assert.Empty(m.Textos)
        End Using
    End Sub

    <Fact>
    Public Sub ImprimirItextsherpEscribeElPdfDeEjemplo()
        Dim pdf = Path.Combine(Path.GetTempPath(), "ejemplo.pdf")
        ' The logo is looked for beside the program's assembly. It is deleted there so the first
        ' press fails.
        Dim logo = Path.Combine(Path.GetDirectoryName(GetType(Imprimir_itextsherp).Assembly.Location), "expertos1024x500.png")
        If File.Exists(logo) Then File.Delete(logo)
        Using f As New Imprimir_itextsherp
            f.Show()
            ' Without the logo beside the program the half-written PDF is deleted.
            Dim ex = Assert.ThrowsAny(Of Exception)(Sub() f.Button1.PerformClick())
            Assert.StartsWith("Error al generar archivo PDF (", ex.Message)
            Assert.False(File.Exists(pdf))
            ' A 20×10 PNG is written as the logo, so the second press can write the example PDF
            ' into the temp folder.
            Using b As New Drawing.Bitmap(20, 10)
                b.Save(logo, Drawing.Imaging.ImageFormat.Png)
            End Using
            f.Button1.PerformClick()
        End Using
        ' iTextSharp.LGPLv2.Core's writer does not close the FileStream it is given (FileShare.None): it stays open until collected.
        GC.Collect() : GC.WaitForPendingFinalizers()
        Dim lector As New iTextSharp.text.pdf.PdfReader(pdf)
        Assert.Contains("Ejemplo basico con iTextSharp", iTextSharp.text.pdf.parser.PdfTextExtractor.GetTextFromPage(lector, 1))
        lector.Close()
    End Sub

    <Fact>
    Public Sub TrazasDocumentoMuestraElEstadoDelCursoEnLaPlataforma()
        ' Two workers with a course each, in a company of their own.
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trempresa, trcentro, trcodigo, trnif, trnombrecompleto) VALUES ('28037', '94', '1', 9394, '00009394F', 'SARA TRAZAS P3'), ('40801', '94', '1', 40801, '00040801X', 'TOMAS TRAZAS P3')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO CURSOSPRL (CFEMPRESA, CFCANDIDATO, CFIDCURSO, cfcurso, CFENVIADOCERTIFICADO, CFPRESENCIAL) VALUES ('94', '9394', 34, 'PRL P3', 0, 'N'), ('94', '40801', 35, 'PRL P3', 0, 'N')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (EMPRESA, CENTRO, IDTRABAJADOR, TRABAJADOR, TIPOCONTRATO) VALUES ('94', '1', 28037, 'SARA TRAZAS P3', 'DIARIO DE CONTRATO'), ('94', '1', 40801, 'TOMAS TRAZAS P3', 'DIARIO DE CONTRATO')")
        Using f As New TrazasDocumento, m As New Mensajes
            f.Show()
            ' estados lists 'name status' for this test's two rows only, skipping rows left by
            ' other tests.
            Dim estados = Function() f.DataGridViewTZDoc.Rows.Cast(Of DataGridViewRow).Where(Function(r) CStr(r.Cells("TRABAJADOR").Value).EndsWith("TRAZAS P3")).Select(Function(r) $"{r.Cells("TRABAJADOR").Value} {r.Cells("Estado").Value}").ToArray()
            Dim hasta = Date.Now.AddSeconds(20)
            ' The status column is filled in later. The loop pumps messages for up to 20 seconds
            ' while any row still reads 'Sin información'.
            Do While estados().Any(Function(s) s.EndsWith("Sin información")) AndAlso Date.Now < hasta
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            Loop
            Assert.Equal({"SARA TRAZAS P3 Sin iniciar", "TOMAS TRAZAS P3 Sin iniciar"}, estados())
            Assert.Empty(m.Textos)
        End Using
        ' The NIF 00009394F, reached only through trcodigo 9394, was sent to the consultation
        ' service.
        Assert.Contains(servicios.Recibidos("consulta.php"), Function(t) t.Contains("00009394F"))
    End Sub

    <Fact>
    Public Sub ImprimirItextsherpEnviaLosTrabajadoresDeAyerPorCorreo()
        Dim ayer = Date.Today.AddDays(-1)
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE, CLBLOQUEADO) VALUES ('1', '1', 9395, 'HOTEL SGM P3', 'N')")
        Entorno.Ejecutar("no3001", "INSERT INTO contacencli (coclcliente, coclcempresa, coclccentro, coclnombre, coclemail) VALUES ('9395', '1', '1', 'RESPONSABLE SGM', 'sgm@p3.example')")
        ' Client 9395 is in SGMCLIENTES and has a contact e-mail. Its shift of yesterday is what
        ' the mail must list.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO SGMCLIENTES (Id, idcliente, empresa, centro) VALUES (9395, 9395, '1', '1')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (EMPRESA, CENTRO, IDCLIENTE, CLIENTE, TRABAJADOR, CATEGORIA, SALON, HORAENTRADA2, HORASALIDA2, HORAS2, OKENTRADA, TIPOCONTRATO, fechainicio) VALUES ('1', '1', 9395, 'HOTEL SGM P3', 'PACO SGM P3', 'CAMARERO', 'SALON REAL', '08:00', '16:00', 8, 'S', 'DIARIO DE CONTRATO', @ayer)", "@ayer", ayer)
        Using f As New Imprimir_itextsherp, g As New Drawing.Bitmap(10, 10), lienzo = Drawing.Graphics.FromImage(g)
            ' The page of PrintDocument1 as a printer asks for it.
            Dim pagina As New Drawing.Printing.PrintPageEventArgs(lienzo, New Drawing.Rectangle(0, 0, 10, 10), New Drawing.Rectangle(0, 0, 10, 10), Nothing)
            ' OnPrintPage is protected, so it is invoked by reflection to raise PrintPage on
            ' PrintDocument1.
            GetType(Drawing.Printing.PrintDocument).GetMethod("OnPrintPage", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.PrintDocument1, {pagina})
        End Using
        Dim correo = servicios.Recibidos("mail").Single(Function(t) t.Contains("PACO SGM P3"))
        ' The mail names yesterday's date in dd/MM/yyyy form, and the salon of the shift.
        Assert.Contains("Peticiones del dia " & ayer.ToString("dd/MM/yyyy"), correo)
        Assert.Contains("SALON REAL", correo)
    End Sub

    ''' <summary>The workbook the Excel stand-in writes when a job shows Excel without saving, written since a moment.</summary>
    Private Shared Function LibroMostrado(desde As Date) As String
        ' The CSV folder comes from BELTELIO_OFFICE_DIR, or from BelteLio-Office in the temp
        ' folder when that variable is unset or empty.
        Dim carpeta = Environment.GetEnvironmentVariable("BELTELIO_OFFICE_DIR")
        If String.IsNullOrEmpty(carpeta) Then carpeta = Path.Combine(Path.GetTempPath(), "BelteLio-Office")
        ' Only CSV files written at or after desde count, and the latest of them is read. Last
        ' throws if the job wrote none, failing the test.
        Return File.ReadAllText(New DirectoryInfo(carpeta).GetFiles("*.csv").Where(Function(a) a.LastWriteTime >= desde).OrderBy(Function(a) a.LastWriteTime).Last().FullName)
    End Function

    ''' <summary>A contract of company 1, centre 1 whose latest signature action is accion, for PendienteDeFIrma.</summary>
    Private Shared Sub ContratoConFirma(contrato As String, trabajador As String, nombre As String, accion As String)
        ' The mobile number is 60000 followed by the worker number: worker 9382 gets 600009382.
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trempresa, trcentro, trnombrecompleto, trtelefmovil) VALUES (@t, '1', '1', @n, @m)", "@t", trabajador, "@n", nombre, "@m", "60000" & trabajador)
        Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, ctcliente, ctcencli, ctcatepuesto, cttrabajador, ctfechaini, ctestado) VALUES (@c, '1', '1', 9381, '1', '9381', @t, @hoy, 'A')", "@c", contrato, "@t", trabajador, "@hoy", Date.Today)
        ' Each contract first gets an EEATR action two hours ago. acfcontrato takes a number,
        ' hence CInt.
        Entorno.Ejecutar("no3001", "INSERT INTO accctofirma (acfempresa, acfcentro, acfcontrato, acftipo, acftipacc, acffechaacc, acfnumimagen) VALUES ('1', '1', @c, 0, 'EEATR', @f, '1')", "@c", CInt(contrato), "@f", Date.Now.AddHours(-2))
        ' A second action an hour later is added only when accion differs, so the newest action
        ' for the contract is always accion.
        If accion <> "EEATR" Then Entorno.Ejecutar("no3001", "INSERT INTO accctofirma (acfempresa, acfcentro, acfcontrato, acftipo, acftipacc, acffechaacc, acfnumimagen) VALUES ('1', '1', @c, 0, @a, @f, '1')", "@c", CInt(contrato), "@a", accion, "@f", Date.Now.AddHours(-1))
    End Sub

    <Fact>
    Public Sub PendienteDeFirmaListaLosContratosSinFirmarYLosPasaAExcel()
        Entorno.Ejecutar("no3001", "INSERT INTO empres (epempresa, epnombre) SELECT '1', 'ETT' WHERE NOT EXISTS (SELECT * FROM empres WHERE epempresa = '1')")
        Entorno.Ejecutar("no3001", "INSERT INTO catego (cacodigo, canombre) SELECT 9381, 'AYUDANTE P3' WHERE NOT EXISTS (SELECT * FROM catego WHERE cacodigo = 9381)")
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclempresa, cclcentro, cclcodigo, cclcentrocliente, CCLNOMBRE) SELECT 1, '1', '9381', 1, 'SALA FIRMA P3' WHERE NOT EXISTS (SELECT * FROM cencli WHERE cclcodigo = '9381')")
        ContratoConFirma("93827", "9382", "NURIA PENDIENTE P3", "ATPDF")
        ' Signed by worker and company: it leaves the list.
        ContratoConFirma("93837", "9383", "OLGA FIRMADA P3", "FIEMP")
        ' One second back, so a CSV written in the same second as this moment still passes the >=
        ' check.
        Dim desde = Date.Now.AddSeconds(-1)
        Using f As New PendienteDeFIrma, m As New Mensajes
            f.Show()
            f.ComboBox4vp.SelectedItem = "ETT"
            f.DateTimePicker1vp.Value = Date.Today.AddDays(-1)
            Clic(f.PictureBox1vp)
            ' Like '938[23]' keeps the rows of workers 9382 and 9383. Single below shows that only
            ' the unsigned contract of 9382 is listed.
            Dim filas = f.DataGridVerfir.Rows.Cast(Of DataGridViewRow).Where(Function(r) CStr(r.Cells("cttrabajador").Value) Like "938[23]").ToList()
            Assert.Equal("93827", CStr(filas.Single().Cells("ctcontrato").Value))
            Assert.Equal({"Contrato", "Visto por el trabajador"}, {filas(0).Cells("tipogrid").Value, filas(0).Cells("estadofd").Value})
            ' Column 5 reacts to CellContentClick rather than CellClick, so that raiser is named.
            ClicCelda(f.DataGridVerfir, filas(0).Index, 5, "OnCellContentClick")
            Assert.Equal("600009382", TelefonoMostrado())
            ' PictureBox1vfc exports the grid. The workbook is read back with LibroMostrado after
            ' the form closes.
            Clic(f.PictureBox1vfc)
            Assert.Empty(m.Textos)
        End Using
        Dim libro = LibroMostrado(desde).Split({vbCrLf}, StringSplitOptions.None)
        ' Index 3 holds the title and index 7 the header row; data rows follow from index 8.
        Assert.Contains("Pendientes de firma", libro(3))
        Assert.StartsWith("Emp;Centro;Contrato;SYDANIA;Trabajador", libro(7))
        Assert.Contains(libro.Skip(8), Function(l) l.Contains("NURIA PENDIENTE P3") AndAlso l.Contains("Visto por el trabajador"))
    End Sub

    <Fact>
    Public Sub PendienteDeFirmaOtrosListaLosDocumentosAvisados()
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trempresa, trcentro, trnombrecompleto, traceptafirmadigital, trtelefmovil) VALUES ('9384', '1', '1', 'INES OTROS P3', 'S', '600009384')")
        Entorno.Ejecutar("ttidoc001", "INSERT INTO tipodocumentos (tdcodigo, tddescripcion) VALUES ('P3D', 'AVISO P3')")
        ' Document P3D of worker 9384, tied through reldocfol and accctofirma by the id D9384,
        ' with an EEATR action an hour ago.
        Entorno.Ejecutar("ttidoc001", "INSERT INTO documentos (doempresa, docentro, dotipoentidad, doentidad, dotipodoc, docontador, dofecha, donombrefichero, dodescripcion) VALUES ('1', '1', 1, '9384', 'P3D', '5', @hoy, 'AVISO9384.pdf', 'Aviso de P3')", "@hoy", Date.Today)
        Entorno.Ejecutar("no3001", "INSERT INTO reldocfol (rdempanex, rdsucanex, rdaccion, rdtipodoc, rdtipoentidad, rdentidad, rdnumdoc, rdcontador, rdcontrato, rdempresa, rdcentro, rdiddoc) VALUES ('1', '1', 1000, 'P3D', '1', '9384', '5', '5', 0, '1', '1', 'D9384')")
        Entorno.Ejecutar("no3001", "INSERT INTO accctofirma (acfempresa, acfcentro, acfcontrato, acftipo, acftipacc, acffechaacc, acfnumimagen, acfiddoc, acftrabajador) VALUES ('1', '1', 0, 1000, 'EEATR', @f, '5', 'D9384', '9384')", "@f", Date.Now.AddHours(-1))
        Using f As New PendienteDeFirmaOtros, m As New Mensajes
            f.Show()
            f.ComboBox4vp.SelectedItem = "ETT"
            f.DateTimePicker1vp.Value = Date.Today.AddDays(-1)
            Clic(f.PictureBox1vp)
            Dim fila = f.DataGridVerfir.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("doentidad").Value) = "9384")
            ' The row shows the worker's name, the document type's description and the notified
            ' state.
            Assert.Equal({"INES OTROS P3", "AVISO P3", "Avisado para firmar"}, {fila.Cells("nombre").Value, fila.Cells("tddescripcion").Value, fila.Cells("estado").Value})
            ' As in PendienteDeFirma, column 5 opens the phone screen through CellContentClick.
            ClicCelda(f.DataGridVerfir, fila.Index, 5, "OnCellContentClick")
            Assert.Equal("600009384", TelefonoMostrado())
            Assert.Empty(m.Textos)
        End Using
    End Sub

    <Fact>
    Public Sub PendientesFirmaPRLListaFirmadosYSinFirmarYLosPasaAExcel()
        Entorno.Ejecutar("no3001", "INSERT INTO catego (cacodigo, canombre) VALUES (9385, 'LIMPIEZA P3')")
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE, CLBLOQUEADO) VALUES ('1', '1', 9385, 'HOTEL PRL P3', 'N')")
        ' Worker 9385 has no state date (DBNull), and 9386 has today's; the grid must mark them N
        ' and F.
        For Each t In {Tuple.Create("9385", "PEDRO SIN FIRMAR P3", CObj(DBNull.Value)), Tuple.Create("9386", "LUIS FIRMADO P3", CObj(Date.Today))}
            Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trempresa, trcentro, trnombrecompleto, trtelefmovil) VALUES (@t, '1', '1', @n, @m)", "@t", t.Item1, "@n", t.Item2, "@m", "60000" & t.Item1)
            ' Contracts are numbered from the worker: 9385 & '7' gives 93857, and 9386 gives
            ' 93867.
            Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, ctcliente, ctcencli, ctcatepuesto, cttrabajador, ctfechaini) VALUES (@c, '1', '1', 9385, '1', '9385', @t, @ini)", "@c", t.Item1 & "7", "@t", t.Item1, "@ini", Date.Today.AddDays(-10))
            ' rdcontrato takes a number, hence CInt of the same string.
            Entorno.Ejecutar("no3001", "INSERT INTO reldocfol (rdtipodoc, rdcontrato, rdempresa, rdcentro, rdfechaestado) VALUES ('N4FR', @c, '1', '1', @f)", "@c", CInt(t.Item1 & "7"), "@f", t.Item3)
        Next
        ' A HORECA worker, in its centre 8.
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trempresa, trcentro, trnombrecompleto) VALUES ('9378', '9', '8', 'ANA HORECA P3')")
        Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, ctcliente, ctcencli, ctcatepuesto, cttrabajador, ctfechaini) VALUES ('93787', '9', '8', 9385, '1', '9385', '9378', @ini)", "@ini", Date.Today.AddDays(-10))
        ' A worker of company 9, centre 8, under the same client 9385. The last search must find
        ' it once HORECA is chosen.
        Entorno.Ejecutar("no3001", "INSERT INTO reldocfol (rdtipodoc, rdcontrato, rdempresa, rdcentro) VALUES ('N4FR', 93787, '9', '8')")
        Dim desde = Date.Now.AddSeconds(-1)
        Using f As New PendientesFirmaPRL, m As New Mensajes
            f.Show()
            f.TextBox11VPETT.Text = "9385"
            Clic(f.PictureBox1vp)
            ' Two rows in worker order: state N for 9385 and F for 9386.
            Assert.Equal({"9385 PEDRO SIN FIRMAR P3 N", "9386 LUIS FIRMADO P3 F"}, f.DataGridVerfirprl.Rows.Cast(Of DataGridViewRow).Select(Function(r) $"{r.Cells("trtrabajador").Value} {r.Cells("trnombrecompleto").Value} {r.Cells("firmado").Value}").ToArray())
            ' Column 7 of the second row (9386) opens the phone screen with 600009386.
            ClicCelda(f.DataGridVerfirprl, 1, 7)
            Assert.Equal("600009386", TelefonoMostrado())
            ' Clearing CheckBox2vf leaves only the unsigned worker. Clearing CheckBox1vf as well
            ' leaves nothing to list, and the search shows the message instead.
            f.CheckBox2vf.Checked = False
            Clic(f.PictureBox1vp)
            Assert.Equal("9385", CStr(f.DataGridVerfirprl.Rows.Cast(Of DataGridViewRow).Single().Cells("trtrabajador").Value))
            f.CheckBox1vf.Checked = False
            Clic(f.PictureBox1vp)
            Assert.Equal({"Selecciona que quieres ver"}, m.Textos.ToArray())
            ' The export reads the grid left by the earlier search; index 8 of the CSV must name
            ' the unsigned worker 9385.
            Clic(f.PictureBox1vfc)
            ' HORECA searches its own centre, not the branch chosen before it.
            f.CheckBox1vf.Checked = True
            f.ComboBox4vp.SelectedItem = "HORECA"
            Clic(f.PictureBox1vp)
            Assert.Equal("9378", CStr(f.DataGridVerfirprl.Rows.Cast(Of DataGridViewRow).Single().Cells("trtrabajador").Value))
        End Using
        Dim libro = LibroMostrado(desde).Split({vbCrLf}, StringSplitOptions.None)
        Assert.Contains("PRLs pendientes de firma", libro(5))
        Assert.StartsWith("EMP;CT;CLI;CLiente", libro(7))
        Assert.Contains("PEDRO SIN FIRMAR P3", libro(8))
    End Sub

    <Fact>
    Public Sub PendientesFirmaPRLBuscaLosClientesDeGalvonorEnSuCentro()
        ' Client 93851 belongs to company 6, centre 1.
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE, CLBLOQUEADO) VALUES ('6', '1', 93851, 'HOTEL GALVONOR P3', 'N')")
        Using f As New PendientesFirmaPRL, m As New Mensajes
            f.Show()
            ' ETT and Malaga are chosen first, then the company is switched. The lookup must use
            ' the new company's centre, not the Malaga branch left from ETT.
            f.ComboBox4vp.SelectedItem = "ETT"
            f.ComboBox2vp.SelectedItem = "Malaga"
            f.ComboBox4vp.SelectedItem = "GALVONOR"
            f.TextBox11VPETT.Text = "93851"
            Tecla(f.TextBox11VPETT, ChrW(13))
            ' Enter on the number fills the client name box.
            Assert.Equal("HOTEL GALVONOR P3", f.TextBox8VPETT.Text)
            Assert.Empty(m.Textos)
        End Using
    End Sub

    <Fact>
    Public Sub ControlCambioContratoPasaLosDatosDelContratoALasPresencias()
        Entorno.Ejecutar("no3001", "INSERT INTO catego (cacodigo, canombre) VALUES (9387, 'COCINERO NUEVO P3')")
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trempresa, trcentro, trnombrecompleto) VALUES ('9387', '5', '1', 'ANTONIO CAMBIO P3')")
        ' Contract 93877 of company 5, category 9387, 8 hours a day, valid from 30 days ago to 30
        ' days ahead.
        Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, ctcliente, ctcatepuesto, cthorasdia, cttrabajador, cttipcon, ctfechaini, ctfechafinprev) VALUES ('93877', '5', '1', 9387, '9387', '8', '9387', 1, @ini, @fin)", "@ini", Date.Today.AddDays(-30), "@fin", Date.Today.AddDays(30))
        For d = 0 To 1
            ' Two attendance rows, today and tomorrow, still on contract 111, category 1 'VIEJA'
            ' and 4 hours.
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, CONTRATO, IDCATEGORIA, CATEGORIA, horas, HORAS2, IDTRABAJADOR, TRABAJADOR, empresa, centro, TIPOCONTRATO, fechainicio) VALUES (@id, 111, 1, 'VIEJA', 4, 4, 9387, 'ANTONIO CAMBIO P3', '5', '1', 'EVENTUAL', @dia)", "@id", 93870 + d, "@dia", Date.Today.AddDays(d))
        Next
        Using f As New ControlCambioContrato, m As New Mensajes
            f.Show()
            f.TextBoxcc1.Text = "9387"
            Tecla(f.TextBoxcc1, ChrW(13))
            Assert.Equal("ANTONIO CAMBIO P3", f.TextBoxcc2.Text)
            ' A search starting yesterday takes in both rows.
            f.DateTimeDesCont.Value = Date.Today.AddDays(-1)
            Clic(f.PictureBox1bs)
            Assert.Equal(2, f.DataGridcamcontra.Rows.Count)
            Dim fila = f.DataGridcamcontra.Rows.Cast(Of DataGridViewRow).Single(Function(r) CInt(r.Cells("ID").Value) = 93870)
            Assert.Equal(Drawing.Color.Red, fila.Cells("ctcontrato").Style.BackColor)
            f.DataGridcamcontra.ClearSelection()
            fila.Selected = True
            ' Button2 takes the selected row. The date picker then sets the day from which the
            ' attendances are updated.
            f.Button2.PerformClick()
            f.DateTimePickercc1.Value = Date.Today.AddDays(-1)
            m.Respuesta = DialogResult.Yes
            ' With Yes, PictureBox1 saves. The second click comes without picking a date again and
            ' only shows the reminder.
            Clic(f.PictureBox1)
            ' After a save the date has to be picked again before the next one.
            Clic(f.PictureBox1)
            Assert.Equal({"¿Quieres actualizar el contrato de 9387?", "Datos actualizados con exito.", "selecciona fecha desde cuando quieres actualizar las presencias"}, m.Textos.ToArray())
        End Using
        Dim presencias = Entorno.Ejecutar("PRIVAVIA", "SELECT CONTRATO, IDCATEGORIA, CATEGORIA, horas, HORAS2 FROM RESTAURACION WHERE IDTRABAJADOR = 9387 ORDER BY Id")
        Assert.Equal(2, presencias.Rows.Count)
        For Each p As DataRow In presencias.Rows
            ' Both rows, tomorrow's included, now carry contract 93877, category 9387 with its
            ' name, and 8 in horas and HORAS2. CDec with format '0' makes 8 and 8.00 compare
            ' alike.
            Assert.Equal({"93877", "9387", "COCINERO NUEVO P3", "8", "8"}, {CStr(p(0)), CStr(p(1)), CStr(p(2)), CDec(p(3)).ToString("0"), CDec(p(4)).ToString("0")})
        Next
    End Sub

    <Fact>
    Public Sub ControlCambioContratoRotulaLosClientesYTomaUnaPresenciaSinContrato()
        Entorno.Ejecutar("no3001", "INSERT INTO catego (cacodigo, canombre) VALUES (9386, 'CAMARERO P3')")
        Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, ctcentro, ctcliente, ctcatepuesto, cthorasdia, cttrabajador, cttipcon, ctfechaini, ctfechafinprev) VALUES ('93867', '5', '1', 9386, '9386', '8', '9386', 1, @ini, @fin)", "@ini", Date.Today.AddDays(-30), "@fin", Date.Today.AddDays(30))
        ' Attendance 93860 has a NULL contract, category 9386 and client 9386.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, CONTRATO, IDCATEGORIA, CATEGORIA, horas, HORAS2, IDTRABAJADOR, TRABAJADOR, empresa, centro, TIPOCONTRATO, fechainicio, IDCLIENTE, CLIENTE) VALUES (93860, NULL, 9386, 'CAMARERO P3', 8, 8, 9386, 'ROSA SIN CONTRATO P3', '5', '1', 'EVENTUAL', @dia, 9386, 'HOTEL P3')", "@dia", Date.Today)
        Using f As New ControlCambioContrato
            f.Show()
            f.TextBoxcc1.Text = "9386"
            f.DateTimeDesCont.Value = Date.Today.AddDays(-1)
            Clic(f.PictureBox1bs)
            Dim g = f.DataGridcamcontra
            ' The client and sub-client columns get SG headers, spelled as the code sets them.
            Assert.Equal({"IDCliente SG", "Cliente SG", "IDSub SG", "Subckliente SG"}, {g.Columns("IDCLIENTE").HeaderText, g.Columns("CLIENTE").HeaderText, g.Columns("IDSUBCLIENTE").HeaderText, g.Columns("SUBCLIENTE").HeaderText})
            g.Rows(0).Selected = True
            ' OnRowHeaderMouseClick is raised by reflection with column -1 and row 0, a click on
            ' the first row's header. It loads that row into the edit boxes.
            GetType(DataGridView).GetMethod("OnRowHeaderMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(g, {New DataGridViewCellMouseEventArgs(-1, 0, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))})
            ' The NULL contract gives an empty box, while the category fields come from the row.
            Assert.Equal({"", "9386", "CAMARERO P3"}, {f.TextBoxcccontrato.Text, f.TextBoxIdCat.Text, f.TextBoxNomCat.Text})
        End Using
    End Sub

    <Fact>
    Public Sub ControlContratosCruzaLosContratosDeSGYDeNet4()
        ' Request row with contract 93887 and CPD 93880, present only in PRIVAVIA.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, CPD, CONTRATO, cliente, IDTRABAJADOR, TRABAJADOR, empresa, centro, TIPOCONTRATO, fechainicio, FECHAFIN) VALUES (93880, '93880', 93887, 'HOTEL CONTROL P3', 9388, 'JUAN SOLO SG P3', '1', '1', 'EVENTUAL', @ini, @fin)", "@ini", Date.Today.AddDays(-1), "@fin", Date.Today.AddDays(1))
        Entorno.Ejecutar("no3001", "INSERT INTO catego (cacodigo, canombre) VALUES (9389, 'BARMAN P3')")
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE, CLBLOQUEADO) VALUES ('1', '1', 9389, 'HOTEL NET4 P3', 'N')")
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclempresa, cclcentro, cclcodigo, cclcentrocliente, CCLNOMBRE) VALUES (1, '1', '9389', 1, 'SALA NET4 P3')")
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trempresa, trcentro, trnombrecompleto) VALUES ('9389', '1', '1', 'ELENA SOLO NET4 P3')")
        ' Contract 93897 (CPD 93890), present only in no3001.
        Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctcpd, ctempresa, ctcentro, ctcliente, ctcencli, ctcatepuesto, cttrabajador, ctfechaini, ctfechafinprev) VALUES ('93897', 93890, '1', '1', 9389, '1', '9389', '9389', @hoy, @fin)", "@hoy", Date.Today, "@fin", Date.Today.AddDays(5))
        Using f As New ControlContratos, m As New Mensajes
            f.Show()
            f.DateTimePicker2VPETTc.Value = Date.Today.AddDays(1)
            f.DateTimePicker1VPETTc.Value = Date.Today
            Clic(f.PictureBox1)
            ' PictureBox1 lists the SG contracts for the dates; PictureBox2 switches to the
            ' contracts in Net4 that are missing from SG.
            Assert.Contains(f.DataGridPETT1.Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells("TRABAJADOR").Value) = "JUAN SOLO SG P3")
            Clic(f.PictureBox2)
            Assert.Equal("Estamos viendo contratos que estan en Net4 y no en SG", f.Label1.Text)
            Dim fila = f.DataGridPETT1.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("ctcontrato").Value) = "93897")
            Assert.Equal({"ELENA SOLO NET4 P3", "HOTEL NET4 P3", "SALA NET4 P3"}, {fila.Cells("trnombrecompleto").Value, fila.Cells("clnombre").Value, fila.Cells("cclnombre").Value})
            ' The SG-only contract 93887 must not show in the Net4 list.
            Assert.DoesNotContain(f.DataGridPETT1.Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells("ctcontrato").Value) = "93887")
            ' The other reports run against the same dates.
            For Each b In {f.PictureBox3, f.PictureBox4, f.PictureBox5, f.PictureBox6, f.PictureBox7}
                Clic(b)
            Next
            Assert.Empty(m.Textos)
        End Using
    End Sub

    <Fact>
    Public Sub VerfirmavbMuestraLasFirmasYLasPasaAExcelYAPdf()
        Dim ayer = Date.Today.AddDays(-1)
        ' Yesterday's shift with entry 'S' and exit 'N', and one APP entry signature five minutes
        ' after 08:00.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, empresa, centro, TIPOCONTRATO, fechainicio, IDCLIENTE, cliente, SUBCLIENTE, IDTRABAJADOR, TRABAJADOR, CATEGORIA, HORAENTRADA2, OKENTRADA, HORASALIDA2, OKSALIDA, HORAS2, SALON, PARTEOK, iddpto) VALUES (93900, '1', '1', 'DIARIO DE CONTRATO', @ayer, 9390, 'HOTEL FIRMAS P3', 'TERRAZA', 9390, 'CARMEN FIRMAS P3', 'CAMARERA', '08:00', 'S', '16:00', 'N', 8, 'SALON AZUL', 'N', 1)", "@ayer", ayer)
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO FIRMAS (IDPEDIDO, tipo, HORAREAL, PROCEDENCIA) VALUES ('93900', 'Entrada   ', @h, 'APP')", "@h", ayer.AddHours(8).AddMinutes(5))
        Dim carpeta = Path.Combine(Entorno.Compartida, "controlhoras")
        ' The folder is emptied so the Single check below finds this run's PDF.
        If Directory.Exists(carpeta) Then Directory.Delete(carpeta, True)
        Directory.CreateDirectory(carpeta)
        Dim desde = Date.Now.AddSeconds(-1)
        Using f As New verfirmavb, m As New Mensajes, c = CerrarDialogos()
            f.Show()
            f.ComboBox1VERF.SelectedItem = "ETT"
            f.ComboBox5VERF.SelectedItem = "Madrid"
            f.DateTimePicker1VERF.Value = ayer
            f.DateTimePicker2VERF.Value = ayer
            f.TextBox11VERF.Text = "9390"
            f.Button4VERF.PerformClick()
            Dim fila = f.DataGridView1VERF.Rows.Cast(Of DataGridViewRow).Single()
            ' OKENTRADA 'S' shows 'Control realizado' and OKSALIDA 'N' shows 'Sin realizar'.
            Assert.Equal({"CARMEN FIRMAS P3", "Control realizado", "Sin realizar"}, {fila.Cells("trabajador").Value, fila.Cells("OKENTRADA").Value, fila.Cells("OKSALIDA").Value})
            ' Button2 writes the workbook; its rows are checked with LibroMostrado after the form
            ' closes.
            f.Button2.PerformClick()
            f.FolderBrowserDialog1lc.SelectedPath = carpeta
            ' The PDF is written, then Process.Start finds no program to show it.
            Assert.ThrowsAny(Of ComponentModel.Win32Exception)(Sub() f.Button5VERF.PerformClick())
            Assert.Empty(m.Textos)
        End Using
        Assert.Contains(LibroMostrado(desde).Split({vbCrLf}, StringSplitOptions.None), Function(l) l.Contains("CARMEN FIRMAS P3") AndAlso l.Contains("Sin realizar"))
        Dim pdf = Directory.GetFiles(carpeta, "PRIVAVIA Control de horas *.pdf").Single()
        GC.Collect() : GC.WaitForPendingFinalizers()
        Dim lector As New iTextSharp.text.pdf.PdfReader(pdf)
        Assert.Contains("CARMEN FIRMAS P3", iTextSharp.text.pdf.parser.PdfTextExtractor.GetTextFromPage(lector, 1))
        lector.Close()
        Assert.Equal("I", Entorno.Ejecutar("PRIVAVIA", "SELECT CONTROLFIRMAS FROM RESTAURACION WHERE Id = 93900").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub VerfirmavbMuestraEstadosVaciosNoSacaPdfSinCarpetaYHorecaFiltraSuLabor()
        ' A shift of company 1 whose entry and exit status are NULL, and one of HORECA (company 9, centre 8) of labour 900.
        Dim ayer = Date.Today.AddDays(-1)
        ' Ids 1110 and 1111 each serve as request, client and worker number. Shift 1111 belongs to
        ' company 9, centre 8, and has a PISOS row with labour 900.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, empresa, centro, TIPOCONTRATO, fechainicio, IDCLIENTE, IDTRABAJADOR, TRABAJADOR, HORAS2, OKENTRADA, OKSALIDA, PARTEOK, iddpto) VALUES
            (1110, '1', '1', 'DIARIO DE CONTRATO', @ayer, 1110, 1110, 'SIN ESTADO P3', 8, NULL, NULL, 'N', 1), (1111, '9', '8', 'DIARIO DE CONTRATO', @ayer, 1111, 1111, 'HORECA P3', 8, 'S', 'S', 'N', 1)", "@ayer", ayer)
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO PISOS (IDPETICION, IDLABOR) VALUES (1111, 900)")
        Using f As New verfirmavb, m As New Mensajes, c As New Carpetas
            f.Show()
            f.ComboBox1VERF.SelectedItem = "ETT"
            f.ComboBox5VERF.SelectedItem = "Madrid"
            f.DateTimePicker1VERF.Value = ayer
            f.DateTimePicker2VERF.Value = ayer
            f.TextBox11VERF.Text = "1110"
            f.CheckBox5VERF.Checked = True
            f.Button4VERF.PerformClick()
            Dim fila = f.DataGridView1VERF.Rows.Cast(Of DataGridViewRow).Single()
            ' NULL statuses show 'Sin realizar', the same as 'N'.
            Assert.Equal({"SIN ESTADO P3", "Sin realizar", "Sin realizar"}, {fila.Cells("trabajador").Value, fila.Cells("OKENTRADA").Value, fila.Cells("OKSALIDA").Value})
            ' The folder dialog closed without a folder: no PDF is made.
            f.Button5VERF.PerformClick()
            Assert.Empty(m.Textos)
            ' HORECA after the ETT search keeps its own labour filter, as its PDF does: a shift of labour 900 is left out.
            f.ComboBox1VERF.SelectedItem = "HORECA"
            f.TextBox11VERF.Text = "1111"
            f.Button4VERF.PerformClick()
            ' Only the grid's new-row placeholder may remain, so the labour 900 shift is left out.
            Assert.Empty(f.DataGridView1VERF.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow))
            Assert.Empty(m.Textos)
        End Using
    End Sub

    <Fact>
    Public Sub VerfirmasconimagenMuestraLasFirmasYSacaElPdfDelCliente()
        Dim ayer = Date.Today.AddDays(-1)
        Dim firma As Byte()
        ' A 20×10 PNG provides the signature bytes stored with both signatures.
        Using b As New Drawing.Bitmap(20, 10), ms As New MemoryStream
            b.Save(ms, Drawing.Imaging.ImageFormat.Png)
            firma = ms.ToArray()
        End Using
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, empresa, centro, TIPOCONTRATO, fechainicio, IDCLIENTE, cliente, SUBCLIENTE, IDTRABAJADOR, TRABAJADOR, CATEGORIA, HORAENTRADA2, OKENTRADA, HORASALIDA2, OKSALIDA, HORAS2) VALUES (93910, '1', '1', 'DIARIO DE CONTRATO', @ayer, 9391, 'HOTEL IMAGEN P3', 'SALA', 9391, 'TERESA IMAGEN P3', 'CAMARERA', '08:00', 'S', '16:00', 'S', 8)", "@ayer", ayer)
        For Each t In {Tuple.Create("Entrada", 8), Tuple.Create("Salida", 16)}
            ' idfirma is '9391' followed by the hour, 93918 and 939116.
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO FIRMAS (idfirma, IDPEDIDO, tipo, FECHA, HORAREAL, PROCEDENCIA, FIRMA) VALUES (@id, '93910', @t, @f, @f, 'APP', @firma)", "@id", "9391" & t.Item2, "@t", t.Item1, "@f", ayer.AddHours(t.Item2), "@firma", firma)
        Next
        Dim carpeta = Path.Combine(Entorno.Compartida, "conimagen")
        If Directory.Exists(carpeta) Then Directory.Delete(carpeta, True)
        Directory.CreateDirectory(carpeta)
        Using f As New verfirmasconimagen, m As New Mensajes, c = CerrarDialogos()
            f.Show()
            f.DateTimePicker1VFCI.Value = ayer
            f.DateTimePicker2VFCI.Value = ayer
            f.TextBox11VFCI.Text = "9391"
            f.Button4VFCI.PerformClick()
            Dim fila = f.DataGridView1VFCI.Rows.Cast(Of DataGridViewRow).Single()
            Assert.Equal("TERESA IMAGEN P3", fila.Cells("trabajador").Value)
            ' The FIRMA column is an image column, while FIRMASAL keeps the exit signature's
            ' stored bytes unchanged.
            Assert.IsType(Of DataGridViewImageColumn)(f.DataGridView1VFCI.Columns("FIRMA"))
            Assert.Equal(firma, fila.Cells("FIRMASAL").Value)
            f.FolderBrowserDialog1.SelectedPath = carpeta
            f.Button5VFCI.PerformClick()
            Assert.Equal({"PDF creado con éxito"}, m.Textos.ToArray())
        End Using
        ' The PDF's file name carries the client's name.
        Dim pdf = Directory.GetFiles(carpeta, "*Control de horas de HOTEL IMAGEN P3*.pdf").Single()
        GC.Collect() : GC.WaitForPendingFinalizers()
        Dim lector As New iTextSharp.text.pdf.PdfReader(pdf)
        Assert.Contains("TERESA IMAGEN P3", iTextSharp.text.pdf.parser.PdfTextExtractor.GetTextFromPage(lector, 1))
        lector.Close()
    End Sub

    <Fact>
    Public Sub VerfirmasconimagenSacaUnPdfPorDiaAlCambiarDeMesYNingunoSiSeCancelaLaCarpeta()
        Dim firma As Byte()
        Using b As New Drawing.Bitmap(20, 10), ms As New MemoryStream
            b.Save(ms, Drawing.Imaging.ImageFormat.Png)
            firma = ms.ToArray()
        End Using
        ' Two shifts of client 2100, on 31 March and 1 April 2024, on either side of a month
        ' change.
        For Each d In {Tuple.Create(2101, New Date(2024, 3, 31), "ANA"), Tuple.Create(2102, New Date(2024, 4, 1), "LUIS")}
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, empresa, centro, TIPOCONTRATO, fechainicio, IDCLIENTE, cliente, SUBCLIENTE, IDTRABAJADOR, TRABAJADOR, CATEGORIA, HORAENTRADA2, OKENTRADA, HORASALIDA2, OKSALIDA, HORAS2) VALUES (@id, '1', '1', 'DIARIO DE CONTRATO', @dia, 2100, 'HOTEL POR DIA G2', 'SALA', @id, @t, 'CAMARERA', '08:00', 'S', '16:00', 'S', 8)", "@id", d.Item1, "@dia", d.Item2, "@t", d.Item3 & " POR DIA G2")
            For Each t In {Tuple.Create("Entrada", 8), Tuple.Create("Salida", 16)}
                ' idfirma = id + hour × 10. 2101 gives 2181 and 2261, and 2102 gives 2182 and
                ' 2262, all distinct.
                Entorno.Ejecutar("PRIVAVIA", "INSERT INTO FIRMAS (idfirma, IDPEDIDO, tipo, FECHA, HORAREAL, PROCEDENCIA, FIRMA) VALUES (@id, @p, @t, @f, @f, 'APP', @firma)", "@id", CStr(d.Item1 + t.Item2 * 10), "@p", CStr(d.Item1), "@t", t.Item1, "@f", d.Item2.AddHours(t.Item2), "@firma", firma)
            Next
        Next
        ' Only shift 2101 has a labour, 700, so the general query at the end lists that shift
        ' alone.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO PISOS (IDPETICION, IDLABOR) VALUES (2101, 700)")
        Dim carpeta = Path.Combine(Entorno.Compartida, "pordia")
        If Directory.Exists(carpeta) Then Directory.Delete(carpeta, True)
        Directory.CreateDirectory(carpeta)
        Using f As New verfirmasconimagen, m As New Mensajes
            f.Show()
            f.DateTimePicker1VFCI.Value = New Date(2024, 3, 31)
            f.DateTimePicker2VFCI.Value = New Date(2024, 4, 1)
            f.TextBox11VFCI.Text = "2100"
            f.CheckBoxUnoPorDia.Checked = True
            f.FolderBrowserDialog1.SelectedPath = carpeta
            ' The folder dialog closed without choosing writes nothing.
            Using c As New Carpetas
                f.Button5VFCI.PerformClick()
            End Using
            Assert.Empty(m.Textos)
            Assert.Empty(Directory.GetFiles(carpeta))
            ' This time the dialog is answered with CerrarDialogos, and one PDF per day is written
            ' with a single success message.
            Using c = CerrarDialogos()
                f.Button5VFCI.PerformClick()
            End Using
            Assert.Equal({"PDF creado con éxito"}, m.Textos.ToArray())
            ' ETT with no query box ticked lists by the general query (a shift of labour 600 to 799).
            f.CheckBox5VFCI.Checked = False
            f.Button4VFCI.PerformClick()
            Assert.Equal("ANA POR DIA G2", f.DataGridView1VFCI.Rows.Cast(Of DataGridViewRow).Single().Cells("trabajador").Value)
        End Using
        GC.Collect() : GC.WaitForPendingFinalizers()
        For Each d In {Tuple.Create("31032024", "ANA"), Tuple.Create("01042024", "LUIS")}
            ' File names end with the day as ddMMyyyy, and each day's PDF names its own worker.
            Dim lector As New iTextSharp.text.pdf.PdfReader(Directory.GetFiles(carpeta, "* del dia " & d.Item1 & ".pdf").Single())
            Assert.Contains(d.Item2 & " POR DIA G2", iTextSharp.text.pdf.parser.PdfTextExtractor.GetTextFromPage(lector, 1))
            lector.Close()
        Next
        ' Exactly two files: the cancelled attempt wrote nothing.
        Assert.Equal(2, Directory.GetFiles(carpeta).Length)
    End Sub

    <Fact>
    Public Sub DatosContrato2ListaElMesElegidoYGuardaUnDia()
        ' The contract (a request row) of March 2025 and one day of it: the year list of the screen ends at 2025.
        Entorno.Ejecutar("no3001", "INSERT INTO catego (cacodigo, canombre) VALUES (9392, 'AYUDANTE DIAS P3')")
        ' Request 93920 of March 2025, with category, sub-client and 40 contract hours; row 93921
        ' is one day of it.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, NEXO, IDPADRE, TIPOCONTRATO, IDCLIENTE, cliente, IDSUBCLIENTE, SUBCLIENTE, IDCATEGORIA, CATEGORIA, TRABAJADOR, IDTRABAJADOR, empresa, centro, fechainicio, FECHAFIN, HORAENTRADA, HORASALIDA, horas, HORASCONTRATO, IDDPTO) VALUES (93920, '9392', 93920, 'EVENTUAL', 9392, 'HOTEL DIAS P3', '1', 'SALA DIAS P3', 9392, 'AYUDANTE DIAS P3', 'PABLO DIAS P3', 9392, '1', '1', '2025-03-01', '2025-03-31', '08:00', '12:00', 4, '40', 1)")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, NEXO, IDPADRE, TIPOCONTRATO, IDCLIENTE, cliente, TRABAJADOR, IDTRABAJADOR, empresa, centro, fechainicio, FECHAFIN, HORAENTRADA, HORASALIDA, horas) VALUES (93921, '9392', 93920, 'DIARIO DE CONTRATO', 9392, 'HOTEL DIAS P3', 'PABLO DIAS P3', 9392, '1', '1', '2025-03-03', '2025-03-03', '08:00', '12:00', 4)")
        ' What the caller of the contract screen sets (the names DatosContrato2 reads).
        AsignacionVariables.NEXO = "9392"
        AsignacionVariables.ResTrabajadorSYDANIA = "9392"
        AsignacionVariables.ResTrabajador = "PABLO DIAS P3"
        AsignacionVariables.Cli = "9392"
        AsignacionVariables.CAT = "9392"
        AsignacionVariables.HorasDia = 4
        AsignacionVariables.Resfechaini = "01/03/2025"
        AsignacionVariables.Resfechafin = "31/03/2025"
        Using f As New DatosContrato2, m As New Mensajes
            f.Show()
            f.ComboBox5DC.SelectedItem = "2025"
            f.ComboBox7DC.SelectedItem = "MARZO"
            ' PictureBox8DC lists the chosen month, which holds day 93921 only.
            Clic(f.PictureBox8DC)
            Assert.Empty(m.Textos)
            Assert.Equal(93921, f.DataGridView1DC.Rows.Cast(Of DataGridViewRow).Single().Cells("id").Value)
            f.DateTimePicker1DC.Value = New Date(2025, 3, 10)
            f.MaskedTextBox1DC.Text = "08:00"
            f.MaskedTextBox2DC.Text = "12:00"
            f.TextBox2DC.Text = "4"
            f.TextBox3DC.Text = "SALON DIAS P3"
            ' PictureBox3DC saves 10 March with the boxes' times and hours, and the grid then
            ' holds two rows.
            Clic(f.PictureBox3DC)
            Assert.Empty(m.Textos)
            Assert.Equal(2, f.DataGridView1DC.Rows.Count)
        End Using
        Dim d = Entorno.Ejecutar("PRIVAVIA", "SELECT fechainicio, horas, SALON, cliente, CATEGORIA, IDTRABAJADOR FROM RESTAURACION WHERE NEXO = '9392' AND TIPOCONTRATO = 'DIARIO DE CONTRATO' AND Id <> 93921")
        Assert.Equal(New Date(2025, 3, 10), CDate(d.Rows(0)("fechainicio")))
        ' The new day takes client, category and worker from the request, and SALON from
        ' TextBox3DC.
        Assert.Equal({"4", "SALON DIAS P3", "HOTEL DIAS P3", "AYUDANTE DIAS P3", "9392"}, {CDec(d.Rows(0)("horas")).ToString("0"), CStr(d.Rows(0)("SALON")), CStr(d.Rows(0)("cliente")), CStr(d.Rows(0)("CATEGORIA")), CStr(d.Rows(0)("IDTRABAJADOR"))})
    End Sub

    <Fact>
    Public Sub DatosContrato2AnulaElDiaElegidoPeroNoUnoVerificado()
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, NEXO, IDPADRE, TIPOCONTRATO, IDCLIENTE, cliente, TRABAJADOR, IDTRABAJADOR, empresa, centro, fechainicio, FECHAFIN, horas) VALUES (93930, '9393', 93930, 'EVENTUAL', 9393, 'HOTEL ANULA P3', 'ROCIO ANULA P3', 9393, '1', '1', '2025-03-01', '2025-03-31', 4)")
        ' Day 93931 on 4 March with CONTROLPARTE '0', and day 93932 on 5 March with '2'.
        For Each d In {Tuple.Create(93931, 4, "0"), Tuple.Create(93932, 5, "2")}
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, NEXO, IDPADRE, TIPOCONTRATO, IDCLIENTE, cliente, TRABAJADOR, IDTRABAJADOR, empresa, centro, fechainicio, FECHAFIN, horas, CONTROLPARTE) VALUES (@id, '9393', 93930, 'DIARIO DE CONTRATO', 9393, 'HOTEL ANULA P3', 'ROCIO ANULA P3', 9393, '1', '1', @dia, @dia, 4, @v)", "@id", d.Item1, "@dia", New Date(2025, 3, d.Item2), "@v", d.Item3)
        Next
        AsignacionVariables.NEXO = "9393"
        AsignacionVariables.ResTrabajadorSYDANIA = "9393"
        AsignacionVariables.HorasDia = 4
        AsignacionVariables.Resfechaini = "01/03/2025"
        AsignacionVariables.Resfechafin = "31/03/2025"
        ' A user below level 5, whose cancellations are checked against the verified days.
        Dim acceso = AsignacionVariables.VarAcceso
        AsignacionVariables.VarAcceso = "1"
        Try
            Using f As New DatosContrato2, m As New Mensajes
                f.Show()
                f.ComboBox5DC.SelectedItem = "2025"
                f.ComboBox7DC.SelectedItem = "MARZO"
                m.Respuesta = DialogResult.Yes
                ' Each pass lists the month again, selects one day and presses PictureBox2DC,
                ' answered Yes. 4 March is cancelled, and 5 March is refused with a message that
                ' quotes its date.
                For Each id In {93931, 93932}
                    Clic(f.PictureBox8DC)
                    f.DataGridView1DC.ClearSelection()
                    f.DataGridView1DC.Rows.Cast(Of DataGridViewRow).Single(Function(r) CInt(r.Cells("id").Value) = id).Selected = True
                    Clic(f.PictureBox2DC)
                Next
                Assert.Equal({"Se va eliminar 1 Peticiones", "Se va eliminar 1 Peticiones", "la pertición del día 05/03/2025 0:00:00 no se puede eliminar porque esta verificada"}, m.Textos.ToArray())
            End Using
        Finally
            AsignacionVariables.VarAcceso = acceso
        End Try
        Dim estados = Entorno.Ejecutar("PRIVAVIA", "SELECT estado FROM RESTAURACION WHERE Id IN (93931, 93932) ORDER BY Id")
        ' Estado becomes 'C' on the cancelled day. The refused day stays NULL, which
        ' Convert.ToString turns into ''.
        Assert.Equal({"C", ""}, estados.Rows.Cast(Of DataRow).Select(Function(r) Convert.ToString(r(0))).ToArray())
    End Sub

    <Fact>
    Public Sub DatosContrato2PoneLaUbicacionALosDiasElegidos()
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, NEXO, IDPADRE, TIPOCONTRATO, IDCLIENTE, cliente, TRABAJADOR, IDTRABAJADOR, empresa, centro, fechainicio, FECHAFIN, horas) VALUES (93940, '9394', 93940, 'EVENTUAL', 9394, 'HOTEL UBICA P3', 'ALBA UBICA P3', 9394, '1', '1', '2025-03-01', '2025-03-31', 4)")
        For Each d In {93941, 93942}
            ' The day is id - 93935: 93941 gives 6 March and 93942 gives 7 March, both with SALON
            ' 'VIEJO'.
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, NEXO, IDPADRE, TIPOCONTRATO, IDCLIENTE, cliente, TRABAJADOR, IDTRABAJADOR, empresa, centro, fechainicio, FECHAFIN, horas, SALON) VALUES (@id, '9394', 93940, 'DIARIO DE CONTRATO', 9394, 'HOTEL UBICA P3', 'ALBA UBICA P3', 9394, '1', '1', @dia, @dia, 4, 'VIEJO')", "@id", d, "@dia", New Date(2025, 3, d - 93935))
        Next
        AsignacionVariables.NEXO = "9394"
        AsignacionVariables.ResTrabajadorSYDANIA = "9394"
        AsignacionVariables.HorasDia = 4
        AsignacionVariables.Resfechaini = "01/03/2025"
        AsignacionVariables.Resfechafin = "31/03/2025"
        Using f As New DatosContrato2, m As New Mensajes
            f.Show()
            f.ComboBox5DC.SelectedItem = "2025"
            f.ComboBox7DC.SelectedItem = "MARZO"
            Clic(f.PictureBox8DC)
            f.DataGridView1DC.ClearSelection()
            f.DataGridView1DC.Rows.Cast(Of DataGridViewRow).Single(Function(r) CInt(r.Cells("id").Value) = 93942).Selected = True
            f.TextBox3DC.Text = "TERRAZA P3"
            f.TextBox1DC.Text = "GRUPO P3"
            f.TextBoxpDC.Text = "7"
            f.TextBoxOBINTDC.Text = "Nota P3"
            ' PictureBox6DC writes salon, group, project and remark to the selected day only, so
            ' one change is reported.
            Clic(f.PictureBox6DC)
            Assert.Equal({"1 Presencias cambiadas"}, m.Textos.ToArray())
            Assert.Equal("TERRAZA P3", f.DataGridView1DC.Rows.Cast(Of DataGridViewRow).Single(Function(r) CInt(r.Cells("id").Value) = 93942).Cells("salon").Value)
        End Using
        Dim d2 = Entorno.Ejecutar("PRIVAVIA", "SELECT Id, SALON, GRUPO, PROYECTO, observaciones FROM RESTAURACION WHERE Id IN (93941, 93942) ORDER BY Id")
        ' Each row's non-empty values are joined. 93941 keeps only VIEJO, and 93942 carries the
        ' four new values.
        Assert.Equal({"93941 VIEJO", "93942 TERRAZA P3 GRUPO P3 7 Nota P3"}, d2.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray.Select(Function(v) Convert.ToString(v)).Where(Function(v) v <> ""))).ToArray())
    End Sub

    <Fact>
    Public Sub DatosContrato2GuardaUnDiaEnOtroClienteConSuAsignacion()
        ' An OUTSOURCING contract (company 3) with its CSE line, and another client of the same centre with a contracting line.
        Entorno.Ejecutar("no3001", "INSERT INTO catego (cacodigo, canombre) VALUES (9395, 'LIMPIADOR OTRO P3')")
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE, CLBLOQUEADO) VALUES ('3', '1', 9396, 'HOTEL OTRO P3', 'N')")
        For Each c In {Tuple.Create(2, "BAR OTRO P3"), Tuple.Create(3, "SALA OTRA P3")}
            Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclempresa, cclcentro, cclcodigo, cclcentrocliente, CCLNOMBRE) VALUES (3, '1', '9396', @c, @n)", "@c", c.Item1, "@n", c.Item2)
        Next
        Entorno.Ejecutar("no3001", "INSERT INTO servlineas (sliempresa, slicentro, sliservcontra, slilinea, slicliente, slicencli, sliobservaciones, slifechaini) VALUES ('3', '1', 'SRV9396', 1, '9396', '2', 'LIMPIEZA P3', '2025-01-01')")
        ' The 'cse' contraxref row of contract 93957 for worker 9395, 4 hours a day: the initial
        ' contract the saves look up.
        Entorno.Ejecutar("no3001", "INSERT INTO contraxref (cxempresa, cxcentrocontrato, cxcontrato, cxtipoxcontra, cxtrabajador, cxtipsal, cxcatesalario, cxhorasdia) VALUES (3, '1', '93957', 'cse', '9395', 'H', '9395', 4)")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, NEXO, IDPADRE, TIPOCONTRATO, CONTRATO, IDCLIENTE, cliente, IDSUBCLIENTE, SUBCLIENTE, IDCATEGORIA, CATEGORIA, TRABAJADOR, IDTRABAJADOR, empresa, centro, fechainicio, FECHAFIN, horas, HORASCONTRATO, IDDPTO) VALUES (93950, '9395', 93950, 'EVENTUAL', 93957, 9395, 'HOTEL BASE P3', '1', 'SALA BASE P3', 9395, 'LIMPIADOR OTRO P3', 'IRENE OTRO P3', 9395, '3', '1', '2025-03-01', '2025-03-31', 4, '20', 1)")
        ' A user of the contract's company and centre.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO EMPLEADO (Id, Nombre, Pass, NivelAcceso, Autorizado, OKCONDICIONES, empresa, centro) VALUES (9395, 'outsourcing p3', 'c3', '10', 'S', 'S', 3, 1)")
        AsignacionVariables.NEXO = "9395"
        AsignacionVariables.ResTrabajadorSYDANIA = "9395"
        AsignacionVariables.ResTrabajador = "IRENE OTRO P3"
        AsignacionVariables.Cli = "9395"
        AsignacionVariables.CAT = "9395"
        AsignacionVariables.HorasDia = 4
        AsignacionVariables.Resfechaini = "01/03/2025"
        AsignacionVariables.Resfechafin = "31/03/2025"
        Entorno.Entrar("outsourcing p3", "c3")
        Using f As New DatosContrato2, m As New Mensajes
            f.Show()
            f.ComboBox5DC.SelectedItem = "2025"
            f.ComboBox7DC.SelectedItem = "MARZO"
            f.DateTimePicker1DC.Value = New Date(2025, 3, 12)
            ' PictureBox7DC opens the choice of another client, and Enter on 9396 fills its name.
            Clic(f.PictureBox7DC)
            f.TextBox11DC.Text = "9396"
            Tecla(f.TextBox11DC, ChrW(13))
            Assert.Equal("HOTEL OTRO P3", f.TextBox8DC.Text)
            f.ListBox3DC.SelectedValue = 9396
            Clic(f.ListBox3DC)
            ' The user picks the second sub-client (Mono's list raises no SelectedValueChanged when it binds the first).
            f.ComboBox3DC.SelectedValue = 3
            ' Choosing sub-client 3 fills ComboBox1DC with the service line's description.
            Assert.Equal("LIMPIEZA P3", f.ComboBox1DC.Text)
            f.MaskedTextBox1DC.Text = "09:00"
            f.MaskedTextBox2DC.Text = "13:00"
            f.TextBox2DC.Text = "4"
            ' PictureBox1DC saves the 12 March day at the other client without any message.
            Clic(f.PictureBox1DC)
            Assert.Empty(m.Textos)
            ' A day after the initial contract's real end: its day row is not kept either.
            Entorno.Ejecutar("no3001", "UPDATE contraxref SET cxfechafinreal = '2025-03-12' WHERE cxcontrato = '93957' AND cxtipoxcontra = 'cse'")
            f.DateTimePicker1DC.Value = New Date(2025, 3, 13)
            Clic(f.PictureBox1DC)
            ' With the contract now ending on the 12th, the 13th has no initial contract and is
            ' refused.
            Assert.Equal({"No se ha podido encontrar el contrato inicial"}, m.Textos.ToArray())
        End Using
        Dim d = Entorno.Ejecutar("PRIVAVIA", "SELECT IDCLIENTE, IDSUBCLIENTE, CLIENTE, contraserv, contrato, estado FROM RESTAURACION WHERE NEXO = 9395 AND TIPOCONTRATO = 'DIARIO DE CONTRATO'")
        ' Exactly one day row: client 9396, sub-client 3, service contract SRV9396, the original
        ' contract 93957 and state L.
        Assert.Equal({"9396", "3", "HOTEL OTRO P3", "SRV9396", "93957", "L"}, d.Rows.Cast(Of DataRow).Single().ItemArray.Select(Function(v) Convert.ToString(v)).ToArray())
        ' The save also added a CSE row for client 9396 and service SRV9396 with cxcausabaja '1'.
        Assert.Equal(1, Entorno.Ejecutar("no3001", "SELECT * FROM contraxref WHERE cxcontrato = '93957' AND cxtipoxcontra = 'CSE' AND cxcliente = '9396' AND cxcodigoxcontra = 'SRV9396' AND cxcausabaja = '1'").Rows.Count)
    End Sub

    <Fact>
    Public Sub DatosContrato2RellenaLosDiasDelContratoSalvoLosQueSeRechazan()
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, NEXO, IDPADRE, TIPOCONTRATO, IDCLIENTE, cliente, IDCATEGORIA, CATEGORIA, TRABAJADOR, IDTRABAJADOR, empresa, centro, fechainicio, FECHAFIN, horas, HORASCONTRATO, IDDPTO) VALUES (93970, '9397', 93970, 'EVENTUAL', 9397, 'HOTEL RELLENA P3', 9397, 'COCINERA P3', 'MAR RELLENA P3', 9397, '1', '1', '2025-04-01', '2025-04-03', 4, '12', 1)")
        ' The same worker already works the second day somewhere else.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, NEXO, IDPADRE, TIPOCONTRATO, cliente, TRABAJADOR, IDTRABAJADOR, empresa, centro, fechainicio, FECHAFIN, horas) VALUES (93975, '9398', 93975, 'DIARIO DE CONTRATO', 'OTRO HOTEL P3', 'MAR RELLENA P3', 9397, '1', '1', '2025-04-02', '2025-04-02', 3)")
        AsignacionVariables.NEXO = "9397"
        AsignacionVariables.ResTrabajadorSYDANIA = "9397"
        AsignacionVariables.ResTrabajador = "MAR RELLENA P3"
        AsignacionVariables.ResTipoContrato = "EVENTUAL"
        AsignacionVariables.Cli = "9397"
        AsignacionVariables.HorasDia = 4
        AsignacionVariables.Resfechaini = "01/04/2025"
        AsignacionVariables.Resfechafin = "03/04/2025"
        Using f As New DatosContrato2, m As New Mensajes
            f.Show()
            f.ComboBox5DC.SelectedItem = "2025"
            f.ComboBox7DC.SelectedItem = "ABRIL"
            f.MaskedTextBox1DC.Text = "08:00"
            f.MaskedTextBox2DC.Text = "12:00"
            f.TextBox2DC.Text = "4"
            ' No declines the clashing day, so only 1 and 3 April are filled.
            m.Respuesta = DialogResult.No
            Clic(f.PictureBox5DC)
            Assert.StartsWith("EL TRABAJADOR MAR RELLENA P3 YA TIENE UNA PETICION ASIGNADA EL DIA ", m.Textos.Single())
            Assert.Equal(2, f.DataGridView1DC.Rows.Count)
        End Using
        Dim dias = Entorno.Ejecutar("PRIVAVIA", "SELECT fechainicio FROM RESTAURACION WHERE NEXO = 9397 AND TIPOCONTRATO = 'DIARIO DE CONTRATO' ORDER BY fechainicio")
        Assert.Equal({New Date(2025, 4, 1), New Date(2025, 4, 3)}, dias.Rows.Cast(Of DataRow).Select(Function(r) CDate(r(0))).ToArray())
    End Sub

    <Fact>
    Public Sub DatosContrato2RellenaElMesDeUnFinDeObraSoloHastaSuFin()
        ' A contract for a piece of work that ends on 5 June 2025.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, NEXO, IDPADRE, TIPOCONTRATO, IDCLIENTE, cliente, IDCATEGORIA, CATEGORIA, TRABAJADOR, IDTRABAJADOR, empresa, centro, fechainicio, FECHAFIN, horas, HORASCONTRATO, IDDPTO) VALUES (93980, '9399', 93980, 'FIN DE OBRA', 9398, 'HOTEL OBRA P3', 9398, 'PINTOR P3', 'LEO OBRA P3', 9398, '1', '1', '2025-06-01', '2025-06-05', 8, '40', 1)")
        AsignacionVariables.NEXO = "9399"
        AsignacionVariables.ResTrabajadorSYDANIA = "9398"
        AsignacionVariables.ResTrabajador = "LEO OBRA P3"
        AsignacionVariables.ResTipoContrato = "FIN DE OBRA"
        AsignacionVariables.Cli = "9398"
        AsignacionVariables.HorasDia = 8
        AsignacionVariables.Resfechaini = "01/06/2025"
        AsignacionVariables.Resfechafin = "05/06/2025"
        Using f As New DatosContrato2, m As New Mensajes
            f.Show()
            ' The month-fill button, PictureBox4DC, is visible when the form opens for this
            ' request.
            Assert.True(f.PictureBox4DC.Visible)
            f.ComboBox5DC.SelectedItem = "2025"
            f.ComboBox7DC.SelectedItem = "JUNIO"
            f.DateTimePicker1DC.Value = New Date(2025, 6, 1)
            f.MaskedTextBox1DC.Text = "08:00"
            f.MaskedTextBox2DC.Text = "16:00"
            f.TextBox2DC.Text = "8"
            Clic(f.PictureBox4DC)
            Assert.Empty(m.Textos)
        End Using
        Dim dias = Entorno.Ejecutar("PRIVAVIA", "SELECT fechainicio FROM RESTAURACION WHERE NEXO = 9399 AND TIPOCONTRATO = 'DIARIO DE CONTRATO' ORDER BY fechainicio")
        ' Five days, 1 to 5 June, though June has 30: the fill stops at FECHAFIN.
        Assert.Equal(Enumerable.Range(1, 5).Select(Function(d) New Date(2025, 6, d)).ToArray(), dias.Rows.Cast(Of DataRow).Select(Function(r) CDate(r(0))).ToArray())
    End Sub

    <Fact>
    Public Sub DatosContratoGuardaUnDiaJuntoAOtroDelMismoDiaPeroNoUnoQueSeSolapa()
        ' Two statements in one call: a category, and a service line for client 9305 starting 1
        ' January 2026.
        Entorno.Ejecutar("no3001", "INSERT INTO catego (cacodigo, canombre) VALUES (9305, 'CAMARERO SOLAPA P3'); INSERT INTO servlineas (sliempresa, slicentro, slicliente, slilinea, slifechaini) VALUES ('1', '1', '9305', 1, '2026-01-01')")
        ' Request 93050 for December 2026, and an existing day 93051 on the 20th from 08:00 to
        ' 12:00.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, NEXO, IDPADRE, TIPOCONTRATO, IDCLIENTE, cliente, IDSUBCLIENTE, IDCATEGORIA, CATEGORIA, TRABAJADOR, IDTRABAJADOR, empresa, centro, fechainicio, FECHAFIN, HORAENTRADA, HORASALIDA, horas, CONTRATO) VALUES " &
                         "(93050, '9305', 93050, 'EVENTUAL', 9305, 'HOTEL SOLAPA P3', '1', 9305, 'CAMARERO SOLAPA P3', 'IVAN SOLAPA P3', 9305, '1', '1', '2026-12-01', '2026-12-31', '08:00', '16:00', 8, 5), " &
                         "(93051, '9305', 93050, 'DIARIO DE CONTRATO', 9305, 'HOTEL SOLAPA P3', '1', 9305, 'CAMARERO SOLAPA P3', 'IVAN SOLAPA P3', 9305, '1', '1', '2026-12-20', '2026-12-20', '08:00', '12:00', 4, 5)")
        ' What VerPeticionesETT and the contract form's other buttons leave set.
        AsignacionVariables.Resfechaini = "01/12/2026" : AsignacionVariables.Resfechafin = "31/12/2026" : AsignacionVariables.HorasDia = 8
        AsignacionVariables.NEXODC = "9305" : AsignacionVariables.ResTrabajadorTTIDC = "9305" : AsignacionVariables.ResTrabajadorDC = "IVAN SOLAPA P3"
        AsignacionVariables.valorEmpresaDC = "1" : AsignacionVariables.valorCentroDC = "1"
        AsignacionVariables.categoRes = "9305" : AsignacionVariables.CliDC = "9305" : AsignacionVariables.Cli2DC = "1"
        ' refusals is captured by the timer's lambda, which adds one for each NONONORES form it
        ' closes.
        Dim acceso = AsignacionVariables.VarAcceso, refusals = 0
        AsignacionVariables.VarAcceso = "5"
        ' An overlap shows NONONORES (a modal form) and saves nothing.
        Dim reloj As New Timer With {.Interval = 100}
        ' Each tick closes every open NONONORES form, ending the modal loop that a refused save
        ' opens.
        AddHandler reloj.Tick, Sub()
                                   For Each x In Application.OpenForms.OfType(Of NONONORES)().ToList()
                                       refusals += 1 : x.Close()
                                   Next
                               End Sub
        reloj.Start()
        Try
            ' 12:00-16:00 only touches the 08:00-12:00 shift at 12:00 and is saved. 10:00-14:00
            ' overlaps it by two hours and is refused.
            For Each turno In {"12:00-16:00", "10:00-14:00"}
                Using f As New DatosContrato, m As New Mensajes With {.Respuesta = DialogResult.Yes}
                    f.Show()
                    f.DateTimePicker1DC.Value = New Date(2026, 12, 20)
                    ' In 'hh:mm-hh:mm' form, Substring(0, 5) is the start and Substring(6) the
                    ' end.
                    f.MaskedTextBox1DC.Text = turno.Substring(0, 5) : f.MaskedTextBox2DC.Text = turno.Substring(6) : f.TextBox2DC.Text = "4"
                    Clic(f.PictureBox3DC)
                    ' The overlap check must run without its error message on both attempts.
                    Assert.DoesNotContain("Error al verificar solapamientos", m.Textos)
                End Using
            Next
        Finally
            reloj.Stop()
            AsignacionVariables.VarAcceso = acceso
        End Try
        ' One refusal, from the 10:00-14:00 attempt.
        Assert.Equal(1, refusals)
        Dim turnos = Entorno.Ejecutar("PRIVAVIA", "SELECT HORAENTRADA FROM RESTAURACION WHERE NEXO = '9305' AND fechainicio = @d ORDER BY HORAENTRADA", "@d", New Date(2026, 12, 20))
        Assert.Equal({"08:00", "12:00"}, turnos.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray())
    End Sub

    <Fact>
    Public Sub DocumentoLibreVisualizaElPdfConLaEmpresaYElCentroDeLaPantalla()
        Using f = DocumentoLibreElegido()
            ' The preview ends opening the PDF with Process.Start, which Mono without a desktop refuses.
            Assert.Throws(Of ComponentModel.Win32Exception)(Sub() f.Buttonvisualiza.PerformClick())
            Assert.Equal("Estimado LUCIA, con DNI 00000093T, le comunicamos el cambio.", f.RichTextBoxcuerpo2.Text)
        End Using
        ' PorraDoc, the preview's file name, starts with worker 9301, a dash, company 93 and Doc.
        ' The same worker-company pattern names the pending row in the free-document test below.
        Assert.StartsWith("9301-93Doc", AsignacionVariables.PorraDoc)
        Assert.True(File.Exists(Path.Combine(Entorno.Compartida, "datos", "fotos", AsignacionVariables.PorraDoc & ".pdf")))
    End Sub

    ''' <summary>Opens DatosContrato as the user does: VerPeticionesETT's search of Madrid on the request's first day, then the request's D button (column 3).</summary>
    Private Shared Function DatosContratoDeLaPeticion(v As VerPeticionesETT, id As Integer, dia As Date) As DatosContrato
        v.Show()
        v.ComboBox2VPETT.Text = "Madrid"
        v.DateTimePicker1VPETT.Value = dia : v.DateTimePicker2VPETT.Value = dia
        v.Button1VPETT.PerformClick()
        ' First throws unless the search listed the request's id. Column 3 of that row opens
        ' DatosContrato.
        ClicCelda(v.DataGridView1VPETT, v.DataGridView1VPETT.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells("id").Value) = id).Index, 3)
        ' Returns the default instance the click showed; the caller closes it.
        Return BelteLio.My.MyProject.Forms.DatosContrato
    End Function

    <Fact>
    Public Sub DatosContratoGuardaUnDiaDeOchoHorasPeroNoUnoDeMas()
        Entorno.Ejecutar("no3001", "INSERT INTO catego (cacodigo, canombre) VALUES (93996, 'CAMARERO OCHO P3')")
        ' Request 93996 of May 2032, 08:00-16:00, 8 hours, confirmed 'S'.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, NEXO, IDPADRE, TIPOCONTRATO, CONTRATO, IDCLIENTE, cliente, IDSUBCLIENTE, SUBCLIENTE, IDCATEGORIA, CATEGORIA, TRABAJADOR, IDTRABAJADOR, empresa, centro, fechainicio, FECHAFIN, HORAENTRADA, HORASALIDA, horas, HORASCONTRATO, IDDPTO, CONFIRMADO, MODIFICADA, CONTABILIZADA) VALUES (93996, 93996, 93996, 'EVENTUAL', 93997, 93996, 'HOTEL OCHO P3', '1', 'SALA OCHO P3', 93996, 'CAMARERO OCHO P3', 'ANA OCHO P3', 93996, '1', '1', '2032-05-01', '2032-05-31', '08:00', '16:00', 8, '40', 1, 'S', 'N', 'N')")
        Using v As New VerPeticionesETT, m As New Mensajes
            Dim f = DatosContratoDeLaPeticion(v, 93996, New Date(2032, 5, 1))
            ' The day of the contract's 8 h (its times and hours as the screen shows them) is saved;
            ' 8,5 h (08:00-16:30, which the whole-hour check rounds to 8) is refused.
            f.DateTimePicker1DC.Value = New Date(2032, 5, 10)
            ' With the boxes as the request filled them, the day of 10 May is saved.
            Clic(f.PictureBox3DC)
            f.DateTimePicker1DC.Value = New Date(2032, 5, 11)
            f.MaskedTextBox2DC.Text = "16:30" : f.TextBox2DC.Text = "8,5"
            Clic(f.PictureBox3DC)
            Assert.Equal({"NO SE PUEDEN PONER MAS DE 8 HORAS"}, m.Textos.ToArray())
            f.Close()
        End Using
        Dim dias = Entorno.Ejecutar("PRIVAVIA", "SELECT fechainicio, horas, CATEGORIA FROM RESTAURACION WHERE NEXO = 93996 AND TIPOCONTRATO = 'DIARIO DE CONTRATO'")
        ' One day row: the 10th, 8 hours as Decimal, and the request's category.
        Assert.Equal({New Date(2032, 5, 10), 8D, "CAMARERO OCHO P3"}, dias.Rows.Cast(Of DataRow).Single().ItemArray)
    End Sub

    <Fact>
    Public Sub DatosContratoEnviaUnDiaSinContratoAPresenciasSinCubrir()
        Entorno.Ejecutar("no3001", "INSERT INTO catego (cacodigo, canombre) VALUES (93998, 'CAMARERO SIN P3')")
        ' The request's id is above every fixed id of the tests, so no save that numbers its row as the highest id plus one has taken it.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, NEXO, IDPADRE, TIPOCONTRATO, CONTRATO, IDCLIENTE, cliente, IDSUBCLIENTE, SUBCLIENTE, IDCATEGORIA, CATEGORIA, TRABAJADOR, IDTRABAJADOR, empresa, centro, fechainicio, FECHAFIN, HORAENTRADA, HORASALIDA, horas, HORASCONTRATO, IDDPTO, CONFIRMADO, MODIFICADA, CONTABILIZADA) VALUES (9399800, 9399800, 9399800, 'EVENTUAL', 93999, 93998, 'HOTEL SIN P3', '1', 'SALA SIN P3', 93998, 'CAMARERO SIN P3', 'LUIS SIN P3', 93998, '1', '1', '2027-06-01', '2027-06-30', '08:00', '12:00', 4, '20', 1, 'S', 'N', 'N')")
        Using v As New VerPeticionesETT, m As New Mensajes With {.Respuesta = DialogResult.Yes}
            Dim f = DatosContratoDeLaPeticion(v, 9399800, New Date(2027, 6, 1))
            ' The day rows the screen saves carry no contract number (CONTRATO '').
            For Each d In {3, 4}
                f.DateTimePicker1DC.Value = New Date(2027, 6, d)
                ' Days 3 and 4 June are saved with the request's times and hours.
                Clic(f.PictureBox3DC)
            Next
            f.ComboBox5DC.SelectedItem = "2027" : f.ComboBox7DC.SelectedItem = "JUNIO"
            Clic(f.PictureBox8DC)
            ' Messages from the saves and the listing are dropped, so only the deletion's texts
            ' are compared.
            m.Textos.Clear()
            f.DataGridView1DC.ClearSelection()
            f.DataGridView1DC.Rows.Cast(Of DataGridViewRow).Single(Function(r) CDate(r.Cells("fechainicio").Value) = New Date(2027, 6, 4)).Selected = True
            ' Deleting a day without contract is confirmed with Yes. The day is then sent to
            ' uncovered attendances instead of disappearing.
            Clic(f.PictureBox2DC)
            Assert.Equal({"Se va eliminar 1 Peticiones", "Presencia enviada a presencias sin cubrir"}, m.Textos.ToArray())
            f.Close()
        End Using
        Dim dias = Entorno.Ejecutar("PRIVAVIA", "SELECT TIPOCONTRATO FROM RESTAURACION WHERE NEXO = 9399800 AND Id <> 9399800 ORDER BY fechainicio")
        ' Day 3 stays a contract day, and day 4 becomes 'PRESENCIA SIN'.
        Assert.Equal({"DIARIO DE CONTRATO", "PRESENCIA SIN"}, dias.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray())
    End Sub

    <Fact>
    Public Sub DatosContratoNoGuardaUnDiaDeOchoHorasYVeinteMinutos()
        ' The request's id is above every fixed id of the tests, so no save that numbers its row as the highest id plus one has taken it.
        Entorno.Ejecutar("no3001", "INSERT INTO catego (cacodigo, canombre) VALUES (36500, 'CAMARERO VEINTE P3')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, NEXO, IDPADRE, TIPOCONTRATO, CONTRATO, IDCLIENTE, cliente, IDSUBCLIENTE, SUBCLIENTE, IDCATEGORIA, CATEGORIA, TRABAJADOR, IDTRABAJADOR, empresa, centro, fechainicio, FECHAFIN, HORAENTRADA, HORASALIDA, horas, HORASCONTRATO, IDDPTO, CONFIRMADO, MODIFICADA, CONTABILIZADA) VALUES (36500000, 36500, 36500000, 'EVENTUAL', 36501, 36500, 'HOTEL VEINTE P3', '1', 'SALA VEINTE P3', 36500, 'CAMARERO VEINTE P3', 'ANA VEINTE P3', 36500, '1', '1', '2032-07-01', '2032-07-31', '08:00', '16:00', 8, '40', 1, 'S', 'N', 'N')")
        Using v As New VerPeticionesETT, m As New Mensajes
            Dim f = DatosContratoDeLaPeticion(v, 36500000, New Date(2032, 7, 1))
            ' 08:00-16:20 is 8,33 h, over the cap, though the hours box still shows the contract's 8.
            f.DateTimePicker1DC.Value = New Date(2032, 7, 12)
            f.MaskedTextBox2DC.Text = "16:20"
            ' 16:20 - 08:00 = 8 h 20 min, 8.33 h, over the 8-hour cap.
            Clic(f.PictureBox3DC)
            Assert.Equal({"NO SE PUEDEN PONER MAS DE 8 HORAS"}, m.Textos.ToArray())
            f.Close()
        End Using
        Assert.Equal(0, Entorno.Ejecutar("PRIVAVIA", "SELECT Id FROM RESTAURACION WHERE NEXO = 36500 AND TIPOCONTRATO = 'DIARIO DE CONTRATO'").Rows.Count)
    End Sub

    <Fact>
    Public Sub DatosContratoRellenaElMesSoloHastaElFinDelContrato()
        ' The request's id is above every fixed id of the tests, so the days it numbers as the highest id plus one take no test's fixed id.
        Entorno.Ejecutar("no3001", "INSERT INTO catego (cacodigo, canombre) VALUES (36510, 'CAMARERO MES P3')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, NEXO, IDPADRE, TIPOCONTRATO, CONTRATO, IDCLIENTE, cliente, IDSUBCLIENTE, SUBCLIENTE, IDCATEGORIA, CATEGORIA, TRABAJADOR, IDTRABAJADOR, empresa, centro, fechainicio, FECHAFIN, HORAENTRADA, HORASALIDA, horas, HORASCONTRATO, IDDPTO, CONFIRMADO, MODIFICADA, CONTABILIZADA) VALUES (36510000, 36510, 36510000, 'INDEFINIDO', 36511, 36510, 'HOTEL MES P3', '1', 'SALA MES P3', 36510, 'CAMARERO MES P3', 'EVA MES P3', 36510, '1', '1', '2028-03-01', '2028-03-10', '08:00', '12:00', 4, '20', 1, 'S', 'N', 'N')")
        Using v As New VerPeticionesETT, m As New Mensajes
            Dim f = DatosContratoDeLaPeticion(v, 36510000, New Date(2028, 3, 1))
            ' The month button fills March 2028, but the contract ends on the 10th.
            f.ComboBox5DC.SelectedItem = "2028" : f.ComboBox7DC.SelectedItem = "MARZO"
            f.DateTimePicker1DC.Value = New Date(2028, 3, 1)
            Assert.True(f.PictureBox4DC.Visible)
            Clic(f.PictureBox4DC)
            Assert.Empty(m.Textos)
            f.Close()
        End Using
        Dim dias = Entorno.Ejecutar("PRIVAVIA", "SELECT fechainicio FROM RESTAURACION WHERE NEXO = 36510 AND TIPOCONTRATO = 'DIARIO DE CONTRATO' ORDER BY fechainicio")
        ' Ten days, 1 to 10 March 2028, though March has 31.
        Assert.Equal(Enumerable.Range(1, 10).Select(Function(d) New Date(2028, 3, d)).ToArray(), dias.Rows.Cast(Of DataRow).Select(Function(r) CDate(r(0))).ToArray())
    End Sub

    <Fact>
    Public Sub DatosContrato2NoGuardaOchoHorasYMediaYCuentaLaNocheDesdeSuMinuto()
        Entorno.Ejecutar("no3001", "INSERT INTO catego (cacodigo, canombre) VALUES (36600, 'AYUDANTE HORAS G6')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, NEXO, IDPADRE, TIPOCONTRATO, IDCLIENTE, cliente, IDSUBCLIENTE, SUBCLIENTE, IDCATEGORIA, CATEGORIA, TRABAJADOR, IDTRABAJADOR, empresa, centro, fechainicio, FECHAFIN, HORAENTRADA, HORASALIDA, horas, HORASCONTRATO, IDDPTO) VALUES (366000, '36600', 366000, 'EVENTUAL', 36600, 'HOTEL HORAS G6', '1', 'SALA HORAS G6', 36600, 'AYUDANTE HORAS G6', 'EVA HORAS G6', 36600, '1', '1', '2025-03-01', '2025-03-31', '08:00', '12:00', 4, '40', 1)")
        AsignacionVariables.NEXO = "36600"
        AsignacionVariables.ResTrabajadorSYDANIA = "36600"
        AsignacionVariables.ResTrabajador = "EVA HORAS G6"
        AsignacionVariables.Cli = "36600"
        AsignacionVariables.CAT = "36600"
        AsignacionVariables.HorasDia = 4
        AsignacionVariables.Resfechaini = "01/03/2025"
        AsignacionVariables.Resfechafin = "31/03/2025"
        Using f As New DatosContrato2, m As New Mensajes
            f.Show()
            f.ComboBox5DC.SelectedItem = "2025"
            f.ComboBox7DC.SelectedItem = "MARZO"
            ' 08:00 to 16:30 is eight and a half hours: over the limit.
            f.DateTimePicker1DC.Value = New Date(2025, 3, 10)
            f.MaskedTextBox1DC.Text = "08:00"
            f.MaskedTextBox2DC.Text = "16:30"
            f.TextBox2DC.Text = "8"
            Clic(f.PictureBox3DC)
            ' 16:30 - 08:00 = 8.5 h, refused though the hours box says 8.
            Assert.Equal({"NO SE PUEDEN PONER MAS DE 8 HORAS"}, m.Textos.ToArray())
            ' 22:10 to 04:00 is five hours and fifty minutes.
            f.DateTimePicker1DC.Value = New Date(2025, 3, 11)
            f.MaskedTextBox1DC.Text = "22:10"
            f.MaskedTextBox2DC.Text = "04:00"
            f.TextBox2DC.Text = "4"
            ' 22:10 to 04:00 crosses midnight: 1 h 50 min up to 24:00 plus 4 h gives 5 h 50 min,
            ' 5.83 h. The hours box's 4 is not what gets stored.
            Clic(f.PictureBox3DC)
            ' Still just the first refusal, so the night shift was accepted.
            Assert.Single(m.Textos)
        End Using
        Dim d = Entorno.Ejecutar("PRIVAVIA", "SELECT fechainicio, horas FROM RESTAURACION WHERE NEXO = '36600' AND TIPOCONTRATO = 'DIARIO DE CONTRATO'")
        Assert.Equal(New Date(2025, 3, 11), CDate(d.Rows.Cast(Of DataRow).Single()("fechainicio")))
        ' horas holds 5.83 after rounding to two places, computed from the times.
        Assert.Equal(5.83, Math.Round(CDbl(d.Rows(0)("horas")), 2))
    End Sub

    <Fact>
    Public Sub DocumentoLibreNoDaPorEnviadoUnTrabajadorQueNoExisteYRespetaLosDocumentosPendientes()
        EmpresaConTrabajador()
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trempresa, trcentro, trnif, trnombre, trnombrecompleto) VALUES ('36801', '93', '931', '36801000G', 'OLGA', 'OLGA G8 OCHO')")
        ' Another send's row, still waiting for its PDF.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO DOCUMENTOS (DSNOMBREDOC, DSIDTRABAJADOR, DSEMPRESA) VALUES ('36800-93Doc.pdf', 36800, 93)")
        Using f = DocumentoLibreElegido(), m As New Mensajes
            f.Buttonmesant.Visible = True
            ' 36899 is no worker and is refused with the cancellation message. 36801 exists in
            ' company 93, so its send goes through.
            f.TextBoxdocttitra.Text = "36899"
            f.Buttonmesant.PerformClick()
            f.TextBoxdocttitra.Text = "36801"
            f.Buttonmesant.PerformClick()
            Assert.Equal({"Trabajador no valido. Operación cancelada", "Documento enviado con exito"}, m.Textos.ToArray())
        End Using
        Assert.Equal(1, Entorno.Ejecutar("PRIVAVIA", "SELECT * FROM DOCUMENTOS WHERE DSIDTRABAJADOR = 36801 AND DSEMPRESA = 93").Rows.Count)
        ' The pending 36800 row is still there, exactly once, after the new send.
        Assert.Equal(1, Entorno.Ejecutar("PRIVAVIA", "SELECT * FROM DOCUMENTOS WHERE DSNOMBREDOC = '36800-93Doc.pdf'").Rows.Count)
    End Sub

    <Fact>
    Public Sub PendienteDeFirmaOtrosBuscaLosDeHorecaEnBarcelona()
        ' A worker of company 9, centre 8, accepting digital signature, with a notified document
        ' set up as in the other-documents test.
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trtrabajador, trempresa, trcentro, trnombrecompleto, traceptafirmadigital) VALUES ('38501', '9', '8', 'PAU HORECA G5', 'S')")
        Entorno.Ejecutar("ttidoc001", "INSERT INTO tipodocumentos (tdcodigo, tddescripcion) VALUES ('G5D', 'AVISO G5')")
        Entorno.Ejecutar("ttidoc001", "INSERT INTO documentos (doempresa, docentro, dotipoentidad, doentidad, dotipodoc, docontador, dofecha, donombrefichero, dodescripcion) VALUES ('9', '8', 1, '38501', 'G5D', '5', @hoy, 'AVISO38501.pdf', 'Aviso G5')", "@hoy", Date.Today)
        Entorno.Ejecutar("no3001", "INSERT INTO reldocfol (rdempanex, rdsucanex, rdaccion, rdtipodoc, rdtipoentidad, rdentidad, rdnumdoc, rdcontador, rdcontrato, rdempresa, rdcentro, rdiddoc) VALUES ('9', '8', 1000, 'G5D', '1', '38501', '5', '5', 0, '9', '8', 'D38501')")
        Entorno.Ejecutar("no3001", "INSERT INTO accctofirma (acfempresa, acfcentro, acfcontrato, acftipo, acftipacc, acffechaacc, acfnumimagen, acfiddoc, acftrabajador) VALUES ('9', '8', 0, 1000, 'EEATR', @f, '5', 'D38501', '38501')", "@f", Date.Now.AddHours(-1))
        Using f As New PendienteDeFirmaOtros, m As New Mensajes
            f.Show()
            ' HORECA sets Barcelona (centre 8) as the hidden list's text; ALDETALLE's list has no Barcelona to select.
            f.ComboBox4vp.SelectedItem = "ALDETALLE"
            f.ComboBox4vp.SelectedItem = "HORECA"
            f.DateTimePicker1vp.Value = Date.Today.AddDays(-1)
            Clic(f.PictureBox1vp)
            Assert.Equal("PAU HORECA G5", f.DataGridVerfir.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("doentidad").Value) = "38501").Cells("nombre").Value)
            Assert.Empty(m.Textos)
        End Using
    End Sub

    <Fact>
    Public Sub ImprimirItextsherpEnviaUnCorreoPorCadaCliente()
        Dim ayer = Date.Today.AddDays(-1)
        ' Two clients with the same name, each with a contact e-mail, an SGMCLIENTES row and a
        ' shift yesterday.
        For Each c In {"38502", "38503"}
            Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE, CLBLOQUEADO) VALUES ('1', '1', @c, 'HOTEL G5', 'N')", "@c", c)
            Entorno.Ejecutar("no3001", "INSERT INTO contacencli (coclcliente, coclcempresa, coclccentro, coclnombre, coclemail) VALUES (@c, '1', '1', 'RESPONSABLE SGM', 'sgm@g5.example')", "@c", c)
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO SGMCLIENTES (Id, idcliente, empresa, centro) VALUES (@c, @c, '1', '1')", "@c", c)
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (EMPRESA, CENTRO, IDCLIENTE, CLIENTE, TRABAJADOR, CATEGORIA, SALON, HORAENTRADA2, HORASALIDA2, HORAS2, OKENTRADA, TIPOCONTRATO, fechainicio) VALUES ('1', '1', @c, 'HOTEL G5', @t, 'CAMARERO', 'SALON G5', '08:00', '16:00', 8, 'S', 'DIARIO DE CONTRATO', @ayer)", "@c", c, "@t", "TRABAJADOR " & c, "@ayer", ayer)
        Next
        Using f As New Imprimir_itextsherp, g As New Drawing.Bitmap(10, 10), lienzo = Drawing.Graphics.FromImage(g)
            Dim pagina As New Drawing.Printing.PrintPageEventArgs(lienzo, New Drawing.Rectangle(0, 0, 10, 10), New Drawing.Rectangle(0, 0, 10, 10), Nothing)
            GetType(Drawing.Printing.PrintDocument).GetMethod("OnPrintPage", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.PrintDocument1, {pagina})
        End Using
        Dim correos = servicios.Recibidos("mail")
        ' Each client's worker appears in some mail, so the mails were made per client.
        Assert.Contains(correos, Function(t) t.Contains("TRABAJADOR 38502"))
        Assert.Contains(correos, Function(t) t.Contains("TRABAJADOR 38503"))
    End Sub

    <Fact>
    Public Sub LeerPDFEscribeUnaVezElParDeCadaAlta()
        Dim archivo = Path.Combine(Entorno.Compartida, "ssett5.pdf")
        Dim doc As New iTextSharp.text.Document
        Using fs As New FileStream(archivo, FileMode.Create)
            iTextSharp.text.pdf.PdfWriter.GetInstance(doc, fs)
            doc.Open()
            doc.Add(New iTextSharp.text.Paragraph("DIAS COT. 12 ALTA 00000093T"))
            doc.Close()
        End Using
        Using f As New LeerPDF
            f.Show()
            ' A second click reads the file again.
            f.recorrePaginas(archivo)
            f.recorrePaginas(archivo)
            ' After two reads TextBox1 holds one non-empty line ending with the NIF: the second
            ' read did not add the pair again.
            Assert.EndsWith("00000093T", f.TextBox1.Text.Split({vbNewLine}, StringSplitOptions.RemoveEmptyEntries).Single())
        End Using
    End Sub
End Class
