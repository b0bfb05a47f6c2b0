' Opens fifteen kinds of working screens inside the main window instead of as separate windows.
' Each menu handler builds a new instance of one form type and, when VerFormAbierto reports that
' type's name as already open, only shows a message. Otherwise it embeds the form full-size in
' PanelContenedor and adds a tab button to FlowLayoutbotones that brings that form back to the
' front. The button carries a right-click strip whose click closes the form and then calls
' cierrame. The handlers overwrite the shared fields NomForm, BotonArriba and menuboton on every
' open, while the event lambdas capture the local form, so each button and strip keeps acting on
' its own form.
Partial Public Class MDIMenu
    Inherits System.Windows.Forms.Form

#Region "Botones Menu"
    ''' <summary>
    ''' Opens Cuadrantecliente from either of two menu items. Every handler below repeats these
    ''' steps with only the form type and the name literal changed, so a change to how screens are
    ''' embedded or closed has to be made in each of them.
    ''' </summary>
    Private Sub ETTToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ETTToolStripMenuItem1.Click, CuadranteETTToolStripMenuItem1.Click
        ' The instance is constructed before the duplicate check. When the screen is already open,
        ' this object is still built, running its constructor, and is then dropped without being
        ' shown or added anywhere.
        Dim NuevoFormulario As New Cuadrantecliente
        ' The same literal goes to VerFormAbierto and becomes the tab button's Name at the end of
        ' this branch, so renaming the form class means updating both.
        If VerFormAbierto("Cuadrantecliente") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            ' Since the handler is an instance member, this sets the main form's cursor. It covers
            ' the Show call below, where the embedded form's load handling runs.
            Cursor = Cursors.WaitCursor
            ' A form has to stop being top-level before it can go into another control's Controls
            ' collection. WinForms throws when a top-level form is added as a child, so this
            ' assignment must come before PanelContenedor.Controls.Add.
            NuevoFormulario.TopLevel = False
            ' Fill makes the embedded form follow PanelContenedor's size whenever the main window
            ' is resized.
            NuevoFormulario.Dock = DockStyle.Fill
            ' Without a border or caption bar, the child reads as part of the main window, and the
            ' tab button becomes its only handle for switching and closing.
            NuevoFormulario.FormBorderStyle = FormBorderStyle.None
            NuevoFormulario.TopMost = True
            ' From here the form is a child of PanelContenedor, laid out and clipped by it.
            ' Several embedded screens can sit in the panel at once, stacked by z-order.
            PanelContenedor.Controls.Add(NuevoFormulario)
            NuevoFormulario.Show()
            ' Moving to the top of the panel's z-order puts the new screen over any screen already
            ' open. The tab button's click handler uses the same call to switch back later.
            NuevoFormulario.BringToFront()
            ' Cuadrantecliente here is VB's default instance of the form class, not
            ' NuevoFormulario, and naming it creates that instance if none exists yet. The caption
            ' is therefore the designer-set title, not any text the new instance sets while
            ' loading.
            NomForm = Cuadrantecliente.Text
            ' BotonArriba is a shared field. After this handler returns it points only at the
            ' newest tab button, so code that reads it later cannot reach buttons made by earlier
            ' opens.
            BotonArriba = New Button()
            ' AutoSize widens the button to fit its caption, so long titles still show in full in
            ' the tab row.
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "Cuadrantecliente"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            ' A new strip is made per button so that each strip's close action is tied only to its
            ' own form.
            menuboton = New ContextMenuStrip
            ' The item text is just a label. The close logic hangs on the strip's own Click event
            ' below, not on this item's Click.
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            ' The strip carries the embedded form's Name, so a handler that receives the strip as
            ' sender, such as cierrame, can read which form it was made for.
            menuboton.Name = NuevoFormulario.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            ' The lambda captures the local NuevoFormulario, not a field. Each strip therefore
            ' still closes the form it was created with after later opens have replaced menuboton
            ' and BotonArriba.
            AddHandler menuboton.Click, Sub() NuevoFormulario.Close()
            ' Clicking a tab raises its own form above whichever screen is currently on top in
            ' PanelContenedor.
            AddHandler BotonArriba.Click, Sub() NuevoFormulario.BringToFront()
            ' Handlers on one event run in the order they were added, so cierrame runs after the
            ' lambda above has already closed the form. Keep this line after that one if cierrame
            ' relies on the form being closed first.
            AddHandler menuboton.Click, AddressOf cierrame
            ' This is reached only on the opening path. The already-open branch never changed the
            ' cursor, so it has nothing to restore.
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Opens BaseContactos. Its tab and close strip are independent of any other screen already
    ''' embedded.
    ''' </summary>
    Private Sub BaseClientesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BaseClientesToolStripMenuItem.Click
        Dim NuevoFormulario As New BaseContactos
        ' With BaseContactos already open, the user only gets an information box. The existing
        ' screen is not brought forward, so it may stay hidden behind another embedded form.
        If VerFormAbierto("BaseContactos") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            NuevoFormulario.TopLevel = False
            NuevoFormulario.Dock = DockStyle.Fill
            NuevoFormulario.FormBorderStyle = FormBorderStyle.None
            NuevoFormulario.TopMost = True
            ' Adding to the panel before Show makes the form appear inside PanelContenedor.
            ' Calling Show first would briefly give it no parent.
            PanelContenedor.Controls.Add(NuevoFormulario)
            NuevoFormulario.Show()
            NuevoFormulario.BringToFront()
            ' Reading BaseContactos.Text uses the default instance, so if NuevoFormulario changes
            ' its own Text at runtime, this tab caption will not follow it.
            NomForm = BaseContactos.Text
            BotonArriba = New Button()
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "BaseContactos"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            ' The strip's Name comes from the form instance, while the button's Name below comes
            ' from the literal. The two match only while the designer Name equals the class name.
            menuboton.Name = NuevoFormulario.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            AddHandler menuboton.Click, Sub() NuevoFormulario.Close()
            AddHandler BotonArriba.Click, Sub() NuevoFormulario.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Two menu items lead here. Both go through the same single-instance check, so picking either
    ''' one while GestionDisponibilidad is open only shows the message.
    ''' </summary>
    Private Sub GestiónDiaponibilidadToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GestiónDiaponibilidadToolStripMenuItem.Click, DisponibilidadToolStripMenuItem.Click
        Dim NuevoFormulario As New GestionDisponibilidad
        If VerFormAbierto("GestionDisponibilidad") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            NuevoFormulario.TopLevel = False
            NuevoFormulario.Dock = DockStyle.Fill
            NuevoFormulario.FormBorderStyle = FormBorderStyle.None
            ' TopMost is set for every screen. Z-order among embedded forms is actually managed by
            ' the BringToFront calls.
            NuevoFormulario.TopMost = True
            PanelContenedor.Controls.Add(NuevoFormulario)
            NuevoFormulario.Show()
            NuevoFormulario.BringToFront()
            NomForm = GestionDisponibilidad.Text
            BotonArriba = New Button()
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "GestionDisponibilidad"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = NuevoFormulario.Name
            ' The button was already parented to FlowLayoutbotones by the Parent assignment above.
            ' Tabs appear in the row in the order screens are opened.
            FlowLayoutbotones.Controls.Add(BotonArriba)
            AddHandler menuboton.Click, Sub() NuevoFormulario.Close()
            AddHandler BotonArriba.Click, Sub() NuevoFormulario.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Opens unirtramossiltra. The class name is used exactly as written in the check, the
    ''' default-instance caption and the tab name.
    ''' </summary>
    Private Sub UnirTramosDeSiltraToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UnirTramosDeSiltraToolStripMenuItem.Click
        Dim NuevoFormulario As New unirtramossiltra
        If VerFormAbierto("unirtramossiltra") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            NuevoFormulario.TopLevel = False
            NuevoFormulario.Dock = DockStyle.Fill
            NuevoFormulario.FormBorderStyle = FormBorderStyle.None
            NuevoFormulario.TopMost = True
            PanelContenedor.Controls.Add(NuevoFormulario)
            NuevoFormulario.Show()
            NuevoFormulario.BringToFront()
            ' With an empty designer title, the tab button still appears and is still clickable,
            ' but shows no text.
            NomForm = unirtramossiltra.Text
            BotonArriba = New Button()
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "unirtramossiltra"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = NuevoFormulario.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            AddHandler menuboton.Click, Sub() NuevoFormulario.Close()
            AddHandler BotonArriba.Click, Sub() NuevoFormulario.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Opens BuscarTrabajadorMensual. A second request while it is open stops at the message box
    ''' and leaves the existing instance and its tab as they are.
    ''' </summary>
    Private Sub BuscarTrabajadoresConMensualesOFijosdiscontinuosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BuscarTrabajadoresConMensualesOFijosdiscontinuosToolStripMenuItem.Click
        Dim NuevoFormulario As New BuscarTrabajadorMensual
        If VerFormAbierto("BuscarTrabajadorMensual") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            NuevoFormulario.TopLevel = False
            NuevoFormulario.Dock = DockStyle.Fill
            NuevoFormulario.FormBorderStyle = FormBorderStyle.None
            NuevoFormulario.TopMost = True
            PanelContenedor.Controls.Add(NuevoFormulario)
            NuevoFormulario.Show()
            NuevoFormulario.BringToFront()
            ' The tab text is fixed when the tab is created. A later change to the form title does
            ' not update this button.
            NomForm = BuscarTrabajadorMensual.Text
            BotonArriba = New Button()
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "BuscarTrabajadorMensual"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = NuevoFormulario.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            AddHandler menuboton.Click, Sub() NuevoFormulario.Close()
            AddHandler BotonArriba.Click, Sub() NuevoFormulario.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Opens HacerPeticionesFD in the panel, with its own tab button and close strip.
    ''' </summary>
    Private Sub PeticionesFDToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PeticionesFDToolStripMenuItem.Click
        Dim NuevoFormulario As New HacerPeticionesFD
        If VerFormAbierto("HacerPeticionesFD") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            NuevoFormulario.TopLevel = False
            NuevoFormulario.Dock = DockStyle.Fill
            NuevoFormulario.FormBorderStyle = FormBorderStyle.None
            NuevoFormulario.TopMost = True
            PanelContenedor.Controls.Add(NuevoFormulario)
            ' Show here runs the form's load handling inside the panel, which is why the wait
            ' cursor is set before it.
            NuevoFormulario.Show()
            NuevoFormulario.BringToFront()
            NomForm = HacerPeticionesFD.Text
            BotonArriba = New Button()
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "HacerPeticionesFD"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = NuevoFormulario.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            ' Every right-click strip built by these handlers closes only the form it was created
            ' with, because each lambda holds its own local variable.
            AddHandler menuboton.Click, Sub() NuevoFormulario.Close()
            AddHandler BotonArriba.Click, Sub() NuevoFormulario.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Opens Controlinactividades. The literal checked must stay in step with the class name used
    ''' for the caption.
    ''' </summary>
    Private Sub InactividadToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InactividadToolStripMenuItem.Click
        Dim NuevoFormulario As New Controlinactividades
        If VerFormAbierto("Controlinactividades") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            NuevoFormulario.TopLevel = False
            NuevoFormulario.Dock = DockStyle.Fill
            NuevoFormulario.FormBorderStyle = FormBorderStyle.None
            NuevoFormulario.TopMost = True
            PanelContenedor.Controls.Add(NuevoFormulario)
            NuevoFormulario.Show()
            NuevoFormulario.BringToFront()
            ' The default instance of Controlinactividades is a separate object from the one
            ' shown. Only its Text is read here.
            NomForm = Controlinactividades.Text
            BotonArriba = New Button()
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "Controlinactividades"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = NuevoFormulario.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            AddHandler menuboton.Click, Sub() NuevoFormulario.Close()
            AddHandler BotonArriba.Click, Sub() NuevoFormulario.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Opens Inactividad, built separately from the Controlinactividades screen. Both can be
    ''' embedded at the same time because their check names differ.
    ''' </summary>
    Private Sub AñadirInactividadToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AñadirInactividadToolStripMenuItem.Click
        Dim NuevoFormulario As New Inactividad
        If VerFormAbierto("Inactividad") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            NuevoFormulario.TopLevel = False
            NuevoFormulario.Dock = DockStyle.Fill
            NuevoFormulario.FormBorderStyle = FormBorderStyle.None
            NuevoFormulario.TopMost = True
            PanelContenedor.Controls.Add(NuevoFormulario)
            NuevoFormulario.Show()
            NuevoFormulario.BringToFront()
            ' Inactividad on this line names the form class's default instance, not the local
            ' NuevoFormulario.
            NomForm = Inactividad.Text
            BotonArriba = New Button()
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "Inactividad"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = NuevoFormulario.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            AddHandler menuboton.Click, Sub() NuevoFormulario.Close()
            AddHandler BotonArriba.Click, Sub() NuevoFormulario.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Opens AnexoFD through the same embed, tab and close-strip sequence.
    ''' </summary>
    Private Sub AñadirAnexoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AñadirAnexoToolStripMenuItem.Click
        Dim NuevoFormulario As New AnexoFD
        If VerFormAbierto("AnexoFD") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            NuevoFormulario.TopLevel = False
            NuevoFormulario.Dock = DockStyle.Fill
            NuevoFormulario.FormBorderStyle = FormBorderStyle.None
            NuevoFormulario.TopMost = True
            PanelContenedor.Controls.Add(NuevoFormulario)
            ' The embedded form becomes visible only after the panel owns it. Its border was
            ' already removed, so it appears without window chrome.
            NuevoFormulario.Show()
            NuevoFormulario.BringToFront()
            NomForm = AnexoFD.Text
            BotonArriba = New Button()
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "AnexoFD"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = NuevoFormulario.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            AddHandler menuboton.Click, Sub() NuevoFormulario.Close()
            AddHandler BotonArriba.Click, Sub() NuevoFormulario.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Opens PendientesFirmaPRL. Single-instance rules apply per class name, so this screen can sit
    ''' alongside any of the others.
    ''' </summary>
    Private Sub PRLToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PRLToolStripMenuItem.Click
        Dim NuevoFormulario As New PendientesFirmaPRL
        If VerFormAbierto("PendientesFirmaPRL") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            NuevoFormulario.TopLevel = False
            NuevoFormulario.Dock = DockStyle.Fill
            NuevoFormulario.FormBorderStyle = FormBorderStyle.None
            NuevoFormulario.TopMost = True
            PanelContenedor.Controls.Add(NuevoFormulario)
            NuevoFormulario.Show()
            NuevoFormulario.BringToFront()
            NomForm = PendientesFirmaPRL.Text
            BotonArriba = New Button()
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            ' This literal is also the string given to VerFormAbierto, so the tab's Name and the
            ' open-check key stay the same.
            BotonArriba.Name = "PendientesFirmaPRL"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = NuevoFormulario.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            AddHandler menuboton.Click, Sub() NuevoFormulario.Close()
            AddHandler BotonArriba.Click, Sub() NuevoFormulario.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Opens ControlCandiusu. The menu item name and the form name differ, so the link between them
    ''' exists only in this Handles clause.
    ''' </summary>
    Private Sub ControlUsuariosToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ControlUsuariosToolStripMenuItem2.Click
        Dim NuevoFormulario As New ControlCandiusu
        If VerFormAbierto("ControlCandiusu") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            NuevoFormulario.TopLevel = False
            NuevoFormulario.Dock = DockStyle.Fill
            NuevoFormulario.FormBorderStyle = FormBorderStyle.None
            NuevoFormulario.TopMost = True
            PanelContenedor.Controls.Add(NuevoFormulario)
            NuevoFormulario.Show()
            NuevoFormulario.BringToFront()
            NomForm = ControlCandiusu.Text
            BotonArriba = New Button()
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            ' Like every handler here, the tab button's Name is the class-name literal, which
            ' gives one button name per screen type.
            BotonArriba.Name = "ControlCandiusu"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = NuevoFormulario.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            AddHandler menuboton.Click, Sub() NuevoFormulario.Close()
            AddHandler BotonArriba.Click, Sub() NuevoFormulario.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' The menu item has a generic designer name. This handler is what ties it to
    ''' ordenesServicio200, so renaming the item in the designer must keep the Handles clause in
    ''' step.
    ''' </summary>
    Private Sub ToolStripMenuItem5_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem5.Click
        Dim NuevoFormulario As New ordenesServicio200
        If VerFormAbierto("ordenesServicio200") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            NuevoFormulario.TopLevel = False
            NuevoFormulario.Dock = DockStyle.Fill
            NuevoFormulario.FormBorderStyle = FormBorderStyle.None
            NuevoFormulario.TopMost = True
            PanelContenedor.Controls.Add(NuevoFormulario)
            NuevoFormulario.Show()
            NuevoFormulario.BringToFront()
            ' The caption comes from the default instance of ordenesServicio200, read after
            ' NuevoFormulario is already showing.
            NomForm = ordenesServicio200.Text
            BotonArriba = New Button()
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "ordenesServicio200"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = NuevoFormulario.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            AddHandler menuboton.Click, Sub() NuevoFormulario.Close()
            AddHandler BotonArriba.Click, Sub() NuevoFormulario.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Opens EnvioBajaVoluntaria. The menu item's name has an accent that the class name lacks, and
    ''' only the unaccented class name is used in the check and the tab name.
    ''' </summary>
    Private Sub EnvíoBajaVoluntariaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EnvíoBajaVoluntariaToolStripMenuItem.Click
        Dim NuevoFormulario As New EnvioBajaVoluntaria
        If VerFormAbierto("EnvioBajaVoluntaria") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            NuevoFormulario.TopLevel = False
            NuevoFormulario.Dock = DockStyle.Fill
            NuevoFormulario.FormBorderStyle = FormBorderStyle.None
            NuevoFormulario.TopMost = True
            PanelContenedor.Controls.Add(NuevoFormulario)
            NuevoFormulario.Show()
            NuevoFormulario.BringToFront()
            ' A runtime title change on the shown instance will not reach this tab's caption.
            NomForm = EnvioBajaVoluntaria.Text
            BotonArriba = New Button()
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "EnvioBajaVoluntaria"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = NuevoFormulario.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            AddHandler menuboton.Click, Sub() NuevoFormulario.Close()
            AddHandler BotonArriba.Click, Sub() NuevoFormulario.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Opens DiasTrabajados with the same single-instance check and tab button as the other
    ''' screens.
    ''' </summary>
    Private Sub DiasTrabajadosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DiasTrabajadosToolStripMenuItem.Click
        Dim NuevoFormulario As New DiasTrabajados
        If VerFormAbierto("DiasTrabajados") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            NuevoFormulario.TopLevel = False
            NuevoFormulario.Dock = DockStyle.Fill
            NuevoFormulario.FormBorderStyle = FormBorderStyle.None
            NuevoFormulario.TopMost = True
            PanelContenedor.Controls.Add(NuevoFormulario)
            ' Showing after embedding keeps DiasTrabajados inside PanelContenedor, sized to fill
            ' it.
            NuevoFormulario.Show()
            NuevoFormulario.BringToFront()
            NomForm = DiasTrabajados.Text
            BotonArriba = New Button()
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "DiasTrabajados"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = NuevoFormulario.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            AddHandler menuboton.Click, Sub() NuevoFormulario.Close()
            AddHandler BotonArriba.Click, Sub() NuevoFormulario.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Opens MandarOS. The menu item's name does not match the class name, so this Handles clause
    ''' is the only place linking the two.
    ''' </summary>
    Private Sub OSLorleniaCastillaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OSLorleniaCastillaToolStripMenuItem.Click
        Dim NuevoFormulario As New MandarOS
        If VerFormAbierto("MandarOS") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            NuevoFormulario.TopLevel = False
            NuevoFormulario.Dock = DockStyle.Fill
            NuevoFormulario.FormBorderStyle = FormBorderStyle.None
            NuevoFormulario.TopMost = True
            PanelContenedor.Controls.Add(NuevoFormulario)
            NuevoFormulario.Show()
            NuevoFormulario.BringToFront()
            ' The caption comes from MandarOS's default instance, created on first reference if it
            ' does not already exist.
            NomForm = MandarOS.Text
            BotonArriba = New Button()
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "MandarOS"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = NuevoFormulario.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            AddHandler menuboton.Click, Sub() NuevoFormulario.Close()
            AddHandler BotonArriba.Click, Sub() NuevoFormulario.BringToFront()
            ' Added last, so cierrame runs only after this screen's close lambda has run.
            AddHandler menuboton.Click, AddressOf cierrame
            Cursor = Cursors.Default
        End If
    End Sub
#End Region

End Class
