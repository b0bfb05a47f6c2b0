' Each menu handler creates a new form and passes it with a key string to AbrirEnPanel, which
' embeds it in PanelContenedor and adds a matching button to FlowLayoutbotones. The key is what
' VerFormAbierto is asked about and becomes the button's Name. Clicking a button brings its form
' to the front, and clicking its context strip closes the form and then calls cierrame. Four timer
' handlers each open their own SqlConnection from CadenaConexionPrivavia, run one counting routine
' with it and close it.
Imports System.Data.SqlClient

Partial Public Class MDIMenu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The steps every menu handler repeats: unless VerFormAbierto reports Clave, the form is
    ''' embedded in PanelContenedor, gets a top button with its Text, and a right-click menu
    ''' "Cerrar formulario" that closes it and removes the button through cierrame.
    ''' </summary>
    Private Sub AbrirEnPanel(FormNuevo As Form, Clave As String)
        ' The caller has already constructed FormNuevo before this check, so its constructor runs
        ' even when this branch only shows the message.
        If VerFormAbierto(Clave) Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            ' TopLevel must be False before the form is added to the panel's Controls, because
            ' WinForms rejects a top-level form as a child control.
            FormNuevo.TopLevel = False
            ' Every embedded form fills the whole panel, so only the one most recently brought to
            ' the front is seen and the others stay behind it.
            FormNuevo.Dock = DockStyle.Fill
            FormNuevo.FormBorderStyle = FormBorderStyle.None
            FormNuevo.TopMost = True
            PanelContenedor.Controls.Add(FormNuevo)
            FormNuevo.Show()
            FormNuevo.BringToFront()
            ' NomForm, BotonArriba and menuboton are class fields that each call overwrites. The
            ' handlers below are attached to the objects themselves, so buttons from earlier calls
            ' keep working after the fields move on.
            NomForm = FormNuevo.Text
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = Clave
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            ' The strip takes the form's Name, and the strip is the sender that cierrame receives
            ' when it is clicked.
            menuboton.Name = FormNuevo.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            ' Handlers on the same event run in the order they were added, so the form is closed
            ' before cierrame runs.
            AddHandler menuboton.Click, Sub() FormNuevo.Close()
            ' The lambda captures this call's FormNuevo parameter, not a field, so each button
            ' keeps raising its own form.
            AddHandler BotonArriba.Click, Sub() FormNuevo.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Asks whether to save the changes of a screen that is being closed.
    ''' </summary>
    Private Function QUIERE_GUARDAR() As Boolean
        ' YesNo and Question are added as flags, which equals combining them with Or because they
        ' share no bits. Only Yes returns True.
        Return MsgBox("¿Desea guardar los cambios?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes
    End Function

    ''' <summary>
    ''' Each key is the form's class name written with the same casing, for example "tripocursos". A
    ''' new form needs its own distinct key here.
    ''' </summary>
    Private Sub CambiarBBDDToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CambiarBBDDToolStripMenuItem.Click
        AbrirEnPanel(New CambiarBBDD, "CambiarBBDD")
    End Sub

    ''' <summary>
    ''' This Handles clause lists two menu events, so both items open the same form under the same
    ''' key. VerFormAbierto therefore sees them as one screen.
    ''' </summary>
    Private Sub ControlContratosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ControlContratosToolStripMenuItem.Click, ContratosToolStripMenuItem.Click
        AbrirEnPanel(New ControlContratos, "ControlContratos")
    End Sub

    Private Sub NuevasPeticionesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NuevasPeticionesToolStripMenuItem.Click
        AbrirEnPanel(New NuevaPeticionUsuario, "NuevaPeticionUsuario")
    End Sub

    Private Sub PedalesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PedalesToolStripMenuItem.Click
        AbrirEnPanel(New ControlPedales, "ControlPedales")
    End Sub

    Private Sub ControlDiferenciasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ControlDiferenciasToolStripMenuItem.Click
        AbrirEnPanel(New controlComparacion, "controlComparacion")
    End Sub

    Private Sub ControlFirmaConImagenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ControlFirmaConImagenToolStripMenuItem.Click
        AbrirEnPanel(New verfirmasconimagen, "verfirmasconimagen")
    End Sub

    Private Sub ControlProfesoresToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ControlProfesoresToolStripMenuItem.Click
        AbrirEnPanel(New Profesores, "Profesores")
    End Sub

    Private Sub ControlPromocionesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ControlPromocionesToolStripMenuItem.Click
        AbrirEnPanel(New promociones, "promociones")
    End Sub

    Private Sub ControlTipoCursoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ControlTipoCursoToolStripMenuItem.Click
        AbrirEnPanel(New tripocursos, "tripocursos")
    End Sub

    Private Sub ControlUsuariosSGMEmpresasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ControlUsuariosSGMEmpresasToolStripMenuItem.Click
        AbrirEnPanel(New ControlUsuariosSGM, "ControlUsuariosSGM")
    End Sub

    Private Sub FiltrosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FiltrosToolStripMenuItem.Click
        AbrirEnPanel(New pruebaFiltros, "pruebaFiltros")
    End Sub

    Private Sub GestionarCursoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GestionarCursoToolStripMenuItem.Click
        AbrirEnPanel(New ListadoCursos, "ListadoCursos")
    End Sub

    Private Sub NuevoCursoToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles NuevoCursoToolStripMenuItem1.Click
        AbrirEnPanel(New NuevoCurso, "NuevoCurso")
    End Sub

    Private Sub GestiónParcialidadToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GestiónParcialidadToolStripMenuItem.Click
        AbrirEnPanel(New PonerParcialidad, "PonerParcialidad")
    End Sub

    ''' <summary>
    ''' Both SEPE items share this handler and the key "ControlEnvioSEPE", so whichever is clicked
    ''' second only shows the already-open message.
    ''' </summary>
    Private Sub GestiónSEPEToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GestiónSEPEToolStripMenuItem.Click, MandarRespuestraSEPEToolStripMenuItem.Click
        AbrirEnPanel(New ControlEnvioSEPE, "ControlEnvioSEPE")
    End Sub

    Private Sub GestiónPartesGSHToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GestiónPartesGSHToolStripMenuItem.Click
        AbrirEnPanel(New AltasGSH, "AltasGSH")
    End Sub

    Private Sub HistorialPeticionesClienteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistorialPeticionesClienteToolStripMenuItem.Click
        AbrirEnPanel(New HistorialPeticionesCliente, "HistorialPeticionesCliente")
    End Sub

    Private Sub PresenciasSinContratoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PresenciasSinContratoToolStripMenuItem.Click
        AbrirEnPanel(New presenciassincontrato, "presenciassincontrato")
    End Sub

    Private Sub PresenciasSinCubrirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PresenciasSinCubrirToolStripMenuItem.Click
        AbrirEnPanel(New PresenciasSinCubrirPisos, "PresenciasSinCubrirPisos")
    End Sub

    Private Sub PunteoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PunteoToolStripMenuItem.Click
        AbrirEnPanel(New PuntearETT, "PuntearETT")
    End Sub

    Private Sub PunteoEspecial1995204022681000ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PunteoEspecial1995204022681000ToolStripMenuItem.Click
        AbrirEnPanel(New PasarPunteoTTIETT, "PasarPunteoTTIETT")
    End Sub

    Private Sub PunteoToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles PunteoToolStripMenuItem1.Click
        AbrirEnPanel(New PunteoPisosSYDANIA, "PunteoPisosSYDANIA")
    End Sub

    Private Sub LeerPDFToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LeerPDFToolStripMenuItem.Click
        AbrirEnPanel(New LeerPDF, "LeerPDF")
    End Sub

    Private Sub UsuariosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UsuariosToolStripMenuItem.Click
        AbrirEnPanel(New ControlDeUsuarios, "ControlDeUsuarios")
    End Sub

    ''' <summary>
    ''' The timers started in MDIMenu_Load refresh the status-bar counts that Load reads first:
    ''' Timer1 (90 s) the requests, Timer2 (10 min) Pet. Cli and Usuario, Timer3 (30 s) the
    ''' department notes and tasks, Timer4 (10 min) EDUCA and the ratio warnings.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Tick is raised on the UI thread, so the query blocks the window until it returns and two
        ' ticks never overlap. The connection lives only for this one count.
        Dim cn1 = New SqlConnection(CadenaConexionPrivavia)
        cn1.Open()
        ContarPeticiones(cn1)
        cn1.Close()
    End Sub

    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        ' Same open, count and close sequence as Timer1, here feeding ContarComerciales.
        Dim cn1 = New SqlConnection(CadenaConexionPrivavia)
        cn1.Open()
        ContarComerciales(cn1)
        cn1.Close()
    End Sub

    Private Sub Timer3_Tick(sender As Object, e As EventArgs) Handles Timer3.Tick
        ' Same sequence again; Timer3 has the shortest interval, so this connection is opened most
        ' often.
        Dim cn1 = New SqlConnection(CadenaConexionPrivavia)
        cn1.Open()
        ContarNotasYTareas(cn1)
        cn1.Close()
    End Sub

    Private Sub Timer4_Tick(sender As Object, e As EventArgs) Handles Timer4.Tick
        Dim cn1 = New SqlConnection(CadenaConexionPrivavia)
        cn1.Open()
        ' ContarRatios receives an already open connection and must not rely on it after
        ' returning, since it is closed on the next line.
        ContarRatios(cn1)
        cn1.Close()
    End Sub

End Class
