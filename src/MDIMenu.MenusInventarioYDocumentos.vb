' Each menu handler opens one screen as a borderless child form that fills PanelContenedor, unless
' VerFormAbierto reports that a screen with the same name is already open. When it opens a screen,
' it also adds a button to FlowLayoutbotones captioned with the screen's text, so the user can
' bring that screen forward or right-click to close it. BotonArriba, menuboton and NomForm are
' fields shared by every handler and overwritten on each open. Each button's handlers capture the
' local form instead, so they stay tied to their own screen. The steps run in a fixed order: the
' form is made non-top-level before it joins the panel, and on the strip the close handler is
' attached before cierrame.
Imports BelteLio.CompartidosDocumentos
Imports System.Data.SqlClient
Imports Microsoft.ReportingServices.RdlExpressions.ExpressionHostObjectModel

Partial Public Class MDIMenu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens Inventario inside PanelContenedor with a close button along the top. The other menu
    ''' handlers repeat these steps.
    ''' </summary>
    Private Sub VerInventarioToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles VerInventarioToolStripMenuItem.Click
        ' The instance is built before the duplicate check, so its constructor runs even when the
        ' screen is already open and only the message is shown.
        Dim formulario As New Inventario
        ' The string checked here must stay the same as the button Name set below and the form's
        ' class name. If they drift apart, the duplicate check no longer matches this screen.
        If VerFormAbierto("Inventario") = True Then
            ' Nothing is added to PanelContenedor or FlowLayoutbotones in this branch, so the
            ' screen already open and its button stay exactly as they were, and the new instance
            ' is simply left unused.
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            ' This sets the cursor of MDIMenu itself, so the wait cursor shows over the whole main
            ' window while the child form loads. It is put back only at the end of this branch.
            Cursor = Cursors.WaitCursor
            ' Must be set before the form is added to PanelContenedor, because Windows Forms
            ' throws when a top-level form is added to another control's Controls collection.
            formulario.TopLevel = False
            ' With Dock Fill and no border, the screen fills the panel with no title bar of its
            ' own. The top button and its strip are then the only way to reach or close it.
            formulario.Dock = DockStyle.Fill
            formulario.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            formulario.TopMost = True
            ' PanelContenedor holds every open screen at once, stacked on top of each other.
            ' Because each one fills the panel, only the front one in z-order can be seen.
            PanelContenedor.Controls.Add(formulario)
            ' BringToFront after Show puts this screen above any screens already open in the
            ' panel.
            formulario.Show()
            formulario.BringToFront()
            ' Inventario.Text reads the Visual Basic default instance of the form, created on
            ' first use, not the formulario instance shown above. The caption therefore comes from
            ' that instance.
            NomForm = Inventario.Text
            ' The field now points at a fresh button. Buttons made by earlier opens stay in
            ' FlowLayoutbotones and keep working through their own handlers. Only the field's
            ' reference moves on.
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            ' AutoSize makes the button grow to fit this caption, so long screen titles widen the
            ' strip of buttons rather than being cut off.
            BotonArriba.Text = NomForm
            ' Same name as the string passed to VerFormAbierto.
            BotonArriba.Name = "Inventario"
            ' Setting Parent already places the button in FlowLayoutbotones, before the
            ' Controls.Add call below.
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            ' Each screen gets its own strip. Strips from earlier opens stay attached to their own
            ' buttons even after this field is overwritten.
            menuboton = New ContextMenuStrip()
            ' The ToolStripItem returned by Items.Add is not kept, because the close action is
            ' wired to the strip's Click event rather than to this item.
            menuboton.Items.Add("Cerrar formulario")
            ' Assigning the strip here makes it appear when the button is right-clicked. A left
            ' click only fires the BringToFront handler attached below.
            BotonArriba.ContextMenuStrip = menuboton
            ' The strip is named after the form. cierrame, wired below, receives the strip as
            ' sender.
            menuboton.Name = formulario.Name
            ' The button was already parented to FlowLayoutbotones above, so this call adds no
            ' second copy. The flow order of the buttons follows the order in which screens were
            ' opened.
            FlowLayoutbotones.Controls.Add(BotonArriba)
            ' ContextMenuStrip.Click fires for a click anywhere on the strip. Here that is only
            ' the single "Cerrar formulario" entry. Handlers run in the order added, so the form
            ' closes before cierrame runs.
            AddHandler menuboton.Click, Sub() formulario.Close()
            ' The lambda captures this call's formulario, so each button always brings its own
            ' screen forward even after the fields are overwritten.
            AddHandler BotonArriba.Click, Sub() formulario.BringToFront()
            ' cierrame is attached through AddressOf, so its parameters must fit the EventHandler
            ' signature (sender As Object, e As EventArgs) that Click expects.
            AddHandler menuboton.Click, AddressOf cierrame
            ' Not restored if any step above throws.
            Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Same steps as the inventory screen, for verchecklist. The checked string, button Name and
    ''' class must stay in step.
    ''' </summary>
    Private Sub VerChecklistToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles VerChecklistToolStripMenuItem.Click
        ' The class name is all lower case. The strings on the VerFormAbierto call and on
        ' BotonArriba.Name below must match that exact spelling.
        Dim formulario As New verchecklist
        If VerFormAbierto("verchecklist") = True Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            formulario.TopLevel = False
            formulario.Dock = DockStyle.Fill
            formulario.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            formulario.TopMost = True
            PanelContenedor.Controls.Add(formulario)
            formulario.Show()
            formulario.BringToFront()
            ' As in the inventory handler, this reads the default instance of verchecklist rather
            ' than formulario, so that default instance is created the first time this runs.
            NomForm = verchecklist.Text
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "verchecklist"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip()
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            ' The strip's name comes from the new instance's own Name property, not from the
            ' literal given to the button, so the two names are set independently.
            menuboton.Name = formulario.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            AddHandler menuboton.Click, Sub() formulario.Close()
            AddHandler BotonArriba.Click, Sub() formulario.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame
            Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Same steps, for Auditoria. It is opened from the item named ListadosToolStripMenuItem1.
    ''' </summary>
    Private Sub ListadosToolStripMenuItem1_Click(sender As Object, e As System.EventArgs) Handles ListadosToolStripMenuItem1.Click
        ' The handler's name gives no hint of the screen it opens. Searching for the class
        ' Auditoria is the reliable way to find where that screen is launched.
        Dim formulario As New Auditoria
        If VerFormAbierto("Auditoria") = True Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            formulario.TopLevel = False
            formulario.Dock = DockStyle.Fill
            formulario.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            formulario.TopMost = True
            PanelContenedor.Controls.Add(formulario)
            formulario.Show()
            formulario.BringToFront()
            ' The button caption is whatever Text the Auditoria default instance holds at this
            ' moment, not a fixed string here.
            NomForm = Auditoria.Text
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "Auditoria"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip()
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = formulario.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            AddHandler menuboton.Click, Sub() formulario.Close()
            AddHandler BotonArriba.Click, Sub() formulario.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame
            Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Same steps, for DocumentoLibre.
    ''' </summary>
    Private Sub EnvioDocumentoLibreToolStripMenuItem1_Click(sender As Object, e As System.EventArgs) Handles EnvioDocumentoLibreToolStripMenuItem1.Click
        ' This follows the same order as the other handlers: construct, check by name, then either
        ' warn or embed and add the button.
        Dim formulario As New DocumentoLibre
        If VerFormAbierto("DocumentoLibre") = True Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            formulario.TopLevel = False
            formulario.Dock = DockStyle.Fill
            formulario.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            formulario.TopMost = True
            PanelContenedor.Controls.Add(formulario)
            formulario.Show()
            formulario.BringToFront()
            ' If DocumentoLibre's Text were changed at run time on the default instance, later
            ' buttons would pick up the changed caption, because it is read here each time.
            NomForm = DocumentoLibre.Text
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "DocumentoLibre"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip()
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = formulario.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            AddHandler menuboton.Click, Sub() formulario.Close()
            AddHandler BotonArriba.Click, Sub() formulario.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame
            Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Same steps, for VerDocumentosNet4, the screen of sent documents.
    ''' </summary>
    Private Sub VerDocumentosEnviadosToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles VerDocumentosEnviadosToolStripMenuItem.Click
        Dim formulario As New VerDocumentosNet4
        ' The literal must keep the Net4 suffix of the class name. A shorter string would not
        ' match the button Name set below.
        If VerFormAbierto("VerDocumentosNet4") = True Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            formulario.TopLevel = False
            formulario.Dock = DockStyle.Fill
            formulario.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            formulario.TopMost = True
            PanelContenedor.Controls.Add(formulario)
            formulario.Show()
            formulario.BringToFront()
            NomForm = VerDocumentosNet4.Text
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            ' The button Name is the key used by the duplicate check, so renaming it without the
            ' string above would allow this screen to open twice.
            BotonArriba.Name = "VerDocumentosNet4"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip()
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = formulario.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            AddHandler menuboton.Click, Sub() formulario.Close()
            AddHandler BotonArriba.Click, Sub() formulario.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame
            Cursor = Cursors.Default
        End If
    End Sub
    Private Sub PendientesFirmaConContratoToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles PendientesFirmaConContratoToolStripMenuItem.Click
        Dim formulario As New PendienteDeFIrma
        If VerFormAbierto("PendienteDeFIrma") = True Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            formulario.TopLevel = False
            formulario.Dock = DockStyle.Fill
            formulario.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            formulario.TopMost = True
            PanelContenedor.Controls.Add(formulario)
            formulario.Show()
            formulario.BringToFront()
            ' The caption is read from the PendienteDeFIrma default instance, so this screen's
            ' button shows that instance's Text.
            NomForm = PendienteDeFIrma.Text
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "PendienteDeFIrma"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip()
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = formulario.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            AddHandler menuboton.Click, Sub() formulario.Close()
            AddHandler BotonArriba.Click, Sub() formulario.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame
            Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Same steps, for PendienteDeFirmaOtros. This string differs from PendienteDeFIrma only in
    ''' case and suffix, so the two screens are kept apart by these exact names.
    ''' </summary>
    Private Sub PendienteDeFirmaOtrosDocumentosToolStripMenuItem1_Click(sender As Object, e As System.EventArgs) Handles PendienteDeFirmaOtrosDocumentosToolStripMenuItem1.Click
        ' This class and PendienteDeFIrma differ in more than case. Keeping each literal identical
        ' to its own class keeps both screens apart in the duplicate check.
        Dim formulario As New PendienteDeFirmaOtros
        If VerFormAbierto("PendienteDeFirmaOtros") = True Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            formulario.TopLevel = False
            formulario.Dock = DockStyle.Fill
            formulario.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            formulario.TopMost = True
            PanelContenedor.Controls.Add(formulario)
            formulario.Show()
            formulario.BringToFront()
            NomForm = PendienteDeFirmaOtros.Text
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            ' Must stay identical to the string passed to VerFormAbierto above, or this screen
            ' could be opened twice.
            BotonArriba.Name = "PendienteDeFirmaOtros"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip()
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = formulario.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            AddHandler menuboton.Click, Sub() formulario.Close()
            AddHandler BotonArriba.Click, Sub() formulario.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame
            Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Same steps, for PuntearFacturacion.
    ''' </summary>
    Private Sub PunteoFacturaciónToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles PunteoFacturaciónToolStripMenuItem.Click
        ' The menu item's name carries an accented character, but the class and the string below
        ' do not. Only the unaccented class name matters for the duplicate check.
        Dim formulario As New PuntearFacturacion
        If VerFormAbierto("PuntearFacturacion") = True Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            formulario.TopLevel = False
            formulario.Dock = DockStyle.Fill
            formulario.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            formulario.TopMost = True
            PanelContenedor.Controls.Add(formulario)
            formulario.Show()
            formulario.BringToFront()
            ' Reads Text from the PuntearFacturacion default instance, not from formulario, as
            ' every handler here does.
            NomForm = PuntearFacturacion.Text
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "PuntearFacturacion"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip()
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = formulario.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            AddHandler menuboton.Click, Sub() formulario.Close()
            AddHandler BotonArriba.Click, Sub() formulario.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame
            Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Same steps, for ControlCambioContrato.
    ''' </summary>
    Private Sub CambioContratoEnSGToolStripMenuItem1_Click(sender As Object, e As System.EventArgs) Handles CambioContratoEnSGToolStripMenuItem1.Click
        ' The menu item's name mentions SG, but the screen opened is ControlCambioContrato. The
        ' string below and the button Name follow the class.
        Dim formulario As New ControlCambioContrato
        If VerFormAbierto("ControlCambioContrato") = True Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            formulario.TopLevel = False
            formulario.Dock = DockStyle.Fill
            formulario.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            formulario.TopMost = True
            PanelContenedor.Controls.Add(formulario)
            formulario.Show()
            formulario.BringToFront()
            NomForm = ControlCambioContrato.Text
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "ControlCambioContrato"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip()
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            ' cierrame receives this strip as sender. The strip's Name is therefore the form's
            ' Name rather than the button's literal.
            menuboton.Name = formulario.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            AddHandler menuboton.Click, Sub() formulario.Close()
            AddHandler BotonArriba.Click, Sub() formulario.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame
            Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Same steps, for CuadranteCursosPRL.
    ''' </summary>
    Private Sub CuadranteCursosToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles CuadranteCursosToolStripMenuItem.Click
        ' Same embedding steps as the other handlers. The PRL suffix must be kept in both the
        ' checked string and the button Name.
        Dim formulario As New CuadranteCursosPRL
        If VerFormAbierto("CuadranteCursosPRL") = True Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            formulario.TopLevel = False
            formulario.Dock = DockStyle.Fill
            formulario.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            formulario.TopMost = True
            PanelContenedor.Controls.Add(formulario)
            formulario.Show()
            formulario.BringToFront()
            NomForm = CuadranteCursosPRL.Text
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "CuadranteCursosPRL"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip()
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            ' Set before the handlers are attached, so the name is already in place whenever
            ' cierrame later runs for this strip.
            menuboton.Name = formulario.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            AddHandler menuboton.Click, Sub() formulario.Close()
            AddHandler BotonArriba.Click, Sub() formulario.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame
            Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Same steps, for ControlPlantillas.
    ''' </summary>
    Private Sub ControlPlantillasDocLibreToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles ControlPlantillasDocLibreToolStripMenuItem.Click
        ' The menu item's name refers to free-document templates, but the screen is
        ' ControlPlantillas. Only the class name is used for matching.
        Dim formulario As New ControlPlantillas
        If VerFormAbierto("ControlPlantillas") = True Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            formulario.TopLevel = False
            formulario.Dock = DockStyle.Fill
            formulario.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            formulario.TopMost = True
            PanelContenedor.Controls.Add(formulario)
            formulario.Show()
            formulario.BringToFront()
            ' The caption comes from the ControlPlantillas default instance, as in the other
            ' handlers.
            NomForm = ControlPlantillas.Text
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "ControlPlantillas"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip()
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = formulario.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            AddHandler menuboton.Click, Sub() formulario.Close()
            AddHandler BotonArriba.Click, Sub() formulario.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame
            Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Same steps, for EnviarDocumentoWord.
    ''' </summary>
    Private Sub EnviarDocumentoWordToolStripMenuItem1_Click(sender As Object, e As System.EventArgs) Handles EnviarDocumentoWordToolStripMenuItem1.Click
        ' Handles the item whose name ends in 1. The screen is EnviarDocumentoWord, and that class
        ' name is also the key used below.
        Dim formulario As New EnviarDocumentoWord
        If VerFormAbierto("EnviarDocumentoWord") = True Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            formulario.TopLevel = False
            formulario.Dock = DockStyle.Fill
            formulario.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            formulario.TopMost = True
            PanelContenedor.Controls.Add(formulario)
            formulario.Show()
            formulario.BringToFront()
            NomForm = EnviarDocumentoWord.Text
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "EnviarDocumentoWord"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip()
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = formulario.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            ' This lambda holds a reference to formulario for as long as the strip exists, so
            ' choosing the strip entry closes this exact instance.
            AddHandler menuboton.Click, Sub() formulario.Close()
            AddHandler BotonArriba.Click, Sub() formulario.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Same steps, for QuitarPrimas.
    ''' </summary>
    Private Sub QuitarPrimasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles QuitarPrimasToolStripMenuItem.Click
        ' This handler and the ones after it declare e As EventArgs instead of System.EventArgs.
        ' Both name the same type, so they wire up the same way.
        Dim formulario As New QuitarPrimas
        If VerFormAbierto("QuitarPrimas") = True Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            formulario.TopLevel = False
            formulario.Dock = DockStyle.Fill
            formulario.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            formulario.TopMost = True
            PanelContenedor.Controls.Add(formulario)
            formulario.Show()
            formulario.BringToFront()
            ' Reads the QuitarPrimas default instance's Text for the caption, not the shown
            ' formulario.
            NomForm = QuitarPrimas.Text
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "QuitarPrimas"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip()
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = formulario.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            AddHandler menuboton.Click, Sub() formulario.Close()
            AddHandler BotonArriba.Click, Sub() formulario.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Same steps, for EnviadoDiplomas.
    ''' </summary>
    Private Sub CrearDiplomasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CrearDiplomasToolStripMenuItem.Click
        ' The menu item is named for creating diplomas, but the class is EnviadoDiplomas. The
        ' checked string and button Name must follow the class.
        Dim formulario As New EnviadoDiplomas
        If VerFormAbierto("EnviadoDiplomas") = True Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            formulario.TopLevel = False
            formulario.Dock = DockStyle.Fill
            formulario.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            formulario.TopMost = True
            PanelContenedor.Controls.Add(formulario)
            formulario.Show()
            formulario.BringToFront()
            NomForm = EnviadoDiplomas.Text
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "EnviadoDiplomas"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip()
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = formulario.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            ' Attached before cierrame, so choosing the strip entry closes EnviadoDiplomas first
            ' and only then runs cierrame.
            AddHandler menuboton.Click, Sub() formulario.Close()
            AddHandler BotonArriba.Click, Sub() formulario.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Same steps, for EnviarSMS.
    ''' </summary>
    Private Sub MandarSMSToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MandarSMSToolStripMenuItem.Click
        ' Last handler, same steps for EnviarSMS. Any change to the shared steps must be repeated
        ' in every handler, since none of them calls a common routine.
        Dim formulario As New EnviarSMS
        If VerFormAbierto("EnviarSMS") = True Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            formulario.TopLevel = False
            formulario.Dock = DockStyle.Fill
            formulario.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            formulario.TopMost = True
            PanelContenedor.Controls.Add(formulario)
            formulario.Show()
            formulario.BringToFront()
            NomForm = EnviarSMS.Text
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "EnviarSMS"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip()
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = formulario.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            AddHandler menuboton.Click, Sub() formulario.Close()
            AddHandler BotonArriba.Click, Sub() formulario.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame
            ' As in every handler, the cursor goes back to normal only when all steps above finish
            ' without throwing.
            Cursor = Cursors.Default
        End If
    End Sub
End Class
