' Click handlers for menu items, status labels and toolstrip entries, each of which embeds one
' child form inside PanelContenedor and adds a button for it to FlowLayoutbotones. Each handler
' follows the same order: create a new instance, pass a fixed key to VerFormAbierto, and show a
' message and stop if that returns True. Otherwise the handler docks the form borderless to fill
' the panel, shows it, and brings it to the front. The new button is captioned from the form
' type's Text and brings its own instance forward, and its ContextMenuStrip's Click closes that
' instance and then calls cierrame. The handlers share the fields NomForm, BotonArriba and
' menuboton, and each handler that opens a form overwrites them, while the closures keep hold of
' their own local form.
Partial Public Class MDIMenu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens ControlClientesObligados as an embedded child of PanelContenedor unless VerFormAbierto
    ''' returns True for the key "ControlClientesObligados".
    ''' </summary>
    Private Sub ClientesObligadosFirmaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClientesObligadosFirmaToolStripMenuItem.Click
        Dim FormCliente As ControlClientesObligados
        ' The instance is built before the check, so if the form is already open this object is
        ' never shown or added to any container.
        FormCliente = New ControlClientesObligados()
        If VerFormAbierto("ControlClientesObligados") Then
            ' In this branch nothing else changes: no button, menu or cursor change is made.
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            ' The wait cursor covers the embedding steps, and the reset at the end is reached only
            ' if every step in between completes without an exception.
            Cursor = Cursors.WaitCursor
            ' TopLevel must be False before the Controls.Add below, because Windows Forms throws
            ' an ArgumentException when a top-level form is added to another control's collection.
            FormCliente.TopLevel = False
            ' Fill docking with no border makes the form cover the whole panel, so the hosted
            ' forms stack on top of each other and only the front one is visible.
            FormCliente.Dock = DockStyle.Fill
            FormCliente.FormBorderStyle = FormBorderStyle.None
            FormCliente.TopMost = True
            PanelContenedor.Controls.Add(FormCliente)
            ' Show comes after Add so the form first appears inside the panel, and BringToFront
            ' then raises it above any earlier form, which is also Fill-docked.
            FormCliente.Show()
            FormCliente.BringToFront()
            ' The type name here resolves to Visual Basic's default instance of
            ' ControlClientesObligados, not to FormCliente, so the caption is that instance's
            ' Text.
            NomForm = ControlClientesObligados.Text
            ' BotonArriba, menuboton and NomForm are fields shared with every other handler, so
            ' after this call they refer only to the button and menu of this form.
            BotonArriba = New Button
            ' AutoSize lets the button widen to fit the form's caption.
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "ControlClientesObligados"
            ' Setting Parent already places the button in FlowLayoutbotones, and the Controls.Add
            ' below targets that same container.
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            ' Each opened form gets its own ContextMenuStrip with a single "Cerrar formulario"
            ' item.
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            ' The strip takes the form's Name, so cierrame, which receives the strip as sender,
            ' can read the name of the form the menu was built for.
            menuboton.Name = FormCliente.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            ' The close lambda is added before cierrame, and the handlers run in the order they
            ' were added, so the form is already closed when cierrame runs.
            AddHandler menuboton.Click, Sub() FormCliente.Close()
            ' Both closures capture the local FormCliente rather than the shared fields, so this
            ' button and menu keep acting on this instance after later opens overwrite BotonArriba
            ' and menuboton.
            AddHandler BotonArriba.Click, Sub() FormCliente.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame
            Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Opens AgendaV2 under the key "AgendaV2", and ToolStripStatusLabel13_Click repeats the same
    ''' steps with the same key, so both entry points hit the same open check.
    ''' </summary>
    Private Sub AgendaV2ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AgendaV2ToolStripMenuItem.Click
        Dim FormAgenda As AgendaV2
        ' As in every handler here, the instance exists before the check and goes unused when
        ' VerFormAbierto returns True.
        FormAgenda = New AgendaV2()
        If VerFormAbierto("AgendaV2") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            ' Clearing TopLevel before the panel Add is required for any form hosted this way.
            FormAgenda.TopLevel = False
            FormAgenda.Dock = DockStyle.Fill
            FormAgenda.FormBorderStyle = FormBorderStyle.None
            FormAgenda.TopMost = True
            PanelContenedor.Controls.Add(FormAgenda)
            FormAgenda.Show()
            FormAgenda.BringToFront()
            ' The caption is read through the type name, that is, from the AgendaV2 default
            ' instance and not from FormAgenda.
            NomForm = AgendaV2.Text
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            ' The button's Name is the same literal that was passed to VerFormAbierto above.
            BotonArriba.Name = "AgendaV2"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = FormAgenda.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            ' This closes only the FormAgenda created by this handler, because the status-label
            ' handler builds and captures its own instance.
            AddHandler menuboton.Click, Sub() FormAgenda.Close()
            AddHandler BotonArriba.Click, Sub() FormAgenda.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame
            Cursor = Cursors.Default
        End If
    End Sub


    ''' <summary>
    ''' Status-bar entry point for AgendaV2 that matches AgendaV2ToolStripMenuItem_Click step for
    ''' step, so with the shared key a click here while an agenda opened from the menu is up only
    ''' shows the message.
    ''' </summary>
    Private Sub ToolStripStatusLabel13_Click(sender As Object, e As EventArgs) Handles ToolStripStatusLabel13.Click
        Dim FormAgenda As AgendaV2
        FormAgenda = New AgendaV2()
        If VerFormAbierto("AgendaV2") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            FormAgenda.TopLevel = False
            FormAgenda.Dock = DockStyle.Fill
            FormAgenda.FormBorderStyle = FormBorderStyle.None
            ' TopMost is set the same way here as in the menu handler, so the two entry points
            ' produce identical hosted forms.
            FormAgenda.TopMost = True
            PanelContenedor.Controls.Add(FormAgenda)
            FormAgenda.Show()
            FormAgenda.BringToFront()
            NomForm = AgendaV2.Text
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            ' Using the same key for the button name keeps it identical to the one the menu
            ' handler gives.
            BotonArriba.Name = "AgendaV2"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = FormAgenda.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            ' The closure captures this handler's own FormAgenda, so the menu closes whichever
            ' instance this click created.
            AddHandler menuboton.Click, Sub() FormAgenda.Close()
            AddHandler BotonArriba.Click, Sub() FormAgenda.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Opens filtroprueba embedded in PanelContenedor under the key "filtroprueba".
    ''' </summary>
    Private Sub FiltrosToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles FiltrosToolStripMenuItem1.Click
        Dim FormGab As filtroprueba
        FormGab = New filtroprueba
        If VerFormAbierto("filtroprueba") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            ' The form must stop being top-level before it can become a child of the panel.
            FormGab.TopLevel = False
            FormGab.Dock = DockStyle.Fill
            FormGab.FormBorderStyle = FormBorderStyle.None
            FormGab.TopMost = True
            PanelContenedor.Controls.Add(FormGab)
            FormGab.Show()
            FormGab.BringToFront()
            ' The caption comes from the filtroprueba default instance, resolved through the type
            ' name.
            NomForm = filtroprueba.Text
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "filtroprueba"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = FormGab.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            ' The context menu closes FormGab and then runs cierrame, in that order.
            AddHandler menuboton.Click, Sub() FormGab.Close()
            ' A click on the button brings only this instance forward, and when several forms are
            ' open that is how the user switches between them.
            AddHandler BotonArriba.Click, Sub() FormGab.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Opens ControlEmbargos under the key "ControlEmbargos", following the same
    ''' embed-then-register order as the other handlers.
    ''' </summary>
    Private Sub EmbargosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EmbargosToolStripMenuItem.Click
        Dim FormEmbargos As ControlEmbargos
        FormEmbargos = New ControlEmbargos()
        If VerFormAbierto("ControlEmbargos") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            FormEmbargos.TopLevel = False
            FormEmbargos.Dock = DockStyle.Fill
            FormEmbargos.FormBorderStyle = FormBorderStyle.None
            FormEmbargos.TopMost = True
            ' Adding the form before Show means it first appears inside PanelContenedor rather
            ' than as a separate window.
            PanelContenedor.Controls.Add(FormEmbargos)
            FormEmbargos.Show()
            FormEmbargos.BringToFront()
            ' NomForm is overwritten here, so it only ever holds the caption of the form opened
            ' most recently.
            NomForm = ControlEmbargos.Text
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "ControlEmbargos"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = FormEmbargos.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            ' The strip's Click, not the item's, carries both the close and the cierrame handlers.
            AddHandler menuboton.Click, Sub() FormEmbargos.Close()
            AddHandler BotonArriba.Click, Sub() FormEmbargos.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame
            Cursor = Cursors.Default
        End If
    End Sub


    ''' <summary>
    ''' Opens ControlExcepciones under the key "ControlExcepciones".
    ''' </summary>
    Private Sub ControlExcepcionesFirmaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ControlExcepcionesFirmaToolStripMenuItem.Click
        Dim FormExcep As ControlExcepciones
        FormExcep = New ControlExcepciones
        If VerFormAbierto("ControlExcepciones") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            FormExcep.TopLevel = False
            FormExcep.Dock = DockStyle.Fill
            FormExcep.FormBorderStyle = FormBorderStyle.None
            FormExcep.TopMost = True
            PanelContenedor.Controls.Add(FormExcep)
            FormExcep.Show()
            FormExcep.BringToFront()
            ' The text comes from the ControlExcepciones default instance, not from FormExcep.
            NomForm = ControlExcepciones.Text
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "ControlExcepciones"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            ' The strip is named after FormExcep's Name, which is what cierrame receives through
            ' the sender.
            menuboton.Name = FormExcep.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            ' The close is subscribed first so that it runs before cierrame.
            AddHandler menuboton.Click, Sub() FormExcep.Close()
            AddHandler BotonArriba.Click, Sub() FormExcep.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Opens ControlCoordinadores under the key "ControlCoordinadores".
    ''' </summary>
    Private Sub ControlCoordinadoresToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ControlCoordinadoresToolStripMenuItem.Click
        Dim FormCoordinadores As ControlCoordinadores
        FormCoordinadores = New ControlCoordinadores
        If VerFormAbierto("ControlCoordinadores") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            FormCoordinadores.TopLevel = False
            FormCoordinadores.Dock = DockStyle.Fill
            FormCoordinadores.FormBorderStyle = FormBorderStyle.None
            FormCoordinadores.TopMost = True
            PanelContenedor.Controls.Add(FormCoordinadores)
            FormCoordinadores.Show()
            ' Raising the form puts it over any form that fills the panel already.
            FormCoordinadores.BringToFront()
            NomForm = ControlCoordinadores.Text
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "ControlCoordinadores"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            ' This menu's Name pairs it with FormCoordinadores for cierrame.
            menuboton.Name = FormCoordinadores.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            AddHandler menuboton.Click, Sub() FormCoordinadores.Close()
            ' The button keeps its own reference to FormCoordinadores, independent of the shared
            ' BotonArriba field.
            AddHandler BotonArriba.Click, Sub() FormCoordinadores.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Opens AgendaCitas under the key "AgendaCitas", the same key that ToolStripMenuItem4_Click
    ''' passes to VerFormAbierto.
    ''' </summary>
    Private Sub AgendaCitasToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Dim FormCitas As AgendaCitas
        FormCitas = New AgendaCitas
        If VerFormAbierto("AgendaCitas") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            FormCitas.TopLevel = False
            FormCitas.Dock = DockStyle.Fill
            FormCitas.FormBorderStyle = FormBorderStyle.None
            FormCitas.TopMost = True
            PanelContenedor.Controls.Add(FormCitas)
            FormCitas.Show()
            FormCitas.BringToFront()
            ' The caption comes from the AgendaCitas default instance.
            NomForm = AgendaCitas.Text
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "AgendaCitas"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = FormCitas.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            ' Closes the FormCitas created in this call.
            AddHandler menuboton.Click, Sub() FormCitas.Close()
            AddHandler BotonArriba.Click, Sub() FormCitas.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame
            Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Opens DisponibilidadCitas; the local is named FormCitas as in the appointment handlers, but
    ''' the key "DisponibilidadCitas" differs from "AgendaCitas".
    ''' </summary>
    Private Sub ControlDisponibilidadToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ControlDisponibilidadToolStripMenuItem.Click
        Dim FormCitas As DisponibilidadCitas
        FormCitas = New DisponibilidadCitas
        If VerFormAbierto("DisponibilidadCitas") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            FormCitas.TopLevel = False
            FormCitas.Dock = DockStyle.Fill
            FormCitas.FormBorderStyle = FormBorderStyle.None
            FormCitas.TopMost = True
            PanelContenedor.Controls.Add(FormCitas)
            FormCitas.Show()
            FormCitas.BringToFront()
            ' The caption is taken from the DisponibilidadCitas default instance, not from the
            ' local FormCitas.
            NomForm = DisponibilidadCitas.Text
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "DisponibilidadCitas"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = FormCitas.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            ' The closure captures this DisponibilidadCitas instance, so closing it leaves any
            ' AgendaCitas form open.
            AddHandler menuboton.Click, Sub() FormCitas.Close()
            AddHandler BotonArriba.Click, Sub() FormCitas.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Opens RecepcionNuevaPeticion once, under the key "RecepcionNuevaPeticion"; ETT > Gestión
    ''' Peticiones opens it too (GestionPeticiones holds only a copy of its layout).
    ''' </summary>
    Private Sub PeticionesDeLosClientesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PeticionesDeLosClientesToolStripMenuItem.Click, RecepciónPeticionesDelClienteToolStripMenuItem1.Click, ToolStripStatusLabel15.Click, GestiónPeticionesToolStripMenuItem.Click
        ' All four handled events run this same body, and sender is never read, so each entry
        ' point opens the same form under the same key.
        Dim FormNuevaPet As RecepcionNuevaPeticion
        FormNuevaPet = New RecepcionNuevaPeticion
        If VerFormAbierto("RecepcionNuevaPeticion") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            FormNuevaPet.TopLevel = False
            FormNuevaPet.Dock = DockStyle.Fill
            FormNuevaPet.FormBorderStyle = FormBorderStyle.None
            ' Each hosted form is given the same TopMost, Dock and border settings, so the four
            ' entry points produce identical results.
            FormNuevaPet.TopMost = True
            PanelContenedor.Controls.Add(FormNuevaPet)
            FormNuevaPet.Show()
            FormNuevaPet.BringToFront()
            ' The caption is read from the RecepcionNuevaPeticion default instance.
            NomForm = RecepcionNuevaPeticion.Text
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            ' The button name matches the key checked above.
            BotonArriba.Name = "RecepcionNuevaPeticion"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = FormNuevaPet.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            ' Whichever of the four events opened the form, this menu closes that one instance.
            AddHandler menuboton.Click, Sub() FormNuevaPet.Close()
            AddHandler BotonArriba.Click, Sub() FormNuevaPet.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Opens VerFotosTrabajador under the key "VerFotosTrabajador".
    ''' </summary>
    Private Sub TrabajadoresFotoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TrabajadoresFotoToolStripMenuItem.Click

        Dim FormFotos As VerFotosTrabajador
        FormFotos = New VerFotosTrabajador
        If VerFormAbierto("VerFotosTrabajador") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            ' TopLevel is cleared before the panel Add, which Windows Forms requires.
            FormFotos.TopLevel = False
            FormFotos.Dock = DockStyle.Fill
            FormFotos.FormBorderStyle = FormBorderStyle.None
            FormFotos.TopMost = True
            PanelContenedor.Controls.Add(FormFotos)
            FormFotos.Show()
            FormFotos.BringToFront()
            ' The caption comes from the VerFotosTrabajador default instance.
            NomForm = VerFotosTrabajador.Text
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "VerFotosTrabajador"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = FormFotos.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            ' The close runs before cierrame because it was subscribed first.
            AddHandler menuboton.Click, Sub() FormFotos.Close()
            AddHandler BotonArriba.Click, Sub() FormFotos.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame
            Cursor = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' Opens ControlAnticipos under the key "ControlAnticipos".
    ''' </summary>
    Private Sub ControlAntToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ControlAntToolStripMenuItem.Click
        Dim FormCAnt As ControlAnticipos
        FormCAnt = New ControlAnticipos
        If VerFormAbierto("ControlAnticipos") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            FormCAnt.TopLevel = False
            FormCAnt.Dock = DockStyle.Fill
            FormCAnt.FormBorderStyle = FormBorderStyle.None
            FormCAnt.TopMost = True
            PanelContenedor.Controls.Add(FormCAnt)
            FormCAnt.Show()
            FormCAnt.BringToFront()
            ' NomForm takes the default instance's Text and replaces the caption of the previously
            ' opened form.
            NomForm = ControlAnticipos.Text
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "ControlAnticipos"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = FormCAnt.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            ' This menu closes FormCAnt, the instance created in this call.
            AddHandler menuboton.Click, Sub() FormCAnt.Close()
            AddHandler BotonArriba.Click, Sub() FormCAnt.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame
            Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Second entry point for AgendaCitas with the same key, so while
    ''' AgendaCitasToolStripMenuItem_Click's form is open this handler only shows the message, and
    ''' the reverse is true as well.
    ''' </summary>
    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem4.Click
        Dim FormCitas As AgendaCitas
        FormCitas = New AgendaCitas
        If VerFormAbierto("AgendaCitas") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            FormCitas.TopLevel = False
            FormCitas.Dock = DockStyle.Fill
            FormCitas.FormBorderStyle = FormBorderStyle.None
            FormCitas.TopMost = True
            PanelContenedor.Controls.Add(FormCitas)
            FormCitas.Show()
            FormCitas.BringToFront()
            ' As in the other AgendaCitas handler, the text comes from the default instance.
            NomForm = AgendaCitas.Text
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "AgendaCitas"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = FormCitas.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            ' This closes the FormCitas from this call only.
            AddHandler menuboton.Click, Sub() FormCitas.Close()
            AddHandler BotonArriba.Click, Sub() FormCitas.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame
            Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Opens Chat under the key "Chat".
    ''' </summary>
    Private Sub ChatToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ChatToolStripMenuItem.Click
        Dim FormChat As Chat
        FormChat = New Chat()
        If VerFormAbierto("Chat") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            FormChat.TopLevel = False
            FormChat.Dock = DockStyle.Fill
            FormChat.FormBorderStyle = FormBorderStyle.None
            FormChat.TopMost = True
            PanelContenedor.Controls.Add(FormChat)
            FormChat.Show()
            FormChat.BringToFront()
            ' The type name Chat resolves to the default instance here, so the caption is not read
            ' from FormChat.
            NomForm = Chat.Text
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "Chat"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = FormChat.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            ' The close handler is subscribed ahead of cierrame.
            AddHandler menuboton.Click, Sub() FormChat.Close()
            AddHandler BotonArriba.Click, Sub() FormChat.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Opens preguntas under the key "preguntas".
    ''' </summary>
    Private Sub PreguntasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreguntasToolStripMenuItem.Click
        Dim FormGab As preguntas
        FormGab = New preguntas
        If VerFormAbierto("preguntas") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            FormGab.TopLevel = False
            FormGab.Dock = DockStyle.Fill
            FormGab.FormBorderStyle = FormBorderStyle.None
            FormGab.TopMost = True
            PanelContenedor.Controls.Add(FormGab)
            FormGab.Show()
            FormGab.BringToFront()
            ' The caption comes from the preguntas default instance.
            NomForm = preguntas.Text
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "preguntas"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = FormGab.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            ' This closes FormGab, captured locally, before cierrame runs.
            AddHandler menuboton.Click, Sub() FormGab.Close()
            AddHandler BotonArriba.Click, Sub() FormGab.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame
            ' The cursor is restored only on the path that opened the form; the already-open
            ' branch never changed it.
            Cursor = Cursors.Default
        End If
    End Sub


End Class
