' Embeds working forms inside PanelContenedor instead of opening them as separate windows, with
' one menu or status-label click per form. Every handler follows the same sequence: VerFormAbierto
' checks whether a form with that Name is already open, and if none is, a new instance is docked
' to fill the panel. A caption button is then added to FlowLayoutbotones; clicking it brings the
' form forward, and its one-item context menu closes the form. The fields NomForm, BotonArriba and
' menuboton are shared by all handlers and overwritten on each opening, while each button's
' handlers reach their form through a closure. The string literal in each handler must equal the
' form's Name, because VerFormAbierto searches open forms by Name and the button is named with the
' same literal.
Partial Public Class MDIMenu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens AltaClienteSGM. The handlers below repeat these steps with a different form class and
    ''' literal, so any change to the sequence has to be copied into each of them.
    ''' </summary>
    Private Sub AltaClientesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AltaClientesToolStripMenuItem.Click
        ' The instance is built before the open check. When the form is already open, this object
        ' is left unshown and is never added to the panel.
        Dim NuevoFrm As New AltaClienteSGM
        ' The check matches the form's Name against the literal. If AltaClienteSGM's Name were
        ' anything other than "AltaClienteSGM", the check would never find it, and each click
        ' would open another copy.
        If VerFormAbierto("AltaClienteSGM") = True Then
            ' Only a message is shown here; the copy that is already open is not brought to the
            ' front or focused.
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else
            ' The wait cursor covers the layout work below and is set back to Default as the last
            ' step of this branch.
            Me.Cursor = Cursors.WaitCursor
            '--agrega el formulario a ser mostrado
            NuevoFrm.TopLevel = False
            NuevoFrm.Dock = DockStyle.Fill
            NuevoFrm.FormBorderStyle = FormBorderStyle.None
            NuevoFrm.TopMost = True
            ' This only works because TopLevel was cleared above: adding a top-level form to a
            ' control collection raises an ArgumentException.
            PanelContenedor.Controls.Add(NuevoFrm)
            NuevoFrm.Show()
            ' Every embedded form fills the same panel, so the one highest in the panel's z-order
            ' is the one visible. BringToFront places the new form above any opened earlier.
            NuevoFrm.BringToFront()
            '---Crear el boton
            NomForm = AltaClienteSGM.Text
            '--crea el boton
            BotonArriba = New Windows.Forms.Button
            ' AutoSize lets the button widen to fit the caption, however long the form's Text is.
            BotonArriba.AutoSize = True
            ' NomForm was read from AltaClienteSGM.Text, which is the Visual Basic default
            ' instance of the class, not NuevoFrm. The button therefore shows that instance's
            ' caption, and a caption changed at run time on NuevoFrm would not reach the button.
            BotonArriba.Text = NomForm
            ' The button takes the same literal as the open check, which is one more place to keep
            ' in step if the form is renamed.
            BotonArriba.Name = "AltaClienteSGM"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            '--
            menuboton = New ContextMenuStrip
            ' The strip holds a single item. The closing handlers below are attached to the
            ' strip's own Click event, not to the item's.
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            ' The strip takes the new form's Name. cierrame, attached below, receives this strip
            ' as its sender.
            menuboton.Name = NuevoFrm.Name
            ' BotonArriba and menuboton are shared fields that the next opening overwrites. The
            ' lambdas below capture the local NuevoFrm, so each button and strip keeps acting on
            ' the form created in this call.
            FlowLayoutbotones.Controls.Add(BotonArriba)
            '--click derecho
            AddHandler menuboton.Click, Sub() NuevoFrm.Close()
            '--click izdo
            AddHandler BotonArriba.Click, Sub() NuevoFrm.BringToFront()
            ' Event handlers run in the order they were attached, so on a strip click the form's
            ' Close call runs first and cierrame runs after it.
            AddHandler menuboton.Click, AddressOf cierrame

            ' Reached only on the opening path; the already-open branch never changed the cursor.
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Opens Modificacionesdetectadas through the same sequence, with its literal used both in the
    ''' open check and as the button's name.
    ''' </summary>
    Private Sub DiferenciasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DiferenciasToolStripMenuItem.Click

        Dim NuevoFrm As New Modificacionesdetectadas
        ' VerFormAbierto searches every open form of the application, not just those in
        ' PanelContenedor, so a form with this Name open anywhere also blocks this opening.
        If VerFormAbierto("Modificacionesdetectadas") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else
            Me.Cursor = Cursors.WaitCursor
            '--agrega el formulario a ser mostrado
            NuevoFrm.TopLevel = False
            ' Fill makes the child form take the whole client area of PanelContenedor. The removed
            ' border makes it look like part of the main window rather than a window of its own.
            NuevoFrm.Dock = DockStyle.Fill
            NuevoFrm.FormBorderStyle = FormBorderStyle.None
            NuevoFrm.TopMost = True
            PanelContenedor.Controls.Add(NuevoFrm)
            ' Show comes after the form is added to the panel, so it first appears inside the
            ' panel and not as a separate window.
            NuevoFrm.Show()
            NuevoFrm.BringToFront()
            '---Crear el boton
            NomForm = Modificacionesdetectadas.Text
            '--crea el boton
            BotonArriba = New Windows.Forms.Button
            ' The button sizes itself to this form's caption, so buttons for different forms in
            ' FlowLayoutbotones have different widths.
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "Modificacionesdetectadas"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            '--
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = NuevoFrm.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            '--click derecho
            AddHandler menuboton.Click, Sub() NuevoFrm.Close()
            '--click izdo
            AddHandler BotonArriba.Click, Sub() NuevoFrm.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame

            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Same steps for GestionUsuariosCliente. This handler belongs to ControlUsuariosToolStripMenuItem1,
    ''' not to ControlUsuariosToolStripMenuItem, which opens ConfirmarAlta.
    ''' </summary>
    Private Sub ControlUsuariosToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ControlUsuariosToolStripMenuItem1.Click
        ' Builds the GestionUsuariosCliente instance, which is discarded unshown if one is already
        ' open.
        Dim NuevoFrm As New GestionUsuariosCliente
        If VerFormAbierto("GestionUsuariosCliente") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else
            Me.Cursor = Cursors.WaitCursor
            '--agrega el formulario a ser mostrado
            NuevoFrm.TopLevel = False
            NuevoFrm.Dock = DockStyle.Fill
            NuevoFrm.FormBorderStyle = FormBorderStyle.None
            NuevoFrm.TopMost = True
            ' The form is parented to PanelContenedor from here on, so it is laid out and drawn
            ' inside the main window.
            PanelContenedor.Controls.Add(NuevoFrm)
            NuevoFrm.Show()
            NuevoFrm.BringToFront()
            '---Crear el boton
            NomForm = GestionUsuariosCliente.Text
            '--crea el boton
            BotonArriba = New Windows.Forms.Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "GestionUsuariosCliente"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            '--
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = NuevoFrm.Name
            ' Each successful opening appends one more button to FlowLayoutbotones, so the row
            ' holds one button per form opened this way.
            FlowLayoutbotones.Controls.Add(BotonArriba)
            '--click derecho
            AddHandler menuboton.Click, Sub() NuevoFrm.Close()
            '--click izdo
            AddHandler BotonArriba.Click, Sub() NuevoFrm.BringToFront()
            ' cierrame is attached to this opening's own strip, so a later opening's strip does
            ' not trigger it for this form.
            AddHandler menuboton.Click, AddressOf cierrame

            Me.Cursor = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' Opens Nocturnidades through the same sequence.
    ''' </summary>
    Private Sub ControlNocturnidadesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ControlNocturnidadesToolStripMenuItem.Click
        Dim NuevoFrm As New Nocturnidades
        If VerFormAbierto("Nocturnidades") = True Then
            ' Leaving through this branch does not touch NomForm, BotonArriba or menuboton, so
            ' they still refer to the last form that was actually opened.
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else
            Me.Cursor = Cursors.WaitCursor
            '--agrega el formulario a ser mostrado
            NuevoFrm.TopLevel = False
            NuevoFrm.Dock = DockStyle.Fill
            NuevoFrm.FormBorderStyle = FormBorderStyle.None
            NuevoFrm.TopMost = True
            PanelContenedor.Controls.Add(NuevoFrm)
            NuevoFrm.Show()
            NuevoFrm.BringToFront()
            '---Crear el boton
            NomForm = Nocturnidades.Text
            '--crea el boton
            BotonArriba = New Windows.Forms.Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "Nocturnidades"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            '--
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            ' The strip's Name comes from the instance's Name property and not from the
            ' "Nocturnidades" literal, so the two agree only while the form's Name equals that
            ' literal.
            menuboton.Name = NuevoFrm.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            '--click derecho
            AddHandler menuboton.Click, Sub() NuevoFrm.Close()
            '--click izdo
            AddHandler BotonArriba.Click, Sub() NuevoFrm.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame

            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Opens AsignarTelefono from AsignarTelefonoToolStripMenuItem1 through the same sequence.
    ''' </summary>
    Private Sub AsignarTelefonoToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles AsignarTelefonoToolStripMenuItem1.Click
        Dim NuevoFrm As New AsignarTelefono
        If VerFormAbierto("AsignarTelefono") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else
            Me.Cursor = Cursors.WaitCursor
            '--agrega el formulario a ser mostrado
            NuevoFrm.TopLevel = False
            NuevoFrm.Dock = DockStyle.Fill
            NuevoFrm.FormBorderStyle = FormBorderStyle.None
            NuevoFrm.TopMost = True
            ' Adding the form to the panel here is what VerFormAbierto later depends on: once
            ' shown, the form is among the application's open forms and further clicks only get
            ' the message.
            PanelContenedor.Controls.Add(NuevoFrm)
            NuevoFrm.Show()
            NuevoFrm.BringToFront()
            '---Crear el boton
            NomForm = AsignarTelefono.Text
            '--crea el boton
            BotonArriba = New Windows.Forms.Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "AsignarTelefono"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            '--
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = NuevoFrm.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            '--click derecho
            AddHandler menuboton.Click, Sub() NuevoFrm.Close()
            '--click izdo
            AddHandler BotonArriba.Click, Sub() NuevoFrm.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame

            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Opens PRENDAS. The literal is written in capitals and is compared exactly as written against
    ''' that form's Name.
    ''' </summary>
    Private Sub ControlPrendasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ControlPrendasToolStripMenuItem.Click
        Dim NuevoFrm As New PRENDAS
        If VerFormAbierto("PRENDAS") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else
            Me.Cursor = Cursors.WaitCursor
            '--agrega el formulario a ser mostrado
            NuevoFrm.TopLevel = False
            NuevoFrm.Dock = DockStyle.Fill
            NuevoFrm.FormBorderStyle = FormBorderStyle.None
            NuevoFrm.TopMost = True
            PanelContenedor.Controls.Add(NuevoFrm)
            NuevoFrm.Show()
            NuevoFrm.BringToFront()
            '---Crear el boton
            NomForm = PRENDAS.Text
            '--crea el boton
            BotonArriba = New Windows.Forms.Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            ' The button's Name repeats the capitalised literal so that it matches the open check.
            BotonArriba.Name = "PRENDAS"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            '--
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = NuevoFrm.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            '--click derecho
            AddHandler menuboton.Click, Sub() NuevoFrm.Close()
            '--click izdo
            AddHandler BotonArriba.Click, Sub() NuevoFrm.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame

            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Opens FicherosTC2 through the same sequence.
    ''' </summary>
    Private Sub FicherosTC2ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FicherosTC2ToolStripMenuItem.Click
        Dim NuevoFrm As New FicherosTC2
        If VerFormAbierto("FicherosTC2") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else
            Me.Cursor = Cursors.WaitCursor
            '--agrega el formulario a ser mostrado
            NuevoFrm.TopLevel = False
            NuevoFrm.Dock = DockStyle.Fill
            NuevoFrm.FormBorderStyle = FormBorderStyle.None
            NuevoFrm.TopMost = True
            PanelContenedor.Controls.Add(NuevoFrm)
            ' With TopLevel off, Show makes the form visible inside PanelContenedor and does not
            ' give it a taskbar entry or a window of its own.
            NuevoFrm.Show()
            NuevoFrm.BringToFront()
            '---Crear el boton
            NomForm = FicherosTC2.Text
            '--crea el boton
            BotonArriba = New Windows.Forms.Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "FicherosTC2"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            '--
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = NuevoFrm.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            '--click derecho
            AddHandler menuboton.Click, Sub() NuevoFrm.Close()
            '--click izdo
            AddHandler BotonArriba.Click, Sub() NuevoFrm.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame

            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Opens ControlModificaciones from ControlDeModificacionesToolStripMenuItem1 through the same
    ''' sequence.
    ''' </summary>
    Private Sub ControlDeModificacionesToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ControlDeModificacionesToolStripMenuItem1.Click
        Dim NuevoFrm As New ControlModificaciones
        If VerFormAbierto("ControlModificaciones") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else
            Me.Cursor = Cursors.WaitCursor
            '--agrega el formulario a ser mostrado
            NuevoFrm.TopLevel = False
            NuevoFrm.Dock = DockStyle.Fill
            NuevoFrm.FormBorderStyle = FormBorderStyle.None
            NuevoFrm.TopMost = True
            PanelContenedor.Controls.Add(NuevoFrm)
            NuevoFrm.Show()
            NuevoFrm.BringToFront()
            '---Crear el boton
            NomForm = ControlModificaciones.Text
            '--crea el boton
            BotonArriba = New Windows.Forms.Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "ControlModificaciones"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            '--
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = NuevoFrm.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            '--click derecho
            AddHandler menuboton.Click, Sub() NuevoFrm.Close()
            '--click izdo
            AddHandler BotonArriba.Click, Sub() NuevoFrm.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame

            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' A click on the status-bar label ToolStripStatusLabel30, rather than a menu item, opens
    ''' Controlpisos through the same sequence.
    ''' </summary>
    Private Sub ToolStripStatusLabel30_Click(sender As Object, e As EventArgs) Handles ToolStripStatusLabel30.Click
        Dim NuevoFrm As New Controlpisos
        If VerFormAbierto("Controlpisos") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else
            Me.Cursor = Cursors.WaitCursor
            '--agrega el formulario a ser mostrado
            NuevoFrm.TopLevel = False
            NuevoFrm.Dock = DockStyle.Fill
            NuevoFrm.FormBorderStyle = FormBorderStyle.None
            NuevoFrm.TopMost = True
            PanelContenedor.Controls.Add(NuevoFrm)
            NuevoFrm.Show()
            NuevoFrm.BringToFront()
            '---Crear el boton
            NomForm = Controlpisos.Text
            '--crea el boton
            BotonArriba = New Windows.Forms.Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "Controlpisos"
            BotonArriba.Parent = FlowLayoutbotones
            ' Docked to the left inside FlowLayoutbotones, next to the buttons of forms opened
            ' earlier.
            BotonArriba.Dock = DockStyle.Left
            '--
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = NuevoFrm.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            '--click derecho
            AddHandler menuboton.Click, Sub() NuevoFrm.Close()
            '--click izdo
            AddHandler BotonArriba.Click, Sub() NuevoFrm.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame

            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Opens ControlNotasDPTO through the same sequence.
    ''' </summary>
    Private Sub ControlNotasDPTOToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ControlNotasDPTOToolStripMenuItem.Click
        Dim NuevoFrm As New ControlNotasDPTO
        If VerFormAbierto("ControlNotasDPTO") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else
            Me.Cursor = Cursors.WaitCursor
            '--agrega el formulario a ser mostrado
            NuevoFrm.TopLevel = False
            NuevoFrm.Dock = DockStyle.Fill
            NuevoFrm.FormBorderStyle = FormBorderStyle.None
            NuevoFrm.TopMost = True
            PanelContenedor.Controls.Add(NuevoFrm)
            NuevoFrm.Show()
            ' Placed on top so that this form, and not one opened earlier, fills the visible panel
            ' as soon as it opens.
            NuevoFrm.BringToFront()
            '---Crear el boton
            NomForm = ControlNotasDPTO.Text
            '--crea el boton
            BotonArriba = New Windows.Forms.Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "ControlNotasDPTO"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            '--
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = NuevoFrm.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            '--click derecho
            AddHandler menuboton.Click, Sub() NuevoFrm.Close()
            '--click izdo
            AddHandler BotonArriba.Click, Sub() NuevoFrm.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame

            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Same steps for ExportarParteNorvivia, with the name literal used twice and kept in step.
    ''' </summary>
    Private Sub NORVIVIAToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NORVIVIAToolStripMenuItem.Click
        ' Only one ExportarParteNorvivia can be open at a time, because the check below rejects a
        ' second one.
        Dim NuevoFrm As New ExportarParteNorvivia
        If VerFormAbierto("ExportarParteNorvivia") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else
            Me.Cursor = Cursors.WaitCursor
            '--agrega el formulario a ser mostrado
            NuevoFrm.TopLevel = False
            NuevoFrm.Dock = DockStyle.Fill
            NuevoFrm.FormBorderStyle = FormBorderStyle.None
            NuevoFrm.TopMost = True
            PanelContenedor.Controls.Add(NuevoFrm)
            NuevoFrm.Show()
            NuevoFrm.BringToFront()
            '---Crear el boton
            NomForm = ExportarParteNorvivia.Text
            '--crea el boton
            BotonArriba = New Windows.Forms.Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "ExportarParteNorvivia"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            '--
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = NuevoFrm.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            '--click derecho
            AddHandler menuboton.Click, Sub() NuevoFrm.Close()
            '--click izdo
            AddHandler BotonArriba.Click, Sub() NuevoFrm.BringToFront()
            ' cierrame runs after the lambda that closes this ExportarParteNorvivia instance.
            AddHandler menuboton.Click, AddressOf cierrame

            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Same steps for PeticionesCliente, from Control Operativo > Control Peticiones.
    ''' </summary>
    Private Sub PARTETRABAJOToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VerPeticionesToolStripMenuItem1.Click, CrearPeticionesClienteToolStripMenuItem.Click
        ' VerPeticionesToolStripMenuItem1 and CrearPeticionesClienteToolStripMenuItem both lead
        ' here. Whichever is clicked first opens the single PeticionesCliente, and a click on the
        ' other then only gets the already-open message.
        Dim NuevoFrm As New PeticionesCliente
        If VerFormAbierto("PeticionesCliente") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else
            Me.Cursor = Cursors.WaitCursor
            '--agrega el formulario a ser mostrado
            NuevoFrm.TopLevel = False
            NuevoFrm.Dock = DockStyle.Fill
            NuevoFrm.FormBorderStyle = FormBorderStyle.None
            NuevoFrm.TopMost = True
            PanelContenedor.Controls.Add(NuevoFrm)
            NuevoFrm.Show()
            NuevoFrm.BringToFront()
            '---Crear el boton
            NomForm = PeticionesCliente.Text
            '--crea el boton
            BotonArriba = New Windows.Forms.Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "PeticionesCliente"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            '--
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = NuevoFrm.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            '--click derecho
            AddHandler menuboton.Click, Sub() NuevoFrm.Close()
            '--click izdo
            AddHandler BotonArriba.Click, Sub() NuevoFrm.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame

            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Opens ERTE through the same sequence.
    ''' </summary>
    Private Sub ERTEToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ERTEToolStripMenuItem.Click
        Dim NuevoFrm As New ERTE
        If VerFormAbierto("ERTE") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else
            Me.Cursor = Cursors.WaitCursor
            '--agrega el formulario a ser mostrado
            NuevoFrm.TopLevel = False
            NuevoFrm.Dock = DockStyle.Fill
            NuevoFrm.FormBorderStyle = FormBorderStyle.None
            NuevoFrm.TopMost = True
            PanelContenedor.Controls.Add(NuevoFrm)
            ' The form is added to the panel before it is shown, as in every handler here, so it
            ' never appears as a separate window.
            NuevoFrm.Show()
            NuevoFrm.BringToFront()
            '---Crear el boton
            NomForm = ERTE.Text
            '--crea el boton
            BotonArriba = New Windows.Forms.Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "ERTE"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            '--
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = NuevoFrm.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            '--click derecho
            AddHandler menuboton.Click, Sub() NuevoFrm.Close()
            '--click izdo
            AddHandler BotonArriba.Click, Sub() NuevoFrm.BringToFront()
            ' As in the other handlers, the strip carries two click handlers: the lambda that
            ' closes this ERTE instance, then cierrame.
            AddHandler menuboton.Click, AddressOf cierrame

            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' ControlUsuariosToolStripMenuItem and the status-bar label ToolStripStatusLabel17 both open
    ''' ConfirmarAlta here. Whichever path is used, the open check keeps it to one copy.
    ''' </summary>
    Private Sub ControlUsuariosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ControlUsuariosToolStripMenuItem.Click, ToolStripStatusLabel17.Click
        Dim NuevoFrm As New ConfirmarAlta
        If VerFormAbierto("ConfirmarAlta") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else
            Me.Cursor = Cursors.WaitCursor
            '--agrega el formulario a ser mostrado
            NuevoFrm.TopLevel = False
            NuevoFrm.Dock = DockStyle.Fill
            NuevoFrm.FormBorderStyle = FormBorderStyle.None
            NuevoFrm.TopMost = True
            PanelContenedor.Controls.Add(NuevoFrm)
            NuevoFrm.Show()
            NuevoFrm.BringToFront()
            '---Crear el boton
            NomForm = ConfirmarAlta.Text
            '--crea el boton
            BotonArriba = New Windows.Forms.Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            ' Named with the same literal as the check above, like every other caption button.
            BotonArriba.Name = "ConfirmarAlta"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            '--
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = NuevoFrm.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            '--click derecho
            AddHandler menuboton.Click, Sub() NuevoFrm.Close()
            '--click izdo
            AddHandler BotonArriba.Click, Sub() NuevoFrm.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame

            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Same steps for NuevaPeticion, from the ETT menu's Nueva Petición.
    ''' </summary>
    Private Sub NuevaPeticionToolStripMenuItem1_Click_1(sender As Object, e As EventArgs) Handles NuevaSolicitudToolStripMenuItem.Click
        ' Opened from NuevaSolicitudToolStripMenuItem, which is the only event this handler is
        ' wired to despite the method's name.
        Dim NuevoFrm As New NuevaPeticion
        If VerFormAbierto("NuevaPeticion") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else
            Me.Cursor = Cursors.WaitCursor
            '--agrega el formulario a ser mostrado
            NuevoFrm.TopLevel = False
            NuevoFrm.Dock = DockStyle.Fill
            NuevoFrm.FormBorderStyle = FormBorderStyle.None
            NuevoFrm.TopMost = True
            PanelContenedor.Controls.Add(NuevoFrm)
            NuevoFrm.Show()
            NuevoFrm.BringToFront()
            '---Crear el boton
            NomForm = NuevaPeticion.Text
            '--crea el boton
            BotonArriba = New Windows.Forms.Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "NuevaPeticion"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            '--
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = NuevoFrm.Name
            ' After this line the new button sits at the end of FlowLayoutbotones, after the
            ' buttons of forms opened earlier.
            FlowLayoutbotones.Controls.Add(BotonArriba)
            '--click derecho
            AddHandler menuboton.Click, Sub() NuevoFrm.Close()
            '--click izdo
            AddHandler BotonArriba.Click, Sub() NuevoFrm.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame

            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Returns True when exactly one open form has vsNombre as its Name, and False when none does.
    ''' For example, "ERTE" gives True while the ERTE form is open and False after it has closed. If
    ''' two open forms share the Name, SingleOrDefault throws an InvalidOperationException instead
    ''' of returning.
    ''' </summary>
    Public Function VerFormAbierto(ByVal vsNombre As String) As Boolean
        ' My.Application.OpenForms is not a generic collection, so OfType(Of Form) makes it usable
        ' with Where. The Name test uses Visual Basic string equality, which follows the project's
        ' Option Compare setting for letter case.
        Dim l_frmAbierto As Form = My.Application.OpenForms.OfType(Of Form)().Where(Function(l_form) l_form.Name = vsNombre).SingleOrDefault
        ' Assigning to the function's own name sets its return value, so a missing form gives
        ' False and a found one gives True.
        VerFormAbierto = l_frmAbierto IsNot Nothing
    End Function

End Class
