Imports BelteLio
Imports System.Reflection

''' <summary>P6: uniforms, stock, incidents, notes and messages.</summary>
Public Class P6Tests
    Public Sub New()
        Entorno.Preparar()
    End Sub

    Private Shared Sub Pulsar(ctrl As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ctrl, {EventArgs.Empty})
    End Sub

    Private Shared Sub SembrarStock(skid As String, trabajador As Integer, numss As String)
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO TALLAS (IDTALLA, TALLA) VALUES (@t, 'XL')", "@t", skid & "T")
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO PRENDAS (IDPRENDA, PRENDA, PRECIO) VALUES (@p, @n, 12)", "@p", trabajador, "@n", "CAMISA " & skid)
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO STOCKROPA (skid, SKIDPRODUCTO, SKTALLA, sksexo, skubicacion, skestado, skcantidad, SKPRECIO, SKMARCA) VALUES (@s, @p, @t, '1', 1, 0, 5, 12, '1')", "@s", skid, "@p", CStr(trabajador), "@t", skid & "T")
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trempresa, trtrabajador, trnumss, trnif, trnombrecompleto) VALUES ('1', @t, @ss, 'X1', 'PEREZ')", "@t", trabajador, "@ss", numss)
        sktrabador = "PEREZ" : skidtrabador = CStr(trabajador) : skempresaTra = "1"
    End Sub

    <Fact>
    Public Sub AsignarStockEntregaUnaPrendaAlTrabajador()
        SembrarStock("P6SK1", 60001, "SS60001")
        Using f As New AsignarStock, m As New Mensajes
            f.Show()
            f.DataGridSKASig.ClearSelection()
            f.DataGridSKASig.Rows(0).Selected = True
            f.TextBoxSKACant.Text = "12"
            Pulsar(f.PictureBox3PREP)
            Assert.Empty(m.Textos)
            Dim r = Entorno.Ejecutar("PRIVAVIA", "SELECT SKEIDTRABAJADOR, skecantidad, SKePRECIO FROM STOCKENTREGAS WHERE SKENUMSS = 'SS60001'")
            Assert.Equal(1, r.Rows.Count)
            Assert.Equal("60001", r.Rows(0)(0))
            Assert.Equal(1, CInt(r.Rows(0)(1)))
            Assert.Equal(12D, CDec(r.Rows(0)(2)))
            Assert.Equal(1, f.DataGridViewSKEtra.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub AsignarStockPideProductoYMotivoDelPrecioCero()
        SembrarStock("P6SK2", 60002, "SS60002")
        Using f As New AsignarStock, m As New Mensajes
            f.Show()
            f.DataGridSKASig.ClearSelection()
            Pulsar(f.PictureBox3PREP)
            f.DataGridSKASig.Rows(0).Selected = True
            f.TextBoxSKACant.Text = "0"
            Pulsar(f.PictureBox3PREP)
            Assert.Equal({"Selecciona un producto", "Escribe porque el precio es 0"}, m.Textos.ToArray())
            Assert.Equal(0, Entorno.Ejecutar("PRIVAVIA", "SELECT * FROM STOCKENTREGAS WHERE SKENUMSS = 'SS60002'").Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub PrendasAltaConElSiguienteNumeroYPideNombreYPrecio()
        Using f As New PRENDAS, m As New Mensajes
            f.Show()
            f.Button2.PerformClick()
            Dim maximo = CInt(Entorno.Ejecutar("PRIVAVIA", "SELECT ISNULL(MAX(IDPRENDA), 0) FROM PRENDAS").Rows(0)(0))
            f.TextBox1.Text = "polo p6"
            f.MaskedTextBox1.Text = "01250"
            f.Button2.PerformClick()
            Assert.Equal({"Añade el nombre de una prenda"}, m.Textos.ToArray())
            Dim r = Entorno.Ejecutar("PRIVAVIA", "SELECT IDPRENDA, PRECIO FROM PRENDAS WHERE PRENDA = 'POLO P6'")
            Assert.Equal(maximo + 1, CInt(r.Rows(0)(0)))
            Assert.Equal(12.5D, CDec(r.Rows(0)(1)))
        End Using
    End Sub

    <Fact>
    Public Sub IncidenciaNTSSeGuardaYBloqueaAlTrabajador()
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO IncidenciasTrabajador (IDIncidencia, SSTRABAJADOR) VALUES (600, 'OTRO')")
        Entorno.Ejecutar("no3001", "INSERT INTO trabajador (trempresa, trtrabajador, trnumss, trbloqueado) VALUES ('1', 60003, 'SS60003', 'N')")
        NumSS = "SS60003"
        Using f As New Incidencias, m As New Mensajes
            f.Show()
            f.ButtonGuaI.PerformClick()
            f.CheckBox7.Checked = True
            Pulsar(f.CheckBox4I)
            f.TextBox11NPII.Text = "77"
            f.TextBoxoBSERVAI.Text = "no vino"
            f.ButtonGuaI.PerformClick()
            Assert.Equal({"FALTA EL DEPARTAMENTO POR SELECCIONAR"}, m.Textos.ToArray())
            Dim r = Entorno.Ejecutar("PRIVAVIA", "SELECT TIPOINCIDENCIA, DEPARTAMENTO, IDIncidencia FROM IncidenciasTrabajador WHERE SSTRABAJADOR = 'SS60003'")
            Assert.Equal("NTS", r.Rows(0)(0))
            Assert.Equal("RESTAURACION", r.Rows(0)(1))
            Assert.True(CInt(r.Rows(0)(2)) > 600)
            Assert.Equal("S", Entorno.Ejecutar("no3001", "SELECT trbloqueado FROM trabajador WHERE trnumss = 'SS60003'").Rows(0)(0))
            Assert.Equal(1, f.DataGridViewInci.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub DevolverUniformeMarcaLaPrendaDevuelta()
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO UNIFORMES (IDENTREGA, PRENDA, numss, empresa, FECHAENTREGA) VALUES ('P6U1', 'CHAQUETA', 'SS60004', 'ETT', GETDATE())")
        NumSS = "SS60004" : EMPRESA = "ETT" : NOMBREACCESO = "admin"
        Using f As New DevolverUniforme
            f.Show()
            Assert.Equal(1, f.DataGridView1.Rows.Count)
            f.DataGridView1.CurrentCell = f.DataGridView1.Rows(0).Cells(0)
            ' Mono's message box buttons carry no DialogResult: press "Yes" to confirm, then "No" to printing.
            Dim respuestas As New Queue(Of String)({"yes", "no"})
            Dim cambio As New Timer With {.Interval = 10}
            AddHandler cambio.Tick, Sub()
                                        Dim caja = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(c) c.GetType().Name = "MessageBoxForm")
                                        If caja Is Nothing Then Exit Sub
                                        Dim botones = caja.Controls.OfType(Of Button).ToList()
                                        Dim boton = botones.FirstOrDefault(Function(b) respuestas.Count > 0 AndAlso b.Text.Replace("&", "").ToLower().Replace("sí", "yes") = respuestas.Peek())
                                        If boton Is Nothing Then caja.Close() : Exit Sub
                                        respuestas.Dequeue()
                                        boton.PerformClick()
                                    End Sub
            cambio.Start()
            GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.DataGridView1, {New DataGridViewCellEventArgs(9, 0)})
            cambio.Stop()
            Dim r = Entorno.Ejecutar("PRIVAVIA", "SELECT DEVOLUCIONTRAJE, DEVUELTOA FROM UNIFORMES WHERE IDENTREGA = 'P6U1'")
            Assert.Equal("S", r.Rows(0)(0))
            Assert.Equal("admin", r.Rows(0)(1))
        End Using
    End Sub

    <Fact>
    Public Sub NotasBuscaPorTextoEntreLasDelUsuario()
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO NOTAS (Id, IDUSUARIO, NOTA, cliente, FECHANOTA, descartada) VALUES (6001, '1', 'llamar P6NOTA', 'HOTEL', DATEADD(day, -1, GETDATE()), 'N'), (6002, '1', 'otra cosa', 'HOTEL', GETDATE(), 'N'), (6003, '2', 'ajena P6NOTA', 'HOTEL', GETDATE(), 'N')")
        Using f As New Notas
            f.Show()
            f.DateTimePicker1.Value = Today.AddDays(-7)
            f.TextBox2.Text = "P6NOTA"
            f.Button1.PerformClick()
            Assert.Equal(1, f.DataGridView1.Rows.Count)
            Assert.Equal("llamar P6NOTA", f.DataGridView1.Rows(0).Cells("NOTA").Value)
        End Using
    End Sub
    <Fact>
    Public Sub VerImagenAGMuestraLaImagenDeLaTarea()
        Dim png As New IO.MemoryStream
        Call New Drawing.Bitmap(3, 2).Save(png, Drawing.Imaging.ImageFormat.Png)
        Entorno.Ejecutar("PRIVAVIA", "INSERT INTO AGENDA2 (AG2IDTIPO, agimagen) VALUES (99, @img)", "@img", png.ToArray())
        IDParaImagenAg = CStr(Entorno.Ejecutar("PRIVAVIA", "SELECT MAX(AG2ID) FROM AGENDA2 WHERE AG2IDTIPO = 99").Rows(0)(0))
        Using f As New VerImagenAG
            f.Show()
            Assert.Equal(3, f.PictureBoxverimgag.BackgroundImage.Width)
        End Using
    End Sub
End Class
