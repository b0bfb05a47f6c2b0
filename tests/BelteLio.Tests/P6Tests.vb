' xUnit tests that drive the application's WinForms screens for uniforms, stock, incidents, notes,
' inventory, checklists, sales, pedals and SMS from end to end. Each test seeds rows through
' Entorno.Ejecutar, sets the shared globals a screen reads, opens the form, and presses its
' controls. It then checks the message texts read from Mensajes.Textos, the grid contents, and the
' rows read back from the database. Click and grid events are raised by invoking the protected On*
' methods through reflection. Dialogs that block inside a click are answered by WinForms timers
' that poll Application.OpenForms. The Servicios class fixture is shared by every test in the
' class, and its Recibidos lists show what the mail, SMS and HTTP endpoints received.
Imports BelteLio
Imports System.IO
Imports System.Reflection

''' <summary>P6: uniforms, stock, incidents, notes and messages.</summary>
Public Class P6Tests
    Implements IClassFixture(Of Servicios)
    ''' <summary>
    ''' Created once by xUnit for the whole class through IClassFixture; tests read
    ''' servicios.Recibidos(key) after a form has acted, to see what reached the endpoint of that
    ''' key (mail, sendSMS, sendMessage), and read PuertoHttp to point a screen at it.
    ''' </summary>
    Private ReadOnly servicios As Servicios

    ''' <summary>
    ''' xUnit builds a new instance of the class for every test, so this constructor, and with it
    ''' Entorno.Preparar, runs before each test rather than once.
    ''' </summary>
    Public Sub New(servicios As Servicios)
        Me.servicios = servicios
        Entorno.Preparar()
    End Sub

    ''' <summary>
    ''' PictureBox and ListBox have no PerformClick, so the protected Control.OnClick is found by
    ''' reflection and invoked with EventArgs.Empty; the form's Click handlers run synchronously on
    ''' the test thread before this returns, so assertions can follow at once.
    ''' </summary>
    Private Shared Sub Pulsar(ctrl As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ctrl, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Seeds one stock item for one worker. For example, SembrarStock("P6SK1", 60001, "SS60001")
    ''' adds size "P6SK1T", garment 60001 named "CAMISA P6SK1" priced 12, a STOCKROPA row of 5 units
    ''' pointing at that garment, and worker 60001 with social security number SS60001. It then sets
    ''' the worker globals before any form is opened.
    ''' </summary>
    Private Shared Sub SembrarStock(skid As String, trabajador As Integer, numss As String)
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO TALLAS (IDTALLA, TALLA) VALUES (@t, 'XL')", "@t", skid & "T")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO PRENDAS (IDPRENDA, PRENDA, PRECIO) VALUES (@p, @n, 12)", "@p", trabajador, "@n", "CAMISA " & skid)
        ' SKIDPRODUCTO is passed as text (CStr) while IDPRENDA above got the integer, so the stock
        ' row refers to the garment by the same number written as a string.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO STOCKROPA (SKIDPRODUCTO, SKTALLA, sksexo, skubicacion, skestado, skcantidad, SKPRECIO, SKMARCA) VALUES (@p, @t, '1', 1, 0, 5, 12, '1')", "@p", CStr(trabajador), "@t", skid & "T")
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trempresa, trtrabajador, trnumss, trnif, trnombrecompleto) VALUES ('1', @t, @ss, 'X1', 'PEREZ')", "@t", trabajador, "@ss", numss)
        ' These three globals are the only link between the seeded worker and the form; a test
        ' that skips SembrarStock keeps whatever worker an earlier test left here.
        sktrabador = "PEREZ" : skidtrabador = CStr(trabajador) : skempresaTra = "1"
    End Sub

    <Fact>
    Public Sub AsignarStockEntregaUnaPrendaAlTrabajador()
        ' Seeds a distinct size, garment and worker so the social security number can find this
        ' test's delivery alone.
        SembrarStock("P6SK1", 60001, "SS60001")
        Using f As New AsignarStock, m As New Mensajes
            f.Show()
            ' Clearing first leaves exactly one selected row after the next line, whatever the
            ' grid selected by itself when shown.
            f.DataGridSKASig.ClearSelection()
            f.DataGridSKASig.Rows(0).Selected = True
            ' The value typed here comes back as SKePRECIO 12 while skecantidad is 1, so this box
            ' carries the price of the single unit handed over.
            f.TextBoxSKACant.Text = "12"
            Pulsar(f.PictureBox3PREP)
            ' An empty message list shows that every validation passed on this click.
            Assert.Empty(m.Textos)
            Dim r = Entorno.Ejecutar("PRIVAVIA", "SELECT SKEIDTRABAJADOR, skecantidad, SKePRECIO FROM STOCKENTREGAS WHERE SKENUMSS = 'SS60001'")
            Assert.Equal(1, r.Rows.Count)
            Assert.Equal("60001", r.Rows(0)(0))
            Assert.Equal(1, CInt(r.Rows(0)(1)))
            Assert.Equal(12D, CDec(r.Rows(0)(2)))
            ' The grid of items already delivered to the worker is expected to hold the new
            ' delivery as its only row, and the next step selects that row.
            Assert.Equal(1, f.DataGridViewSKEtra.Rows.Count)
            ' The garment just assigned goes to sign.
            Directory.CreateDirectory(Path.Combine(Entorno.Compartida, "datos", "fotos"))
            ' The INSERT runs only when RESTAURACION is empty, so repeated runs never add a second
            ' row; together with the photos folder created just above, it is state the send step
            ' expects to find.
            Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (empresa) SELECT '1' WHERE NOT EXISTS (SELECT * FROM RESTAURACION)")
            f.DataGridViewSKEtra.Rows(0).Selected = True
            ' PictureBox1 sends the selected delivery for signing: one success message and one
            ' DETALLEDOCUMENTOS row for worker 60001 with DDPTIPOESTADO '1' are expected.
            Pulsar(f.PictureBox1)
            Assert.Equal({"Documento enviado con exito"}, m.Textos.ToArray())
            Assert.Equal(1, Entorno.Ejecutar("PRIVAVIA", "SELECT * FROM DETALLEDOCUMENTOS WHERE DDPIDTRABAJADOR = '60001' AND DDPTIPOESTADO = '1'").Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub AsignarStockPideProductoYMotivoDelPrecioCero()
        ' Same seeding pattern with its own keys, so rows from the previous test cannot satisfy or
        ' break the zero-row check at the end.
        SembrarStock("P6SK2", 60002, "SS60002")
        Using f As New AsignarStock, m As New Mensajes
            f.Show()
            f.DataGridSKASig.ClearSelection()
            ' First press with nothing selected: expected to give "Selecciona un producto" and
            ' store nothing.
            Pulsar(f.PictureBox3PREP)
            f.DataGridSKASig.Rows(0).Selected = True
            ' A price of 0 is refused until a reason is written, hence the second expected
            ' message; the final count of 0 proves neither press wrote a delivery.
            f.TextBoxSKACant.Text = "0"
            Pulsar(f.PictureBox3PREP)
            Assert.Equal({"Selecciona un producto", "Escribe porque el precio es 0"}, m.Textos.ToArray())
            Assert.Equal(0, Entorno.Ejecutar("PRIVAVIA", "SELECT * FROM STOCKENTREGAS WHERE SKENUMSS = 'SS60002'").Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub AsignarStockGuardaElPrecioConCentimos()
        SembrarStock("P6SK3", 60003, "SS60003")
        Using f As New AsignarStock, m As New Mensajes
            f.Show()
            f.DataGridSKASig.ClearSelection()
            ' Fila locates the row by garment name instead of using row 0, because garments seeded
            ' by other tests can sit in the same grid.
            f.DataGridSKASig.Rows(Fila(f.DataGridSKASig, "prenda", "CAMISA P6SK3")).Selected = True
            ' The comma is the decimal separator under the culture the tests run in, so "12,5" is
            ' expected to be stored as 12.5 and not as 125 or 12.
            f.TextBoxSKACant.Text = "12,5"
            Pulsar(f.PictureBox3PREP)
            Assert.Empty(m.Textos)
            Assert.Equal(12.5D, CDec(Entorno.Ejecutar("PRIVAVIA", "SELECT SKePRECIO FROM STOCKENTREGAS WHERE SKENUMSS = 'SS60003'").Rows(0)(0)))
        End Using
    End Sub

    <Fact>
    Public Sub PrendasAltaConElSiguienteNumeroYPideNombreYPrecio()
        Using f As New PRENDAS, m As New Mensajes
            f.Show()
            ' The empty price mask reads "   ." under the Spanish culture, not "": the refused clicks store nothing.
            Dim maximo = CInt(Entorno.Ejecutar("PRIVAVIA", "SELECT ISNULL(MAX(IDPRENDA), 0) FROM PRENDAS").Rows(0)(0))
            ' First press with both fields empty: the expected first message is about the price.
            f.Button2.PerformClick()
            ' The mask digits "01250" are expected to end up as the price 12.5 read back below.
            f.MaskedTextBox1.Text = "01250"
            ' Price set but name still empty: the second expected message is about the name, and
            ' only two refusals happen before the third press stores the garment.
            f.Button2.PerformClick()
            f.TextBox1.Text = "polo p6"
            f.Button2.PerformClick()
            Assert.Equal({"Añade el precio de la prenda", "Añade el nombre de una prenda"}, m.Textos.ToArray())
            Dim r = Entorno.Ejecutar("PRIVAVIA", "SELECT IDPRENDA, PRECIO FROM PRENDAS WHERE PRENDA = 'POLO P6'")
            ' The new garment takes the next number after the maximum read before any click, which
            ' is why maximo was read first.
            Assert.Equal(maximo + 1, CInt(r.Rows(0)(0)))
            Assert.Equal(12.5D, CDec(r.Rows(0)(1)))
        End Using
    End Sub

    <Fact>
    Public Sub IncidenciaNTSSeGuardaYBloqueaAlTrabajador()
        ' An incident of another worker with id 600 gives a known floor, so the new incident id is
        ' expected to be above 600.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO IncidenciasTrabajador (IDIncidencia, SSTRABAJADOR) VALUES (600, 'OTRO')")
        ' The worker starts unblocked ('N'), so the later 'S' can only come from saving the
        ' incident.
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trempresa, trtrabajador, trnumss, trbloqueado) VALUES ('1', 60003, 'SS60003', 'N')")
        ' NumSS is the global that selects the worker whose incidents the form handles.
        NumSS = "SS60003"
        Using f As New Incidencias, m As New Mensajes
            f.Show()
            ' The first save runs before any check is set and produces the single expected message
            ' about the missing department.
            f.ButtonGuaI.PerformClick()
            f.CheckBox7.Checked = True
            ' The checkbox is clicked through OnClick rather than setting Checked, so its Click
            ' handler runs; together with CheckBox7 the test expects type "NTS" and department
            ' "RESTAURACION".
            Pulsar(f.CheckBox4I)
            f.TextBox11NPII.Text = "77"
            f.TextBoxoBSERVAI.Text = "no vino"
            f.ButtonGuaI.PerformClick()
            Assert.Equal({"FALTA EL DEPARTAMENTO POR SELECCIONAR"}, m.Textos.ToArray())
            Dim r = Entorno.Ejecutar("PRIVAVIA", "SELECT TIPOINCIDENCIA, DEPARTAMENTO, IDIncidencia FROM IncidenciasTrabajador WHERE SSTRABAJADOR = 'SS60003'")
            Assert.Equal("NTS", r.Rows(0)(0))
            Assert.Equal("RESTAURACION", r.Rows(0)(1))
            ' Strictly greater than the seeded 600, so the new id is expected to follow the
            ' highest existing IDIncidencia.
            Assert.True(CInt(r.Rows(0)(2)) > 600)
            ' Saving an NTS incident is expected to block the worker in the other database as
            ' well.
            Assert.Equal("S", Entorno.Ejecutar("no3001", "SELECT trbloqueado FROM trabajador WHERE trnumss = 'SS60003'").Rows(0)(0))
            ' The grid shows only this worker's incident; the seeded one of worker 'OTRO' stays
            ' out.
            Assert.Equal(1, f.DataGridViewInci.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub DevolverUniformeMarcaLaPrendaDevuelta()
        ' One uniform delivery for SS60004 of company ETT, delivered now and not yet returned.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO UNIFORMES (IDENTREGA, PRENDA, numss, empresa, FECHAENTREGA) VALUES ('P6U1', 'CHAQUETA', 'SS60004', 'ETT', GETDATE())")
        ' The globals select the worker and company the form lists, and NOMBREACCESO is the user
        ' expected in DEVUELTOA afterwards.
        NumSS = "SS60004" : EMPRESA = "ETT" : NOMBREACCESO = "admin"
        Using f As New DevolverUniforme
            f.Show()
            ' Exactly one row: only the delivery just seeded matches this worker and company.
            Assert.Equal(1, f.DataGridView1.Rows.Count)
            ' CurrentCell is set so handlers that read the current row see row 0, matching the
            ' event arguments raised below.
            f.DataGridView1.CurrentCell = f.DataGridView1.Rows(0).Cells(0)
            ' Mono's message box buttons carry no DialogResult: press "Yes" to confirm, then "No" to printing.
            Dim respuestas As New Queue(Of String)({"yes", "no"})
            ' The WinForms Timer ticks on the UI thread every 10 ms; while a modal message box
            ' runs its own message loop, ticks still fire, which is what lets this handler answer
            ' boxes opened inside the cell click.
            Dim cambio As New Timer With {.Interval = 10}
            AddHandler cambio.Tick, Sub()
                                        ' Message boxes are found by their runtime type name
                                        ' because the platform's box form type is not public; when
                                        ' none is open the tick does nothing.
                                        Dim caja = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(c) c.GetType().Name = "MessageBoxForm")
                                        If caja Is Nothing Then Exit Sub
                                        Dim botones = caja.Controls.OfType(Of Button).ToList()
                                        ' Button text is normalised by dropping the & mnemonic,
                                        ' lowering case and mapping "sí" to "yes", so "&Sí" and
                                        ' "Yes" both match "yes"; only the head of the queue is
                                        ' tried, keeping answers in order.
                                        Dim boton = botones.FirstOrDefault(Function(b) respuestas.Count > 0 AndAlso b.Text.Replace("&", "").ToLower().Replace("sí", "yes") = respuestas.Peek())
                                        ' With no matching button, or all answers used, the box is
                                        ' closed rather than left open, so the blocked cell click
                                        ' can return.
                                        If boton Is Nothing Then caja.Close() : Exit Sub
                                        ' Dequeued before the click, since PerformClick closes the
                                        ' box and the next tick must already look for the
                                        ' following answer.
                                        respuestas.Dequeue()
                                        boton.PerformClick()
                                    End Sub
            cambio.Start()
            ' Column 9 of row 0 is the column the test expects to start the return; the call
            ' blocks until both boxes have been answered by the timer.
            GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.DataGridView1, {New DataGridViewCellEventArgs(9, 0)})
            ' Stopped once the click has returned so no later box in this test is answered by
            ' mistake.
            cambio.Stop()
            Dim r = Entorno.Ejecutar("PRIVAVIA", "SELECT DEVOLUCIONTRAJE, DEVUELTOA FROM UNIFORMES WHERE IDENTREGA = 'P6U1'")
            ' 'S' marks the garment as returned, and DEVUELTOA holds the NOMBREACCESO set above.
            Assert.Equal("S", r.Rows(0)(0))
            Assert.Equal("admin", r.Rows(0)(1))
        End Using
    End Sub

    <Fact>
    Public Sub NotasBuscaPorTextoEntreLasDelUsuario()
        ' Three notes: one of user '1' from yesterday matching "P6NOTA", one of user '1' from
        ' today not matching, and one of user '2' matching; only the first is expected in the
        ' result.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO NOTAS (Id, IDUSUARIO, NOTA, cliente, FECHANOTA, descartada) VALUES (6001, '1', 'llamar P6NOTA', 'HOTEL', DATEADD(day, -1, GETDATE()), 'N'), (6002, '1', 'otra cosa', 'HOTEL', GETDATE(), 'N'), (6003, '2', 'ajena P6NOTA', 'HOTEL', GETDATE(), 'N')")
        Using f As New Notas
            f.Show()
            ' Starting a week back keeps yesterday's note inside the date range, so only the text
            ' and the user can exclude the others.
            f.DateTimePicker1.Value = Today.AddDays(-7)
            f.TextBox2.Text = "P6NOTA"
            f.Button1.PerformClick()
            ' One row: the matching note of IDUSUARIO '2' is left out and so is the non-matching
            ' one.
            Assert.Equal(1, f.DataGridView1.Rows.Count)
            Assert.Equal("llamar P6NOTA", f.DataGridView1.Rows(0).Cells("NOTA").Value)
        End Using
    End Sub
    <Fact>
    Public Sub VerImagenAGMuestraLaImagenDeLaTarea()
        ' A blank 3 x 2 bitmap saved as PNG gives bytes any image decoder accepts, and a width of
        ' 3 that can be checked on screen.
        Dim png As New IO.MemoryStream
        Call New Drawing.Bitmap(3, 2).Save(png, Drawing.Imaging.ImageFormat.Png)
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO AGENDA2 (AG2IDTIPO, agimagen) VALUES (99, @img)", "@img", png.ToArray())
        ' MAX picks the row just inserted even when earlier runs left other rows of type 99, and
        ' IDParaImagenAg is the global the form reads to pick its image.
        IDParaImagenAg = CStr(Entorno.Ejecutar("PRIVAVIA", "SELECT MAX(AG2ID) FROM AGENDA2 WHERE AG2IDTIPO = 99").Rows(0)(0))
        Using f As New VerImagenAG
            f.Show()
            ' A width of 3 proves the stored bytes were decoded into the background image.
            Assert.Equal(3, f.PictureBoxverimgag.BackgroundImage.Width)
        End Using
    End Sub
    ''' <summary>A row of MODIFPETICIONES, whose MAX the jobs that log a change add one to.</summary>
    Private Shared Sub SembrarModificacion()
        ' On an empty table MAX would be NULL, so one row is inserted; NOT EXISTS makes the call a
        ' no-op once any row exists, so tests can call it freely and in any order.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO MODIFPETICIONES (IDMODIFICACION, MODIFICACION) SELECT 960000, 'P6' WHERE NOT EXISTS (SELECT * FROM MODIFPETICIONES)")
    End Sub

    ''' <summary>Lets an Async handler run on (its awaits resume through the message loop) until hecho holds.</summary>
    Private Shared Sub Esperar(hecho As Func(Of Boolean))
        ' Hard limit of 30 seconds so a job that never finishes fails the test instead of hanging
        ' it.
        Dim limite = Date.Now.AddSeconds(30)
        Do Until hecho() OrElse Date.Now > limite
            ' DoEvents pumps the message queue on this thread, where the WinForms synchronization
            ' context posts the continuations of the handler's awaits; the Sleep keeps the loop
            ' from spinning at full speed.
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        ' The condition is checked once more, so the test fails with this text exactly when the
        ' time ran out before hecho held.
        Assert.True(hecho(), "the job did not finish")
    End Sub

    ''' <summary>
    ''' Raises a DataGridView cell event such as "OnCellClick" or "OnCellContentClick" by name
    ''' through reflection, for the given column and row.
    ''' </summary>
    Private Shared Sub PulsarCelda(grid As DataGridView, metodo As String, columna As Integer, fila As Integer)
        ' CurrentCell is moved first so handlers that read CurrentRow or CurrentCell see the same
        ' cell as the event arguments; the two would otherwise disagree.
        grid.CurrentCell = grid.Rows(fila).Cells(columna)
        GetType(DataGridView).GetMethod(metodo, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(grid, {New DataGridViewCellEventArgs(columna, fila)})
    End Sub

    Private Shared Function Fila(grid As DataGridView, columna As String, valor As String) As Integer
        ' Returns the index of the first row whose cell in the named column, converted with
        ' Convert.ToString (Nothing and DBNull become ""), equals valor; DefaultIfEmpty turns no
        ' match into -1. Tests assert -1 to show that a row has left the grid.
        Return grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) Convert.ToString(r.Cells(columna).Value) = valor).Select(Function(r) r.Index).DefaultIfEmpty(-1).First()
    End Function

    <Fact>
    Public Sub ControlEntregasQuitaLaSalidaDeHoyYSuStockEntregado()
        ' MODIFPETICIONES needs a row before the removal logs its change with MAX plus one.
        SembrarModificacion()
        ' An exit from stock dated today with CEESTADO 1; garment "POLO", sex "H" and size "M"
        ' make up the text expected in the log.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO CONTROLUNIFORMES (ceid, CEEMPRESA, CETTI, CETRABAJADOR, CEFECHA, CEPRENDA, CESEXO, CETALLA, CEESTADO) VALUES ('6101', '1', '60101', 'PEREZ CE', GETDATE(), 'POLO', 'H', 'M', 1)")
        ' A stock delivery linked to that exit through SKCEID, which the removal is expected to
        ' delete as well.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO STOCKENTREGAS (SKCEID, SKENUMSS) VALUES ('6101', 'SS60101')")
        NOMBREACCESO = "admin"
        ' Respuesta is the answer Mensajes gives to a confirmation; Yes lets the removal go ahead.
        Using f As New ControlEntregas, m As New Mensajes With {.Respuesta = DialogResult.Yes}
            f.Show()
            Dim i = Fila(f.DataGridViewentu, "ceid", "6101")
            Assert.True(i >= 0)
            f.DataGridViewentu.ClearSelection()
            f.DataGridViewentu.Rows(i).Selected = True
            ' The confirmation text carries the number of selected rows, "( 1 )" here.
            f.Button3.PerformClick()
            Assert.Equal({"¿Quieres eliminar los registros seleccionados ( 1 )?"}, m.Textos.ToArray())
            ' The exit is not deleted: its CEESTADO is expected to become 3.
            Assert.Equal(3, CInt(Entorno.Ejecutar("PRIVAVIA", "SELECT CEESTADO FROM CONTROLUNIFORMES WHERE ceid = '6101'").Rows(0)(0)))
            Assert.Equal(0, Entorno.Ejecutar("PRIVAVIA", "SELECT * FROM STOCKENTREGAS WHERE SKCEID = '6101'").Rows.Count)
            ' The log text joins garment, sex and size with no separator: "POLO" + "H" + "M" gives
            ' "POLOHM", followed by the day; USUARIO comes from NOMBREACCESO.
            Assert.Equal(1, Entorno.Ejecutar("PRIVAVIA", "SELECT * FROM MODIFPETICIONES WHERE MODIFICACION LIKE 'Salida de almacen eliminada de POLOHM del dia %' AND USUARIO = 'admin'").Rows.Count)
            ' The grid is expected to reload without the removed exit.
            Assert.Equal(-1, Fila(f.DataGridViewentu, "ceid", "6101"))
        End Using
    End Sub

    <Fact>
    Public Sub ControlEntregasNoQuitaNadaSinConfirmarNiSinSeleccion()
        ' An exit with CEESTADO 1 that must still be 1 at the end, since neither press may remove
        ' it.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO CONTROLUNIFORMES (ceid, CEEMPRESA, CEFECHA, CEPRENDA, CEESTADO) VALUES ('6102', '1', GETDATE(), 'GORRO', 1)")
        Using f As New ControlEntregas, m As New Mensajes With {.Respuesta = DialogResult.No}
            f.Show()
            f.DataGridViewentu.ClearSelection()
            f.DataGridViewentu.Rows(Fila(f.DataGridViewentu, "ceid", "6102")).Selected = True
            ' One row selected but the answer is No: expected "Operacion cancelada" after the
            ' confirmation.
            f.Button3.PerformClick()
            ' With no selection the count in the question is 0, and even a Yes leads to the
            ' no-selection message, so nothing is removed.
            f.DataGridViewentu.ClearSelection()
            m.Respuesta = DialogResult.Yes
            f.Button3.PerformClick()
            Assert.Equal({"¿Quieres eliminar los registros seleccionados ( 1 )?", "Operacion cancelada",
                          "¿Quieres eliminar los registros seleccionados ( 0 )?", "No se ha seleccionado nungun registro para eliminar"}, m.Textos.ToArray())
            Assert.Equal(1, CInt(Entorno.Ejecutar("PRIVAVIA", "SELECT CEESTADO FROM CONTROLUNIFORMES WHERE ceid = '6102'").Rows(0)(0)))
        End Using
    End Sub

    <Fact>
    Public Sub ControlDeUniformesCargaElUniformeEnLaNominaYSumaElSiguienteDelMes()
        SembrarModificacion()
        ' Worker 60110 of company '3' with trcentro '1'; the contract below gives centre '7', so
        ' the centre written later shows which source was used.
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trempresa, trtrabajador, trnombrecompleto, trcentro) VALUES ('3', 60110, 'P6 UNIFORMADO', '1')")
        ' A contract started three months ago, so it is in force today.
        Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, cttrabajador, ctcentro, ctcliente, ctfechaini) VALUES ('C6110', '3', '60110', '7', 1, @f)", "@f", Today.AddMonths(-3))
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO PRENDAS (IDPRENDA, PRENDA, PRECIO) VALUES (60110, 'PANTALON P6', 15)")
        ' Kept in a variable so the same delivery can be inserted again later with a different
        ' price.
        Dim entrega = "INSERT INTO STOCKENTREGAS (SKEIDPRODUCTO, SKEIDTRABAJADOR, SKEEMPRESA, SKEFECHAENTREGA, skecantidad, SKePRECIO, SKEUSUARIOENTREGA, SKEESTADO) VALUES ('60110', '60110', '3', GETDATE(), 1, @p, '1', '0')"
        ' First delivery of 15, with no SKECONTRATO yet.
        Entorno.Ejecutar("PRIVAVIA", entrega, "@p", 15D)
        NOMBREACCESO = "admin"
        Using f As New ControlDeUniformes, m As New Mensajes With {.Respuesta = DialogResult.Yes}
            f.Show()
            ' Both ends of the range are today, so only today's deliveries are listed.
            f.DateTimePicker1VPETTSCau.Value = Today : f.DateTimePicker2VPETTSCau.Value = Today
            ' One load: search, select the row of worker 60110 and press the load picture.
            Dim cargar = Sub()
                             f.Button1u.PerformClick()
                             f.DataGridViewanticiposu.ClearSelection()
                             f.DataGridViewanticiposu.Rows(Fila(f.DataGridViewanticiposu, "SKEIDTRABAJADOR", "60110")).Selected = True
                             Pulsar(f.PictureBoxaanticipou)
                         End Sub
            ' A first search and press with nothing selected gives "No has seleccionado ningun
            ' registro" and loads nothing.
            f.Button1u.PerformClick()
            f.DataGridViewanticiposu.ClearSelection()
            Pulsar(f.PictureBoxaanticipou)
            cargar()
            Dim vv = Entorno.Ejecutar("no3001", "SELECT vvcodigo, vvvalor, vvcontrato, vvcentro, vvfecha FROM varvar WHERE vvtrabajador = '60110' ORDER BY vvcodigo")
            ' Each load writes two varvar rows, codes 112 and 113, for the worker.
            Assert.Equal({112, 113}, vv.Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))).ToArray())
            ' Every row holds 15 with contract C6110 and centre 7, taken from the contract and not
            ' from the worker's trcentro '1'.
            Assert.All(vv.Rows.Cast(Of DataRow), Sub(r) Assert.Equal({"15", "C6110", "7"}, {CDec(r(1)).ToString("0"), CStr(r(2)), CStr(r(3))}))
            ' The variable date is the first day of the current month, whatever today's day is.
            Assert.Equal(New Date(Today.Year, Today.Month, 1), CDate(vv.Rows(0)(4)))
            ' The delivery is stamped with the contract it was loaded against.
            Assert.Equal("C6110", Entorno.Ejecutar("PRIVAVIA", "SELECT SKECONTRATO FROM STOCKENTREGAS WHERE SKEIDTRABAJADOR = '60110'").Rows(0)(0))

            ' A second delivery of 10 in the same month, still without a contract.
            Entorno.Ejecutar("PRIVAVIA", entrega, "@p", 10D)
            ' Loading again finds 15 already there and asks whether to add 10; Respuesta Yes
            ' accepts, and the texts appear with four decimals, as in "15,0000".
            cargar()
            Assert.Equal({"No has seleccionado ningun registro", "¿Estas seguro que quieres meter los uniformes en Net4 de los registros seleccionados?", "Uniformes añadidos con exito",
                          "¿Estas seguro que quieres meter los uniformes en Net4 de los registros seleccionados?", "Ya tiene uniformes el trabajador 60110 de 15,0000", "¿Quieres sumarle este de 10,0000?", "Uniformes añadidos con exito"}, m.Textos.ToArray())
            ' Both codes are summed instead of replaced: 15 + 10 = 25.
            Assert.Equal({25D, 25D}, Entorno.Ejecutar("no3001", "SELECT vvvalor FROM varvar WHERE vvtrabajador = '60110' ORDER BY vvcodigo").Rows.Cast(Of DataRow).Select(Function(r) CDec(r(0))).ToArray())
            ' After two loads no delivery of this worker is left without a contract.
            Assert.Equal(0, Entorno.Ejecutar("PRIVAVIA", "SELECT * FROM STOCKENTREGAS WHERE SKEIDTRABAJADOR = '60110' AND SKECONTRATO IS NULL").Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub ControlDeUniformesSumaConCentimosTrasLimpiarElFiltro()
        SembrarModificacion()
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trempresa, trtrabajador, trnombrecompleto, trcentro) VALUES ('3', 60111, 'P6 CENTIMOS', '1')")
        Entorno.Ejecutar("no3001", "INSERT INTO contra (ctcontrato, ctempresa, cttrabajador, ctcentro, ctcliente, ctfechaini) VALUES ('C6111', '3', '60111', '7', 1, @f)", "@f", Today.AddMonths(-3))
        ' The month's two variables already hold 12.5 each, dated the first of the month, as after
        ' an earlier load.
        Entorno.Ejecutar("no3001", "INSERT INTO varvar (vvempresa, vvcentro, vvcontrato, vvfecha, vvtipo, vvcodigo, vvvalor, vvtrabajador) VALUES ('3', '7', 'C6111', @f, 'U', 112, 12.5, '60111'), ('3', '7', 'C6111', @f, 'U', 113, 12.5, '60111')", "@f", New Date(Today.Year, Today.Month, 1))
        ' The garment price has cents (10.25), so the sum must keep two decimals.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO PRENDAS (IDPRENDA, PRENDA, PRECIO) VALUES (60111, 'CHALECO P6', 10.25)")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO STOCKENTREGAS (SKEIDPRODUCTO, SKEIDTRABAJADOR, SKEEMPRESA, SKEFECHAENTREGA, skecantidad, SKePRECIO, SKEUSUARIOENTREGA, SKEESTADO) VALUES ('60111', '60111', '3', GETDATE(), 1, 10.25, '1', '0')")
        NOMBREACCESO = "admin"
        Using f As New ControlDeUniformes, m As New Mensajes With {.Respuesta = DialogResult.Yes}
            f.Show()
            f.DateTimePicker1VPETTSCau.Value = Today : f.DateTimePicker2VPETTSCau.Value = Today
            ' The test expects the column header "Entregado" once this box is checked and the grid
            ' filtered.
            f.CheckBoxquien.Checked = True
            f.Button1u.PerformClick()
            f.TextBoxbttiu.Text = "60111"
            ' Button2u applies the worker number typed in TextBoxbttiu before the row is selected.
            f.Button2u.PerformClick()
            f.DataGridViewanticiposu.ClearSelection()
            f.DataGridViewanticiposu.Rows(Fila(f.DataGridViewanticiposu, "SKEIDTRABAJADOR", "60111")).Selected = True
            Pulsar(f.PictureBoxaanticipou)
            Assert.Equal("Entregado", f.DataGridViewanticiposu.Columns("nombre").HeaderText)
        End Using
        ' Checked after the form is disposed: 12.5 + 10.25 = 22.75 in both codes, so cents survive
        ' the sum.
        Assert.Equal({22.75D, 22.75D}, Entorno.Ejecutar("no3001", "SELECT vvvalor FROM varvar WHERE vvtrabajador = '60111' ORDER BY vvcodigo").Rows.Cast(Of DataRow).Select(Function(r) CDec(r(0))).ToArray())
    End Sub

    <Fact>
    Public Sub IngInventarioPideLosDatosPorOrdenYMuestraLosEquipos()
        ' An existing device that the list is expected to show together with the new one.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO INVDETALLES (INVDETNUMSERIE, INVDETIMEI1, INVDETCORREO) VALUES ('SN-P6-1', '3561', 'movil@example.com')")
        Using f As New IngInventario, m As New Mensajes
            f.Show()
            ' Empty form: the first expected message asks for the first IMEI field.
            f.ButAñadir.PerformClick()
            f.TBEMAI1.Text = "3561" : f.TBEMAI2.Text = "no posee"
            ' IMEI fields filled but Anydesk empty: the second expected message asks for it.
            f.ButAñadir.PerformClick()
            f.TBAnydesk.Text = "123 456" : f.TBCorreo.Text = "movil@example.com"
            ' All required fields now set: the device is saved with "Ingresado con exitos".
            f.ButAñadir.PerformClick()
            Assert.Equal({"Debe indicar el Emai1", "Debe indicar el Anydesk", "Ingresado con exitos"}, m.Textos.ToArray())
            ' Both text boxes are expected to be cleared after a successful save.
            Assert.Equal("", f.TBEMAI1.Text & f.TBCorreo.Text)
            Assert.True(f.DGVerIngresarInventario.Visible)
            ' The grid becomes visible and lists both the seeded device and the one just entered.
            Assert.True(Fila(f.DGVerIngresarInventario, "INVDETNUMSERIE", "SN-P6-1") >= 0)
            Assert.True(Fila(f.DGVerIngresarInventario, "INVDETANYDESK", "123 456") >= 0)
        End Using
    End Sub

    <Fact>
    Public Sub InventarioListaLosEquipos()
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO INVDETALLES (INVDETNUMSERIE, INVDETNUMTLF) VALUES ('SN-P6-2', '600000062')")
        Using f As New Inventario
            f.Show()
            Dim i = Fila(f.DataGridView1, "INVDETNUMSERIE", "SN-P6-2")
            ' The phone number shows in the row of its serial number.
            Assert.Equal("600000062", f.DataGridView1.Rows(i).Cells("INVDETNUMTLF").Value)
            ' The test expects the eighth column, index 7, to be headed "Teléfono".
            Assert.Equal("Teléfono", f.DataGridView1.Columns(7).HeaderText)
        End Using
    End Sub

    <Fact>
    Public Sub IngresarChecklistPideCadaCampoYLaCantidadDesdeUno()
        Using f As New IngresarChecklist, m As New Mensajes
            f.Show()
            ' Each press below adds one field, and the message list shows the validations running
            ' in order: company, client, quantity range, quantity format.
            f.Button1.PerformClick()
            f.CBIEmpresa.SelectedItem = "OUTSOURCING"
            f.CBICentro.SelectedItem = "Servicios internos"
            f.Button1.PerformClick()
            f.TextBox11PP.Text = "6120"
            f.CBSeleccionar.SelectedItem = "Accesorio"
            f.CBIAccesorio.Text = "Aspiradoras"
            ' 0 is rejected by the lower bound of 1.
            f.TBICantidad.Text = "0"
            f.Button1.PerformClick()
            ' Non-numeric text gets its own message, separate from the range check.
            f.TBICantidad.Text = "dos"
            f.Button1.PerformClick()
            ' A valid 2 gives two messages, one for the accessory and one for the whole entry.
            f.TBICantidad.Text = "2"
            f.Button1.PerformClick()
            Assert.Equal({"Debe ingresar la empresa", "Debe Ingresar el Cliente", "La cantidad debe ser mayor ó igual a 1",
                          "Por favor, introduzca un valor numérico.", "Accesorio Ingresado con éxito", "Datos Ingresados correctamente"}, m.Textos.ToArray())
            ' Client and quantity are cleared after saving.
            Assert.Equal("", f.TextBox11PP.Text & f.TBICantidad.Text)
            ' The accessory box is hidden again once the entry is saved.
            Assert.False(f.CBIAccesorio.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub VerChecklistBuscaLasVisitasDelCliente()
        ' Client 6120 in the other database supplies the name "HOTEL P6" shown in the grid.
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clcodigo, clempresa, clcentro, CLNOMBRE) VALUES (6120, '1', '1', 'HOTEL P6')")
        ' A visit of today with coordinator '1' and its conclusions.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO CKVISITAS (CKID, CKCLIENTE, ckempresa, ckcentro, CKCOORDINADORA, CKFECHAVISTA, CKMOTIVOR, CKCONCLUSIONES) VALUES ('V6120', '6120', '1', '1', '1', GETDATE(), 'revision', 'todo bien')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO CKHABITACIONES (CKUNUMHABITACCION) VALUES ('H6120')")
        ' A visit detail linking a room to the visit, so the visit has detail rows.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO CKDETALLEVISITAS (CKDHABITACION, CKDIDVISITA) VALUES ('H6120', 'V6120')")
        Using f As New verchecklist, m As New Mensajes
            f.Show()
            f.CBCEmpresa.SelectedItem = "ETT"
            f.CBCCentro.SelectedItem = "Madrid"
            f.TextBox11PP.Text = "6120"
            ' The empty message list shows the company, centre and client chosen above pass every
            ' check.
            f.Butbuschk.PerformClick()
            Assert.Empty(m.Textos)
            Assert.Equal(1, f.DGChecklist.Rows.Count)
            ' The coordinator '1' is expected to appear by name as "admin", joined from the users.
            Assert.Equal({"HOTEL P6", "admin", "todo bien"}, {f.DGChecklist.Rows(0).Cells("Cliente").Value, f.DGChecklist.Rows(0).Cells("Nombre").Value, f.DGChecklist.Rows(0).Cells("CKCONCLUSIONES").Value})
        End Using
    End Sub

    <Fact>
    Public Sub VerChecklistMuestraSoloElDetalleDeLaVisitaPulsada()
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clcodigo, clempresa, clcentro, CLNOMBRE) VALUES (8120, '1', '1', 'HOTEL G8')")
        ' Two visits of one client, each with its own conclusions and, below, its own room
        ' comment.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO CKVISITAS (CKID, CKCLIENTE, ckempresa, ckcentro, CKCOORDINADORA, CKFECHAVISTA, CKCONCLUSIONES) VALUES ('V8121', '8120', '1', '1', '1', '2031-03-01 00:00:00', 'primera G8'), ('V8122', '8120', '1', '1', '1', '2031-03-08 00:00:00', 'segunda G8')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO CKHABITACIONES (CKUNUMHABITACCION) VALUES ('8121'), ('8122')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO CKDETALLEVISITAS (CKDHABITACION, CKDIDVISITA, CKDCOMENTARIO) VALUES ('8121', 'V8121', 'sucia'), ('8122', 'V8122', 'limpia')")
        Using f As New verchecklist
            f.Show()
            f.CBCEmpresa.SelectedItem = "ETT"
            f.CBCCentro.SelectedItem = "Madrid"
            f.TextBox11PP.Text = "8120"
            f.Butbuschk.PerformClick()
            Dim segunda = Fila(f.DGChecklist, "CKCONCLUSIONES", "segunda G8")
            ' A row header click has column index -1; raising OnRowHeaderMouseClick for the second
            ' visit's row should load only that visit's detail.
            GetType(DataGridView).GetMethod("OnRowHeaderMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.DGChecklist, {New DataGridViewCellMouseEventArgs(-1, segunda, 1, 1, New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))})
            ' The new-row placeholder is skipped, so only real detail rows are compared: just
            ' "limpia", never "sucia".
            Assert.Equal({"limpia"}, f.DGChkvista.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("CKDCOMENTARIO").Value)).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub AlertaIncidenciaMuestraLasDelTrabajadorPorFecha()
        ' Two incidents of SS60130 three days apart and one of another worker.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO IncidenciasTrabajador (SSTRABAJADOR, FECHA, TIPOINCIDENCIA, OBSERVACIONES) VALUES ('SS60130', GETDATE(), 'NTS', 'segunda'), ('SS60130', DATEADD(day, -3, GETDATE()), 'RETRASO', 'primera'), ('SS60131', GETDATE(), 'NTS', 'ajena')")
        NumSS = "SS60130"
        Using f As New AlertaIncidencia
            f.Show()
            ' Sorted by date ascending, the older "primera" comes before "segunda", and the other
            ' worker's incident is excluded.
            Assert.Equal({"primera", "segunda"}, f.DataGridView1ALIN.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("OBSERVACIONES").Value)).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub VerIncidenciasListaTodasLaMasRecientePrimero()
        ' Dated five years ahead so it is newer than anything else in the table and must be the
        ' first row.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO IncidenciasTrabajador (SSTRABAJADOR, FECHA, TIPOINCIDENCIA, empresa, centro) VALUES ('SS60132', DATEADD(year, 5, GETDATE()), 'NTS', '3', '7')")
        Using f As New VerIncidencias
            f.Show()
            Assert.Equal({"SS60132", "3", "7"}, {f.DataGridView1.Rows(0).Cells("SSTRABAJADOR").Value, f.DataGridView1.Rows(0).Cells("empresa").Value, f.DataGridView1.Rows(0).Cells("centro").Value})
        End Using
    End Sub

    <Fact>
    Public Sub DetalleIncidenciaInformaticaGuardaLaResolucionYAvisaAlUsuario()
        ' An employee with a mail address, the owner of note 6140 through IDUSUARIO.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO EMPLEADO (Id, Nombre, Correo) VALUES (6140, 'pedro', 'pedro.p6@example.com')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO NOTASDPTO (Id, IDUSUARIO, NOTA, asunto, departamento) VALUES (6140, '6140', 'no imprime', 'Impresora P6', 'Informatica')")
        ' tEXcOP holds the id of the note the detail screen handles; the text global starts empty.
        tEXcOP = "6140" : tEXcOPTexto = ""
        Using f As New DetalleIncidenciaInformatica, m As New Mensajes
            f.Show()
            ' Pressed with no resolution: expected refusal and no save.
            Pulsar(f.PictureBox4NUGSH)
            ' Leading and trailing spaces are expected to be trimmed before the resolution is
            ' stored.
            f.TextBox1.Text = " cambiado el toner "
            Pulsar(f.PictureBox4NUGSH)
            Assert.Equal({"Falta poner la resolución de la incidencia", "Su mensaje de correo ha sido enviado."}, m.Textos.ToArray())
        End Using
        Assert.Equal("cambiado el toner", Entorno.Ejecutar("PRIVAVIA", "SELECT resolucion FROM NOTASDPTO WHERE Id = 6140").Rows(0)(0))
        ' Single requires exactly one received mail addressed to this employee.
        Dim correo = servicios.Recibidos("mail").Single(Function(t) t.Contains("pedro.p6@example.com"))
        Assert.Contains("Subject: Cerrada incidencia informatica", correo)
    End Sub

    <Fact>
    Public Sub DetalleIncidenciaInformaticaNoAvisaSiNoGuardaLaResolucion()
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO EMPLEADO (Id, Nombre, Correo) VALUES (6141, 'luisa', 'luisa.p6@example.com'), (6142, 'sincorreo', NULL)")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO NOTASDPTO (Id, IDUSUARIO, NOTA, asunto, departamento) VALUES (6141, '6141', 'sin red', 'Red P6', 'Informatica'), (6142, '6142', 'sin raton', 'Raton P6', 'Informatica')")
        tEXcOP = "6141" : tEXcOPTexto = ""
        ' The connection string is saved so Finally can restore it whatever the assertions do.
        Dim cadena = CadenaConexionPrivavia
        ' The database cannot be reached when the screen opens.
        CadenaConexionPrivavia = "Data Source=127.0.0.1,1;User ID=sa;password=x;initial catalog=PRIVAVIA;Connection Timeout=2"
        ' The form opens with an unreachable database, so saving the resolution fails with "Error
        ' al guardar la resolución" and nothing is mailed.
        Try
            Using f As New DetalleIncidenciaInformatica, m As New Mensajes
                f.Show()
                f.TextBox1.Text = "cambiado el cable"
                Pulsar(f.PictureBox4NUGSH)
                Assert.Equal({"Error al guardar la resolución"}, m.Textos.ToArray())
            End Using
        Finally
            ' Restored before the next part, which needs the working database.
            CadenaConexionPrivavia = cadena
        End Try
        ' An employee with no address: the resolution is kept and the user is told, without a mail.
        tEXcOP = "6142"
        Using f As New DetalleIncidenciaInformatica, m As New Mensajes
            f.Show()
            f.TextBox1.Text = "cambiado el raton"
            Pulsar(f.PictureBox4NUGSH)
            ' The resolution is still saved; only the mail is skipped, with a message asking to
            ' tell the user another way.
            Assert.Equal({"Error al buscar el correo del usuario. avisale de otra manera y añade el correo en empleados"}, m.Textos.ToArray())
        End Using
        Assert.Equal("cambiado el raton", Entorno.Ejecutar("PRIVAVIA", "SELECT resolucion FROM NOTASDPTO WHERE Id = 6142").Rows(0)(0))
        ' A note that is no longer there: nothing is read back and the user is told.
        tEXcOP = "6149"
        Using f As New DetalleIncidenciaInformatica, m As New Mensajes
            f.Show()
            f.TextBox1.Text = "cambiado el disco"
            Pulsar(f.PictureBox4NUGSH)
            Assert.Equal({"Error al buscar datos de la nota"}, m.Textos.ToArray())
        End Using
        ' None of the three failure paths may have sent a mail about either note's subject.
        Assert.DoesNotContain(servicios.Recibidos("mail"), Function(t) t.Contains("Red P6") OrElse t.Contains("Raton P6"))
    End Sub

    <Fact>
    Public Sub TareasInformaticasAñadeLaTareaAlFinalDeLaCola()
        ' An existing task with priority '6' that the new task must follow.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO TAREASINFORMATICAS (TPPRIORIDAD, TPTAREA, tpusuario) VALUES ('6', 'P6 previa', '1')")
        Using f As New TareasInformaticas, m As New Mensajes
            f.Show()
            ' Whitespace only counts as no task: the single expected message comes from this
            ' press.
            f.TextBox1DCtp.Text = "  "
            Pulsar(f.PictureBox3DC)
            ' Stored trimmed, as the SELECT on 'P6 cambiar raton' shows.
            f.TextBox1DCtp.Text = " P6 cambiar raton "
            Pulsar(f.PictureBox3DC)
            Assert.Equal({"FALTA ESCRIBIR LA TAREA"}, m.Textos.ToArray())
            Dim r = Entorno.Ejecutar("PRIVAVIA", "SELECT TPPRIORIDAD, tpusuario, TPOK, TPESTADO FROM TAREASINFORMATICAS WHERE TPTAREA = 'P6 cambiar raton'").Rows(0)
            ' The maximum is taken as numbers over the other tasks, so priority text "10" beats
            ' "9".
            Dim maximo = Entorno.Ejecutar("PRIVAVIA", "SELECT TPPRIORIDAD FROM TAREASINFORMATICAS WHERE TPTAREA <> 'P6 cambiar raton'").Rows.Cast(Of DataRow).Max(Function(x) CInt(x(0)))
            ' Priority is max + 1 written as text, for example "7" after the seeded "6"; tpusuario
            ' '1', TPOK 'N' and TPESTADO 'B' are the expected defaults.
            Assert.Equal({CStr(maximo + 1), "1", "N", "B"}, r.ItemArray.Select(Function(v) CStr(v)).ToArray())
            Assert.True(Fila(f.DataGridView1DCtp, "TPTAREA", "P6 cambiar raton") >= 0)
            Assert.Equal("", f.TextBox1DCtp.Text)
            ' Emptying the table tests the first task in an empty queue.
            Entorno.Ejecutar("PRIVAVIA", "DELETE FROM TAREASINFORMATICAS")
            f.TextBox1DCtp.Text = "P6 primera" : Pulsar(f.PictureBox3DC)
            ' With no task left the new one gets priority "1".
            Assert.Equal("1", Entorno.Ejecutar("PRIVAVIA", "SELECT TPPRIORIDAD FROM TAREASINFORMATICAS WHERE TPTAREA = 'P6 primera'").Rows(0)(0))
        End Using
    End Sub

    <Fact>
    Public Sub TareasInformaticasCierraLaTareaConSuResolucion()
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO TAREASINFORMATICAS (TPPRIORIDAD, TPTAREA, tpusuario) VALUES ('1', 'P6 resolver', '1')")
        Using f As New TareasInformaticas, m As New Mensajes With {.Respuesta = DialogResult.Yes}
            f.Show()
            ' A cell click opens the resolution dialog and blocks; this timer fills it while it is
            ' shown.
            Dim resolver As New Timer With {.Interval = 20}
            AddHandler resolver.Tick, Sub()
                                          Dim r = Application.OpenForms.OfType(Of ResoluciontareaInf).FirstOrDefault(Function(x) x.Visible)
                                          If r Is Nothing Then Exit Sub
                                          ' Stopped before acting so the dialog is handled only
                                          ' once.
                                          resolver.Stop()
                                          r.TextBox1RTI.Text = "P6 raton nuevo"
                                          ' Pressing the dialog's save picture closes it and lets
                                          ' the blocked cell click return.
                                          Pulsar(r.PictureBox4NUGSH)
                                      End Sub
            resolver.Start()
            ' Column 0 of the task's row starts closing the task.
            PulsarCelda(f.DataGridView1DCtp, "OnCellClick", 0, Fila(f.DataGridView1DCtp, "TPTAREA", "P6 resolver"))
            resolver.Stop()
            Assert.Equal({"Se va a descartar esta tarea"}, m.Textos.ToArray())
            Dim t = Entorno.Ejecutar("PRIVAVIA", "SELECT TPRESPUESTA, TPUSUARIOTAREA, TPOK, TPESTADO FROM TAREASINFORMATICAS WHERE TPTAREA = 'P6 resolver'").Rows(0)
            ' The task keeps the resolution typed in the dialog, user '1', TPOK 'S' and TPESTADO
            ' 'C'.
            Assert.Equal({"P6 raton nuevo", "1", "S", "C"}, t.ItemArray.Select(Function(v) CStr(v)).ToArray())
            ' A closed task leaves the list.
            Assert.Equal(-1, Fila(f.DataGridView1DCtp, "TPTAREA", "P6 resolver"))
        End Using
    End Sub

    <Fact>
    Public Sub NotasMantGuardaLaNotaDeGuardiaDelDepartamento()
        ' Another department's note keeps MAX(Id) defined, so the new id must be max + 1.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO NOTASDPTO (Id, NOTA, departamento) VALUES (6150, 'otra', 'Cocina')")
        Using f As New NotasMant, m As New Mensajes With {.Respuesta = DialogResult.Yes}
            f.Show()
            f.TextBox1.Text = "P6 caldera"
            f.TextBox3.Text = "Guardia P6"
            ' Saving asks whether it is a guard note; Respuesta Yes marks GUARDIA 'S'.
            f.Button3.PerformClick()
            Assert.Equal({"¿ES UNA NOTA DE GUARDIA?"}, m.Textos.ToArray())
            Dim r = Entorno.Ejecutar("PRIVAVIA", "SELECT GUARDIA, departamento, USUARIO, IDUSUARIO, asunto, Id FROM NOTASDPTO WHERE NOTA = 'P6 caldera'").Rows(0)
            ' The department, user and IDUSUARIO come from the logged-in user, not from the form's
            ' fields.
            Assert.Equal({"S", "INFORMATICA", "admin", "1", "Guardia P6"}, r.ItemArray.Take(5).Select(Function(v) CStr(v)).ToArray())
            ' The id is one above the highest other note.
            Assert.Equal(CInt(Entorno.Ejecutar("PRIVAVIA", "SELECT MAX(Id) FROM NOTASDPTO WHERE NOTA <> 'P6 caldera'").Rows(0)(0)) + 1, CInt(r("Id")))
            Assert.True(Fila(f.DataGridView1, "NOTA", "P6 caldera") >= 0)
        End Using
    End Sub

    <Fact>
    Public Sub NotasMantDescartaLaNotaMarcada()
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO NOTASDPTO (Id, NOTA, departamento, descartada, FECHANOTA) VALUES (6151, 'P6 descartar', 'INFORMATICA', 'N', GETDATE())")
        Using f As New NotasMant, m As New Mensajes With {.Respuesta = DialogResult.Yes}
            f.Show()
            ' A click on column 0 asks before discarding; the Yes answer lets it go through.
            PulsarCelda(f.DataGridView1, "OnCellClick", 0, Fila(f.DataGridView1, "NOTA", "P6 descartar"))
            Assert.Equal({"Se va a descartar esta nota"}, m.Textos.ToArray())
            Assert.Equal("S", Entorno.Ejecutar("PRIVAVIA", "SELECT descartada FROM NOTASDPTO WHERE Id = 6151").Rows(0)(0))
            ' A discarded note leaves the pending list.
            Assert.Equal(-1, Fila(f.DataGridView1, "NOTA", "P6 descartar"))
        End Using
    End Sub

    <Fact>
    Public Sub ControlNotasDPTOFiltraPorDepartamentoYTexto()
        ' Same text in three notes: one in Cocina pending, one in RRHH, one in Cocina already
        ' discarded.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO NOTASDPTO (Id, NOTA, departamento, descartada, FECHANOTA) VALUES (6160, 'P6 fuga de agua', 'Cocina', 'N', GETDATE()), (6161, 'P6 fuga de gas', 'RRHH', 'N', GETDATE()), (6162, 'sin fuga P6', 'Cocina', 'S', GETDATE())")
        Using f As New ControlNotasDPTO
            f.Show()
            ' The twelve checkboxes listed are cleared so only the two set next take part in the
            ' filter.
            For Each c In {f.CheckBox1, f.CheckBox3, f.CheckBox7, f.CheckBox8, f.CheckBox9, f.CheckBox10, f.CheckBox11, f.CheckBox12, f.CheckBox13, f.CheckBox14, f.CheckBox15, f.CheckBox18}
                c.Checked = False
            Next
            f.CheckBox2.Checked = True
            f.CheckBox16.Checked = True
            f.TextBox2.Text = "P6 fuga"
            f.Button1.PerformClick()
            ' Only 6160 is expected: 6161 falls out by department and 6162 because it is
            ' discarded.
            Assert.Equal({"6160"}, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("id").Value)).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub ControlNotasDPTOPoneLaNotaMasRecientePrimero()
        ' Dates chosen so the later-dated 6163 must be listed before 6164.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO NOTASDPTO (Id, NOTA, departamento, descartada, FECHANOTA) VALUES (6163, 'P6 orden enero', 'Cocina', 'N', '2031-01-05'), (6164, 'P6 orden diciembre', 'Cocina', 'N', '2030-12-20')")
        Using f As New ControlNotasDPTO
            f.Show()
            f.CheckBox16.Checked = True
            f.TextBox2.Text = "P6 orden"
            f.Button1.PerformClick()
            ' Newest first by FECHANOTA.
            Assert.Equal({"6163", "6164"}, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("id").Value)).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub EnviarSMSMandaElMensajeAlServidorQueEscribeElUsuario()
        Using f As New EnviarSMS, m As New Mensajes
            f.Show()
            ' The spaces around the address are expected to be trimmed; the port is the fixture's
            ' HTTP listener.
            f.TextBoxdATsms.Text = " 127.0.0.1:" & servicios.PuertoHttp & " "
            f.Button2.PerformClick()
            f.TextBoxsmstel.Text = "600111222"
            f.TextBoxsmsTxt.Text = "Hola P6"
            ' The send handler is asynchronous, so its result arrives only while the message loop
            ' is pumped.
            f.Button1.PerformClick()
            ' Esperar pumps messages until the handler reports, or fails after 30 seconds.
            Esperar(Function() m.Textos.Count > 0)
            Assert.StartsWith("Mensaje enviado correctamente: ", m.Textos.Single())
            ' The number typed without prefix is sent as "+34600111222".
            Assert.Contains("+34600111222", m.Textos.Single())
        End Using
        ' The text may arrive form-encoded ("Hola+P6") or percent-encoded ("Hola%20P6"), so either
        ' form is accepted.
        Dim peticion = servicios.Recibidos("sendSMS").Single(Function(t) t.Contains("Hola+P6") OrElse t.Contains("Hola%20P6"))
        ' The request carries Basic authentication.
        Assert.Contains("Authorization: Basic ", peticion)
    End Sub

    <Fact>
    Public Sub CartelesGuardaUnTrabajoPorHabitacionYPideLasCompensaciones()
        ' Labour code 702 is expected in IDLABOR of each saved room.
        Entorno.Ejecutar("no3001", "INSERT INTO valuni (vucodigo, vunombre) VALUES (702, 'xCARTEL')")
        ' The request 6180 whose rooms are saved, matched later by IDPETICION.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO PISOS (idpisos, IDPETICION) VALUES (6180, 0)")
        ' Globals read by the screen: request id, line and the two ratios, written with a comma as
        ' decimal separator.
        ResID = "6180" : VarLinea = "3" : VarRatioCartel = "0,5" : VarRatioCartel2 = "4" : NOMBREACCESO = "admin"
        Using f As New Carteles, m As New Mensajes
            f.Show()
            ' The grid gets the four columns the form reads by name.
            For Each nombre In {"Labor", "Cant", "Habit", "Compensación"}
                f.DataGridView1.Columns.Add(New DataGridViewTextBoxColumn With {.Name = nombre})
            Next
            ' Two rooms, 101 and 210; only room 101 has a compensation so far.
            f.DataGridView1.Rows.Add(2)
            f.DataGridView1.Rows(0).Cells("Habit").Value = "101" : f.DataGridView1.Rows(1).Cells("Habit").Value = "210"
            f.DataGridView1.Rows(0).Cells("Compensación").Value = "cartel roto"
            ' A room without compensation stops the save: one message and no PISOS row for the
            ' request.
            Pulsar(f.PictureBox1)
            Assert.Equal({"Faltan por poner compensaciones"}, m.Textos.ToArray())
            Assert.Equal(0, Entorno.Ejecutar("PRIVAVIA", "SELECT * FROM PISOS WHERE IDPETICION = 6180").Rows.Count)
            f.DataGridView1.Rows(1).Cells("Compensación").Value = "sin cartel"
            ' With both compensations filled, one PISOS row per room is saved.
            Pulsar(f.PictureBox1)
        End Using
        Dim p = Entorno.Ejecutar("PRIVAVIA", "SELECT habitacion, observaciones, IDLABOR, PESOTOTAL, HORASTOTAL, PLINEA FROM PISOS WHERE IDPETICION = 6180 ORDER BY habitacion")
        ' Decimals are formatted with "0.##" so 1.00 compares as "1"; PLINEA holds VarLinea 3.
        Assert.Equal({"101", "cartel roto", "702", "1", "1", "3"}, p.Rows(0).ItemArray.Select(Function(v) If(TypeOf v Is Decimal, CDec(v).ToString("0.##"), CStr(v))).ToArray())
        Assert.Equal({"210", "sin cartel"}, {CStr(p.Rows(1)(0)), CStr(p.Rows(1)(1))})
        ' The default instance of PresenciasPisos is expected to show 2, the number of rooms
        ' saved.
        Assert.Equal("2", BelteLio.My.MyProject.Forms.PresenciasPisos.Label8PREP.Text)
    End Sub

    <Fact>
    Public Sub VentaProductosMuestraLaComidaYLosCombinados()
        Using f As New VentaProductos
            f.Show()
            ' Each category button shows its own panel.
            f.Button2.PerformClick()
            Assert.True(f.PanelComida.Visible)
            f.Button5.PerformClick()
            Assert.True(f.PanelCombinados.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub VentaProductosSumaElTicketYCalculaLaVuelta()
        Using f As New VentaProductos
            f.Show()
            ' Product and count buttons build the ticket; after these presses the total is
            ' expected to be 6.5.
            f.Buttoncocacola.PerformClick()
            f.Button1COMA.PerformClick() : f.Button1COMA.PerformClick()
            f.Buttontonica.PerformClick()
            f.Button1COMA.PerformClick()
            Assert.Equal(6.5, CDbl(f.TextBoxtotal.Text))
            ' Selecting a product again and pressing Button2COME lowers the total to 4.5.
            f.Buttoncocacola.PerformClick()
            f.Button2COME.PerformClick()
            Assert.Equal(4.5, CDbl(f.TextBoxtotal.Text))
            f.Button16.PerformClick()
            f.Buttonb5.PerformClick()
            ' The expected change of 0.5 against the 4.5 total.
            Assert.Equal(0.5, CDbl(f.TextBoxdev.Text))
            ' Clearing leaves no ticket line except the new-row placeholder.
            f.Buttonlimp.PerformClick()
            Assert.Equal(0, f.DataGridViewventa.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
        End Using
    End Sub

    <Fact>
    Public Sub ControlPedalesBuscaLosPedalesSinContratoDelPeriodo()
        ' Two pedals today, both with PARTEOK 'N'.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, cpd, tipocontrato, fechainicio, TRABAJADOR, PARTEOK) VALUES (6190, '9999999999', 'diario de contrato', @f, 'P6 PEDAL', 'N'), (6191, '9999999999', 'diario de contrato', @f, 'P6 CERRADO', 'N')", "@f", Today)
        ' 6191 is closed ('C') and must not be listed.
        Entorno.Ejecutar("PRIVAVIA", "UPDATE RESTAURACION SET ESTADO = 'C' WHERE Id = 6191")
        Using f As New ControlPedales
            f.Show()
            f.DateTimePicker1ncul.Value = Today : f.DateTimePicker2VPETT.Value = Today
            Pulsar(f.PictureBox1ncul)
            Dim i = Fila(f.DataGridView2ncul, "TRABAJADOR", "P6 PEDAL")
            ' A pedal with PARTEOK 'N' is expected to be marked IndianRed.
            Assert.Equal(Drawing.Color.IndianRed, f.DataGridView2ncul.Rows(i).Cells("PARTEOK").Style.BackColor)
            Assert.Equal(-1, Fila(f.DataGridView2ncul, "TRABAJADOR", "P6 CERRADO"))
            ' The count label equals the number of grid rows.
            Assert.Equal(CStr(f.DataGridView2ncul.Rows.Count), f.Label2.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ControlPedalesAvisaDelClienteSinSubclientes()
        ' A client that is not blocked but has no subclient rows seeded.
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clempresa, clcentro, clcodigo, CLNOMBRE, CLBLOQUEADO) VALUES (1, 1, 6192, 'P6 SIN SALONES', 'N')")
        Using f As New ControlPedales, m As New Mensajes
            f.Show()
            f.TextBox8ncul.Text = "P6 SIN SALONES"
            f.ListBox1nculp.SelectedValue = 6192
            ' Clicking the list with this client selected is expected to give "Cliente bloqueado o
            ' no existe".
            Pulsar(f.ListBox1nculp)
            Assert.Equal({"Cliente bloqueado o no existe"}, m.Textos.ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub VerPedalesGuardaLaNominaEditadaYEliminaElPedalConLaClave()
        SembrarModificacion()
        ' A pedal in state 'L' dated today for company '1'.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO RESTAURACION (Id, ESTADO, fechainicio, TRABAJADOR, empresa) VALUES (6195, 'L', @f, 'P6 NOMINA', '1')", "@f", Today)
        NOMBREACCESO = "admin"
        Using f As New VerPedales, m As New Mensajes With {.Respuesta = DialogResult.Yes}
            f.Show()
            f.DateTimePicker1.Value = Today : f.DateTimePicker2.Value = Today
            ' Search over today's range.
            f.Button2.PerformClick()
            ' Button5 with no pedal chosen: "Selecciona primero un pedal".
            f.Button5.PerformClick()
            Dim i = Fila(f.DataGridView1, "ID", "6195")
            ' A click on the record's ID saves nothing.
            PulsarCelda(f.DataGridView1, "OnCellContentClick", 0, i)
            Assert.Empty(Entorno.Ejecutar("PRIVAVIA", "SELECT * FROM MODIFPETICIONES WHERE IDPETICION = 6195").Rows)
            ' Column 13 holds the payroll text; the content click on column 14 saves it and logs
            ' 'NOMINA PEDAL' for the pedal.
            f.DataGridView1.Rows(i).Cells(13).Value = "ENERO P6"
            PulsarCelda(f.DataGridView1, "OnCellContentClick", 14, i)
            Assert.Equal("ENERO P6", Entorno.Ejecutar("PRIVAVIA", "SELECT NOMINA FROM RESTAURACION WHERE Id = 6195").Rows(0)(0))
            Assert.Equal(1, Entorno.Ejecutar("PRIVAVIA", "SELECT * FROM MODIFPETICIONES WHERE IDPETICION = 6195 AND MODIFICACION = 'NOMINA PEDAL'").Rows.Count)

            ' The second press opens ConfirmaClave without blocking, since Single finds it as soon
            ' as PerformClick has returned.
            f.Button5.PerformClick()
            Dim c = Application.OpenForms.OfType(Of ConfirmaClave).Single()
            ' "CLAVE" is refused with "Contraseña incorrecta", so the check is case sensitive.
            c.TextBox1.Text = "CLAVE"
            c.Button1.PerformClick()
            c.TextBox1.Text = "clave"
            c.Button1.PerformClick()
            ' The confirmation text holds IDPEDAL, the global set when the pedal was chosen.
            Assert.Equal({"Selecciona primero un pedal", "Contraseña incorrecta", "Estas seguro de eliminar totalmente el pedal nº " & IDPEDAL & " de P6 NOMINA", "Pedal eliminado correctamente"}, m.Textos.ToArray())
            ' Deleting clears ESTADO to NULL and logs 'ELIMINAR PEDAL' under the user.
            Assert.Equal(DBNull.Value, Entorno.Ejecutar("PRIVAVIA", "SELECT ESTADO FROM RESTAURACION WHERE Id = 6195").Rows(0)(0))
            Assert.Equal(1, Entorno.Ejecutar("PRIVAVIA", "SELECT * FROM MODIFPETICIONES WHERE IDPETICION = 6195 AND MODIFICACION = 'ELIMINAR PEDAL' AND USUARIO = 'admin'").Rows.Count)
        End Using
    End Sub

    ''' <summary>A PNG of 3 x 2 pixels, as a screenshot.</summary>
    Private Shared Function Pantallazo() As Byte()
        ' Same 3 x 2 PNG as elsewhere, so image checks can compare a width of 3.
        Dim png As New IO.MemoryStream
        Call New Drawing.Bitmap(3, 2).Save(png, Drawing.Imaging.ImageFormat.Png)
        Return png.ToArray()
    End Function

    ''' <summary>Runs an action on the first visible form of type T once it opens (a dialog shown with ShowDialog).</summary>
    Private Shared Function AlAbrir(Of T As Form)(accion As Action(Of T)) As Timer
        ' Polls every 20 ms on the UI thread; ticks keep firing inside a modal dialog's loop, so a
        ' form shown with ShowDialog can be reached.
        Dim reloj As New Timer With {.Interval = 20}
        AddHandler reloj.Tick, Sub()
                                   Dim d = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                   If d Is Nothing Then Exit Sub
                                   ' Stopped before the action so it runs once, even if the form
                                   ' stays open.
                                   reloj.Stop()
                                   accion(d)
                               End Sub
        reloj.Start()
        ' Returned so the caller can dispose it with Using once the blocking call is over.
        Return reloj
    End Function

    <Fact>
    Public Sub NotasDptoListaLasPendientesDelDepartamentoYAbreSuPantallazo()
        ' A pending note of INFORMATICA with a screenshot.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO NOTASDPTO (Id, NOTA, asunto, departamento, descartada, FECHANOTA, pantallazo) VALUES (6200, 'P6 con imagen', 'Pantalla', 'INFORMATICA', 'N', GETDATE(), @img)", "@img", Pantallazo())
        ' One pending without image, one already done and one of another department.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO NOTASDPTO (Id, NOTA, departamento, descartada, FECHANOTA) VALUES (6201, 'P6 sin imagen', 'INFORMATICA', 'N', GETDATE()), (6202, 'P6 ya hecha', 'INFORMATICA', 'S', GETDATE()), (6203, 'P6 de cocina', 'Cocina', 'N', GETDATE())")
        Using f As New NotasDpto
            f.Show()
            Dim g = f.DataGridView1notas
            ' Done notes and notes of other departments are not listed.
            Assert.Equal({-1, -1}, {Fila(g, "NOTA", "P6 ya hecha"), Fila(g, "NOTA", "P6 de cocina")})
            ' The screenshot column is index 10, headed "Imagen".
            Assert.Equal(10, g.Columns("pantallazo").Index)
            Assert.Equal("Imagen", g.Columns(10).HeaderText)
            ' Image bytes are shown as a Bitmap; a note without image shows nothing.
            Assert.IsType(Of Drawing.Bitmap)(g.Rows(Fila(g, "NOTA", "P6 con imagen")).Cells(10).FormattedValue)
            Assert.Null(g.Rows(Fila(g, "NOTA", "P6 sin imagen")).Cells(10).FormattedValue)
            ' The label shows the user's department.
            Assert.Equal("INFORMATICA", f.Label8.Text)
            Dim ancho = 0
            Using AlAbrir(Of VerImagenInci)(Sub(v)
                                                ' The viewer's width is captured before closing, so
                                                ' the blocked cell click can return.
                                                ancho = v.PictureBox1pago.Image.Width
                                                v.Close()
                                            End Sub)
                ' Clicking column 10 of the note with image opens the viewer.
                PulsarCelda(g, "OnCellClick", 10, Fila(g, "NOTA", "P6 con imagen"))
            End Using
            Assert.Equal(3, ancho)
        End Using
    End Sub

    <Fact>
    Public Sub NotasDptoAñadeLaNotaAlDepartamentoDelUsuario()
        ' A note of another department keeps MAX(Id) defined.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO NOTASDPTO (Id, NOTA, departamento) VALUES (6205, 'otra', 'Cocina')")
        NOMBREACCESO = "admin"
        Using f As New NotasDpto, m As New Mensajes
            f.Show()
            f.TextBox3ND.Text = "Asunto P6"
            f.TextBox1ND.Text = "P6 nueva nota dpto"
            ' Saving with subject and text gives no message at all.
            f.Button3ND.PerformClick()
            Assert.Empty(m.Textos)
            Dim r = Entorno.Ejecutar("PRIVAVIA", "SELECT departamento, usuario, IDUSUARIO, asunto, GUARDIA, descartada, Id FROM NOTASDPTO WHERE NOTA = 'P6 nueva nota dpto'").Rows(0)
            ' Department and user come from the login; GUARDIA and descartada start as 'N'.
            Assert.Equal({"INFORMATICA", "admin", "1", "Asunto P6", "N", "N"}, r.ItemArray.Take(6).Select(Function(v) CStr(v)).ToArray())
            Assert.Equal(CInt(Entorno.Ejecutar("PRIVAVIA", "SELECT MAX(Id) FROM NOTASDPTO WHERE NOTA <> 'P6 nueva nota dpto'").Rows(0)(0)) + 1, CInt(r("Id")))
            Assert.True(Fila(f.DataGridView1notas, "NOTA", "P6 nueva nota dpto") >= 0)
            ' Both text boxes are cleared after saving.
            Assert.Equal("", f.TextBox1ND.Text & f.TextBox3ND.Text)
        End Using
    End Sub

    <Fact>
    Public Sub NotasDptoBuscaLasFinalizadasPorTextoYFecha()
        ' Two finished notes, today and 30 days back, plus a pending one, all matching "P6
        ' buscada".
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO NOTASDPTO (Id, NOTA, departamento, descartada, FECHANOTA) VALUES (6210, 'P6 buscada hoy', 'INFORMATICA', 'S', GETDATE()), (6211, 'P6 buscada antigua', 'INFORMATICA', 'S', DATEADD(day, -30, GETDATE())), (6212, 'P6 buscada pendiente', 'INFORMATICA', 'N', GETDATE())")
        Using f As New NotasDpto
            f.Show()
            ' CheckBox4ND asks for finished notes and CheckBox1ND is cleared; the range is a week
            ' back to tomorrow.
            f.CheckBox4ND.Checked = True
            f.CheckBox1ND.Checked = False
            f.DateTimePicker1ND.Value = Today.AddDays(-7)
            f.DateTimePicker2ND.Value = Today.AddDays(1)
            f.TextBox2ND.Text = "P6 buscada"
            f.Button1ND.PerformClick()
            ' The search is expected to leave CheckBox6ND unchecked.
            Assert.False(f.CheckBox6ND.Checked)
            Assert.Equal({"P6 buscada hoy"}, f.DataGridView1notas.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("NOTA").Value)).ToArray())
            ' Only today's finished note is found, and its YA cell is true.
            Assert.True(CBool(f.DataGridView1notas.Rows(0).Cells("YA").Value))
        End Using
    End Sub

    <Fact>
    Public Sub NotasDptoDeInformaticaPideLaResolucionAlDescartar()
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO EMPLEADO (Id, Nombre, Correo) VALUES (6220, 'luis', 'luis.p6@example.com')")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO NOTASDPTO (Id, IDUSUARIO, NOTA, asunto, departamento, descartada, FECHANOTA) VALUES (6220, '6220', 'P6 sin red', 'Red P6', 'Informatica', 'N', GETDATE())")
        ' The user's department is saved and set to "Informatica" for this test, then restored in
        ' Finally.
        Dim dpto = VarIDDPTOUsuario
        VarIDDPTOUsuario = "Informatica"
        Try
            Using f As New NotasDpto, m As New Mensajes With {.Respuesta = DialogResult.Yes}
                f.Show()
                ' Discarding an Informatica note opens the resolution dialog, which AlAbrir fills
                ' and saves.
                Using AlAbrir(Of DetalleIncidenciaInformatica)(Sub(d)
                                                                   d.TextBox1.Text = "P6 cable nuevo"
                                                                   Pulsar(d.PictureBox4NUGSH)
                                                               End Sub)
                    ' Column 0 asks to discard; Yes continues to the dialog.
                    PulsarCelda(f.DataGridView1notas, "OnCellClick", 0, Fila(f.DataGridView1notas, "NOTA", "P6 sin red"))
                End Using
                ' The resolution save mails the note's author.
                Assert.Equal({"Se va a descartar esta nota", "Su mensaje de correo ha sido enviado."}, m.Textos.ToArray())
                ' The note is discarded with the resolution typed in the dialog.
                Assert.Equal({"S", "P6 cable nuevo"}, Entorno.Ejecutar("PRIVAVIA", "SELECT descartada, resolucion FROM NOTASDPTO WHERE Id = 6220").Rows(0).ItemArray.Select(Function(v) CStr(v)).ToArray())
                Assert.Equal(-1, Fila(f.DataGridView1notas, "NOTA", "P6 sin red"))
            End Using
        Finally
            VarIDDPTOUsuario = dpto
        End Try
        Assert.Contains(servicios.Recibidos("mail"), Function(t) t.Contains("luis.p6@example.com"))
    End Sub

    <Fact>
    Public Sub NotasDptoReactivaLaFinalizadaSoloSiSeConfirma()
        ' A finished note to reactivate.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO NOTASDPTO (Id, NOTA, departamento, descartada, FECHANOTA) VALUES (6240, 'P6 reactivar', 'INFORMATICA', 'S', GETDATE())")
        Using f As New NotasDpto, m As New Mensajes With {.Respuesta = DialogResult.No}
            f.Show()
            f.CheckBox4ND.Checked = True
            f.TextBox2ND.Text = "P6 reactivar"
            f.Button1ND.PerformClick()
            ' Answered No: the note stays finished ('S').
            PulsarCelda(f.DataGridView1notas, "OnCellClick", 0, 0)
            Assert.Equal("S", Entorno.Ejecutar("PRIVAVIA", "SELECT descartada FROM NOTASDPTO WHERE Id = 6240").Rows(0)(0))
            m.Respuesta = DialogResult.Yes
            ' Answered Yes: the same question is asked again and the note becomes pending.
            PulsarCelda(f.DataGridView1notas, "OnCellClick", 0, 0)
            Assert.Equal({"Se va a activar esta nota", "Se va a activar esta nota"}, m.Textos.ToArray())
            Assert.Equal("N", Entorno.Ejecutar("PRIVAVIA", "SELECT descartada FROM NOTASDPTO WHERE Id = 6240").Rows(0)(0))
            Assert.True(Fila(f.DataGridView1notas, "NOTA", "P6 reactivar") >= 0)
        End Using
    End Sub

    <Fact>
    Public Sub IncidenciasInformaticaAñadeLaIncidenciaConSuPantallazoYAvisa()
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO NOTASDPTO (Id, NOTA, departamento) VALUES (6225, 'otra', 'Cocina')")
        NOMBREACCESO = "admin"
        ' The API setting is saved and pointed at the fixture's listener; Finally restores it.
        Dim api = BelteLio.My.MySettings.Default.TelegramApi
        BelteLio.My.MySettings.Default.TelegramApi = "http://127.0.0.1:" & servicios.PuertoHttp
        Try
            Using f As New IncidenciasInformatica, m As New Mensajes
                f.Show()
                f.TextBox3IF.Text = "Pantalla P6"
                f.TextBox1IF.Text = "P6 pantalla en negro"
                ' The image is set directly, as if pasted.
                f.PictureBox1.Image = Drawing.Image.FromStream(New IO.MemoryStream(Pantallazo()))
                Pulsar(f.PictureBox7IF)
                ' Two messages: image added and note added.
                Assert.Equal({"Imagen añadida correctamente", "¡¡ Presencia informatica añadida con exito !!"}, m.Textos.ToArray())
                Dim r = Entorno.Ejecutar("PRIVAVIA", "SELECT departamento, usuario, IDUSUARIO, asunto, GUARDIA, pantallazo FROM NOTASDPTO WHERE NOTA = 'P6 pantalla en negro'").Rows(0)
                ' This screen writes the department as "Informatica", with a capital only on the
                ' first letter.
                Assert.Equal({"Informatica", "admin", "1", "Pantalla P6", "N"}, r.ItemArray.Take(5).Select(Function(v) CStr(v)).ToArray())
                ' The stored bytes decode to the 3-pixel-wide image.
                Assert.Equal(3, Drawing.Image.FromStream(New IO.MemoryStream(CType(r("pantallazo"), Byte()))).Width)
                Dim g = f.DataGridView1IF
                ' Here the screenshot column is index 9.
                Assert.Equal(9, g.Columns("pantallazo").Index)
                Assert.IsType(Of Drawing.Bitmap)(g.Rows(Fila(g, "NOTA", "P6 pantalla en negro")).Cells(9).FormattedValue)
                Assert.Equal("", f.TextBox1IF.Text & f.TextBox3IF.Text)
                ' Emptying the table tests the first note in an empty table.
                Entorno.Ejecutar("PRIVAVIA", "DELETE FROM NOTASDPTO")
                f.TextBox1IF.Text = "P6 primera nota" : Pulsar(f.PictureBox7IF)
                ' With no notes left the new one gets Id 1.
                Assert.Equal(1, Entorno.Ejecutar("PRIVAVIA", "SELECT Id FROM NOTASDPTO WHERE NOTA = 'P6 primera nota'").Rows(0)(0))
            End Using
        Finally
            BelteLio.My.MySettings.Default.TelegramApi = api
        End Try
        ' The notice text carries the user and today's date as dd/MM/yyyy, compared after
        ' unescaping.
        Assert.Contains(servicios.Recibidos("sendMessage"), Function(t) Uri.UnescapeDataString(t).Contains("text=Nota pendiente de revisar de admin del dia " & Today.ToString("dd/MM/yyyy")))
    End Sub

    <Fact>
    Public Sub IncidenciasInformaticaGuardaElDiaDeHoyEnOtraCultura()
        NOMBREACCESO = "admin"
        ' The culture is saved and restored in Finally so later tests keep the comma culture.
        Dim cultura = Threading.Thread.CurrentThread.CurrentCulture
        ' A client in month-first order against the server's day-first one.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Try
            Using f As New IncidenciasInformatica, m As New Mensajes
                f.Show()
                f.TextBox1IF.Text = "P6 nota en ingles"
                Pulsar(f.PictureBox7IF)
            End Using
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = cultura
        End Try
        Dim r = Entorno.Ejecutar("PRIVAVIA", "SELECT FECHANOTA, FECHAi FROM NOTASDPTO WHERE NOTA = 'P6 nota en ingles'").Rows(0)
        ' Both dates are expected to be today's date.
        Assert.Equal({Today, Today}, {CDate(r(0)).Date, CDate(r(1)).Date})
    End Sub

    <Fact>
    Public Sub IncidenciasInformaticaListaLasPendientesDelUsuario()
        ' A pending Informatica note of admin with image.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO NOTASDPTO (Id, NOTA, usuario, departamento, descartada, FECHANOTA, pantallazo) VALUES (6230, 'P6 mia', 'admin', 'Informatica', 'N', GETDATE(), @img)", "@img", Pantallazo())
        ' Notes of another user, finished, or of another department.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO NOTASDPTO (Id, NOTA, usuario, departamento, descartada, FECHANOTA) VALUES (6231, 'P6 ajena', 'pedro', 'Informatica', 'N', GETDATE()), (6232, 'P6 cerrada', 'admin', 'Informatica', 'S', GETDATE()), (6233, 'P6 otro dpto', 'admin', 'Cocina', 'N', GETDATE())")
        NOMBREACCESO = "admin"
        Using f As New IncidenciasInformatica
            f.Show()
            Pulsar(f.PictureBox3IF)
            Pulsar(f.PictureBox3IF)
            Dim g = f.DataGridView1IF
            ' None of the three other notes is listed.
            Assert.Equal({-1, -1, -1}, {Fila(g, "NOTA", "P6 ajena"), Fila(g, "NOTA", "P6 cerrada"), Fila(g, "NOTA", "P6 otro dpto")})
            Assert.Equal({"Imagen", "pantallazo"}, {g.Columns(9).HeaderText, g.Columns(9).Name})
            Assert.IsType(Of Drawing.Bitmap)(g.Rows(Fila(g, "NOTA", "P6 mia")).Cells(9).FormattedValue)
            ' The date cell holds text in dd-MM-yyyy.
            Assert.Equal(Today.ToString("dd-MM-yyyy"), g.Rows(Fila(g, "NOTA", "P6 mia")).Cells("FECHANOTA").Value)
            Dim ancho = 0
            Using AlAbrir(Of VerImagenInci)(Sub(v)
                                                ancho = v.PictureBox1pago.Image.Width
                                                v.Close()
                                            End Sub)
                ' A content click on column 9 opens the viewer.
                PulsarCelda(g, "OnCellContentClick", 9, Fila(g, "NOTA", "P6 mia"))
            End Using
            Assert.Equal(3, ancho)
        End Using
    End Sub

    <Fact>
    Public Sub ControlAlmacenCuentaLoEntradoMenosLoEntregado()
        ' Garment and size seeded in one batch.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO PRENDAS (IDPRENDA, PRENDA) VALUES (62401, 'P6 CHAQUETA'); INSERT INTO TALLAS (IDTALLA, TALLA) VALUES ('6240', 'P6L')")
        ' An entry of 10 units, sksexo '0', SKNUEVO '0'.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO STOCKROPA (SKIDPRODUCTO, SKTALLA, sksexo, SKNUEVO, skubicacion, skcantidad, SKFECHA) VALUES ('62401', '6240', '0', '0', 2, 10, GETDATE())")
        ' Two exits, 3 units with CEESTADO 1 and 5 with CEESTADO 3.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO CONTROLUNIFORMES (CEIDPRENDA, CEIDTALLA, CEIDSEXO, CENUEVO, CECANTIDAD, CEESTADO, CEFECHA) VALUES ('62401', '6240', '0', '0', 3, 1, GETDATE()), ('62401', '6240', '0', '0', 5, 3, GETDATE())")
        ' Two more handed over on AsignarStock, which records them in STOCKENTREGAS against the entry.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO STOCKENTREGAS (SKEIDPRODUCTO, skecantidad) SELECT skid, 2 FROM STOCKROPA WHERE SKIDPRODUCTO = '62401'")
        Using f As New ControlAlmacenvb
            f.Show()
            Dim r = f.DataGridViewLisUnfd.Rows(Fila(f.DataGridViewLisUnfd, "PRENDA", "P6 CHAQUETA"))
            ' sksexo '0' is shown as "FEMENINO" and SKNUEVO '0' as "Nuevo", with 5 in stock.
            Assert.Equal({"FEMENINO", "P6L", "Nuevo", "5"}, {"Sexo", "TALLA", "Estado", "en_Stock"}.Select(Function(c) CStr(r.Cells(c).Value)).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub EntregasAnadeLaEntradaAlStockQueAsignarStockEntregaAlTrabajador()
        ' A brand, a garment of that brand and a size.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO TIPOMARCA (MAID, MANOMBRE) VALUES ('6241', 'P6 Marca'); INSERT INTO PRENDAS (IDPRENDA, PRENDA, IDMARCA) VALUES (62411, 'P6 POLO', '6241'); INSERT INTO TALLAS (IDTALLA, TALLA) VALUES ('6241', 'P6M')")
        Using f As New Entregas, m As New Mensajes
            f.Show()
            f.ComboBoxgtprenda.SelectedItem = "P6 POLO"
            f.ComboBoxuftalla.SelectedItem = "P6M"
            f.ComboBoxufsexo.SelectedItem = "MASCULINO"
            f.TextBoxufcant.Text = "4"
            ' Adding 4 units gives no message.
            f.Button1.PerformClick()
            Assert.Empty(m.Textos)
            ' The brand box is filled from the garment chosen.
            Assert.Equal("P6 Marca", f.TextBoxtxtmarca.Text)
            Assert.True(Fila(f.DataGridViewLisUnfd, "PRENDA", "P6 POLO") >= 0)
        End Using
        Using g As New ControlAlmacenvb
            g.Show()
            ' The warehouse view shows the 4 units just entered.
            Assert.Equal("4", CStr(g.DataGridViewLisUnfd.Rows(Fila(g.DataGridViewLisUnfd, "PRENDA", "P6 POLO")).Cells("en_Stock").Value))
        End Using
        ' The database numbers the entry, so AsignarStock hands one unit of it to a worker.
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trempresa, trtrabajador, trnumss, trnif, trnombrecompleto) VALUES ('1', '62412', 'SS62412', 'X2', 'PEREZ')")
        ' The worker globals the assignment screen uses.
        sktrabador = "PEREZ" : skidtrabador = "62412" : skempresaTra = "1"
        Using f As New AsignarStock, m As New Mensajes
            f.Show()
            f.DataGridSKASig.ClearSelection()
            f.DataGridSKASig.Rows(Fila(f.DataGridSKASig, "prenda", "P6 POLO")).Selected = True
            ' As above, the value typed is the price; one unit is handed over.
            f.TextBoxSKACant.Text = "12"
            Pulsar(f.PictureBox3PREP)
            Assert.Empty(m.Textos)
            Assert.Equal(1, f.DataGridViewSKEtra.Rows.Count)
        End Using
        Using g As New ControlAlmacenvb
            g.Show()
            ' One unit handed over: 4 − 1 = 3.
            Assert.Equal("3", CStr(g.DataGridViewLisUnfd.Rows(Fila(g.DataGridViewLisUnfd, "PRENDA", "P6 POLO")).Cells("en_Stock").Value))
        End Using
        ' "MASCULINO" is stored as sksexo '1', and SKMARCA gets the garment's brand.
        Assert.Equal({"1", "6241"}, Entorno.Ejecutar("PRIVAVIA", "SELECT sksexo, SKMARCA FROM STOCKROPA WHERE SKIDPRODUCTO = '62411'").Rows(0).ItemArray.Select(Function(v) CStr(v)).ToArray())
    End Sub

    <Fact>
    Public Sub AsignarTelefonoGuardaElTelefonoDelUsuarioElegido()
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO EMPLEADO (Id, Nombre) VALUES (6242, 'P6 telefonos')")
        Using f As New AsignarTelefono, m As New Mensajes
            f.Show()
            f.TextBoxTelefono.Text = "600000001"
            ' Saving with no user chosen gives "Debe indicar el usuario".
            f.ButtonGuardar.PerformClick()
            f.ComboBoxUsuario.SelectedValue = 6242
            f.TextBoxTelefono.Text = "600000002"
            f.TextBoxCorto.Text = "4002"
            f.ButtonGuardar.PerformClick()
            Assert.Equal({"Debe indicar el usuario", "Telefono asignado"}, m.Textos.ToArray())
        End Using
        ' The second number and short extension are saved for employee 6242.
        Assert.Equal({"600000002", "4002"}, Entorno.Ejecutar("PRIVAVIA", "SELECT TelefonoEmp, TelefonoEmpCorto FROM EMPLEADO WHERE Id = 6242").Rows(0).ItemArray.Select(Function(v) CStr(v)).ToArray())
        ' The refused first number was stored nowhere.
        Assert.Equal(0, Entorno.Ejecutar("PRIVAVIA", "SELECT * FROM EMPLEADO WHERE TelefonoEmp = '600000001'").Rows.Count)
    End Sub

    <Fact>
    Public Sub NotasMantVerTodosHastaHoyListaLasDeHoyDentroDeLasFechas()
        ' One note of today and one finished 30 days back.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO NOTASDPTO (Id, NOTA, departamento, descartada, FECHANOTA) VALUES (38150, 'G1 nota hoy', 'INFORMATICA', 'N', GETDATE()), (38151, 'G1 nota antigua', 'INFORMATICA', 'S', DATEADD(day, -30, GETDATE()))")
        Using f As New NotasMant
            f.Show()
            f.CheckBox1.Checked = False
            ' The range ends at Today, midnight, yet today's later note is expected, so the end
            ' date must cover the whole day.
            f.CheckBox5.Checked = True
            f.DateTimePicker1.Value = Today.AddDays(-7)
            f.DateTimePicker2.Value = Today
            f.TextBox2.Text = "G1 nota"
            f.Button1.PerformClick()
            ' Only today's note is found; the old one falls out by date.
            Assert.Equal({"G1 nota hoy"}, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("NOTA").Value)).ToArray())
        End Using
    End Sub
    <Fact>
    Public Sub NotasBuscaHastaHoyConLasNotasDeHoy()
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO NOTAS (Id, IDUSUARIO, NOTA, cliente, FECHANOTA, descartada) VALUES (38700, '1', 'G7 nota de hoy', 'HOTEL', GETDATE(), 'N')")
        Using f As New Notas
            f.Show()
            f.DateTimePicker1.Value = Today.AddDays(-7)
            ' Ending at Today must include a note made today after midnight.
            f.DateTimePicker2.Value = Today
            f.TextBox2.Text = "G7 nota de hoy"
            f.Button1.PerformClick()
            Assert.Equal(1, f.DataGridView1.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub NotasDptoBuscaHastaHoyYLaCabeceraNoCambiaLaNota()
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO NOTASDPTO (Id, NOTA, departamento, descartada, FECHANOTA) VALUES (38701, 'G7 dpto de hoy', 'INFORMATICA', 'N', GETDATE())")
        Using f As New NotasDpto, m As New Mensajes With {.Respuesta = DialogResult.Yes}
            f.Show()
            ' Same rule on NotasDpto: a range ending today finds today's note.
            f.CheckBox1ND.Checked = False
            f.DateTimePicker1ND.Value = Today.AddDays(-7)
            f.DateTimePicker2ND.Value = Today
            f.TextBox2ND.Text = "G7 dpto de hoy"
            f.Button1ND.PerformClick()
            Assert.Equal(1, f.DataGridView1notas.Rows.Count)
            f.DataGridView1notas.CurrentCell = f.DataGridView1notas.Rows(0).Cells(1)
            ' Windows raises CellClick with row -1 for a header click; Mono's OnCellClick cannot, so the handler is called.
            GetType(NotasDpto).GetMethod("DataGridView1_CellClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {f.DataGridView1notas, New DataGridViewCellEventArgs(0, -1)})
            Assert.Empty(m.Textos)
            Assert.Equal("N", Entorno.Ejecutar("PRIVAVIA", "SELECT descartada FROM NOTASDPTO WHERE Id = 38701").Rows(0)(0))
        End Using
    End Sub

    <Fact>
    Public Sub IngresarChecklistBuscaElClienteDelEmpleadoEnLaEmpresaElegida()
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clcodigo, clempresa, clcentro, CLNOMBRE, CLBLOQUEADO) VALUES (38710, '5', '2', 'HOTEL G7', 'N')")
        Entorno.Ejecutar("no3001", "INSERT INTO cencli (cclcodigo, cclempresa, cclcentro, cclcentrocliente, cclnombre) VALUES ('38710', '5', '2', 1, 'COCINA G7')")
        ' Links employee '1' to client 38710 in company '5', centre '2'.
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO DETALLEEMPLEADOS (IDEMPLEADO, empresa, centro, idcliente, idsubcliente) VALUES ('1', '5', '2', 38710, '1')")
        Dim autorizado = varAutorizado
        ' varAutorizado is saved and set to 'N', then restored in Finally.
        varAutorizado = "N"
        Try
            Using f As New IngresarChecklist, m As New Mensajes
                f.Show()
                f.CBIEmpresa.SelectedItem = "EVVOMEX"
                f.CBICentro.SelectedItem = "Malaga"
                f.TextBox11PP.Text = "38710"
                ' Pressing Enter in the client box is expected to look the client up.
                GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.TextBox11PP, {New KeyPressEventArgs(ChrW(13))})
                Assert.Empty(m.Textos)
                ' The client name shown is "HOTEL G7".
                Assert.Equal("HOTEL G7", f.TextBox8PP.Text)
            End Using
        Finally
            varAutorizado = autorizado
            ' Deleted in Finally whether or not the assertions passed.
            Entorno.Ejecutar("PRIVAVIA", "DELETE FROM DETALLEEMPLEADOS WHERE idcliente = 38710")
        End Try
    End Sub

    <Fact>
    Public Sub IngresarChecklistPideUnCodigoDeClienteNumerico()
        Using f As New IngresarChecklist, m As New Mensajes
            f.Show()
            f.CBIEmpresa.SelectedItem = "ETT"
            f.CBICentro.SelectedItem = "Madrid"
            ' A client code with a letter counts as no client.
            f.TextBox11PP.Text = "61A"
            f.CBSeleccionar.SelectedItem = "Accesorio"
            f.CBIAccesorio.Text = "Aspiradoras"
            f.TBICantidad.Text = "1"
            f.Button1.PerformClick()
            Assert.Equal({"Debe Ingresar el Cliente"}, m.Textos.ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub IncidenciasBuscaElClientePorNombreSinSaltarAlBotonNiFallarTrasCambiarDeCentro()
        Entorno.Ejecutar("no3001", "INSERT INTO clientes (clcodigo, clempresa, clcentro, CLNOMBRE, CLBLOQUEADO) VALUES (38720, '1', '1', 'HOTEL G7 INCI', 'N')")
        Using f As New Incidencias, m As New Mensajes
            f.Show()
            ' Focus is on the name box before typing.
            f.TextBox8NPII.Focus()
            f.TextBox8NPII.Text = "G7 INCI"
            ' Typing a name keeps the focus in the name box instead of moving it to the button.
            Assert.Same(f.TextBox8NPII, f.ActiveControl)
            ' The list of matching clients is shown.
            Assert.True(f.ListBox3NPII.Visible)
            f.ComboBoxcentcuI.SelectedItem = "Malaga"
            ' After changing the centre, clicking the list gives no error and leaves the client
            ' code empty.
            Pulsar(f.ListBox3NPII)
            Assert.Equal("", f.TextBox11NPII.Text)
            Assert.Empty(m.Textos)
        End Using
    End Sub

End Class
