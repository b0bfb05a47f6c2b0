' Menu and status-bar click handlers that each open one child form inside PanelContenedor rather
' than as a separate window, after refusing when VerFormAbierto reports that form's name as
' already open. Every handler runs the same sequence: build the form, make it a borderless docked
' child, show it, then add a button to FlowLayoutbotones that brings the form forward and carries
' a context menu that closes it. The button and menu are written into the shared fields
' BotonArriba and menuboton, which each later open overwrites. The link from a button back to its
' own form therefore lives only in the closures that capture the local form variable.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports BelteLio.ENBalance
Imports BelteLio.Constantes
Imports System.Data.SqlClient

Partial Public Class MDIMenu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opened from a status-bar label rather than a menu item. The steps here are the pattern every
    ''' other handler in this class repeats, changing only the form class and the name string.
    ''' </summary>
    Private Sub ToolStripStatusLabel6_Click(sender As Object, e As EventArgs) Handles ToolStripStatusLabel6.Click
        Dim ffrm As New Notas
        ' The literal checked here is the same literal given to the button's Name below, so the
        ' two must be changed together when a form is renamed.
        If VerFormAbierto("Notas") Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
            Exit Sub
        End If
        ' The wait cursor is set only after the duplicate check, so the early Exit Sub never has
        ' to restore it.
        Me.Cursor = Cursors.WaitCursor
        ' A Form must stop being top-level before it can be placed in another control's Controls
        ' collection. WinForms throws when a top-level control is added, so this must come before
        ' the Add below.
        ffrm.TopLevel = False
        ffrm.Dock = DockStyle.Fill
        ' With no border or caption and Dock.Fill, the child covers the whole panel like a page of
        ' the main window.
        ffrm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ffrm.TopMost = True

        PanelContenedor.Controls.Add(ffrm)
        ' Adding a form to a container does not make it visible, so Show is needed. BringToFront
        ' then places it above any child forms already docked in the same panel.
        ffrm.Show()
        ffrm.BringToFront()
        ' Notas here is the Visual Basic default instance of the class, not ffrm, so the button
        ' caption is read from that instance's Text.
        NomForm = Notas.Text
        BotonArriba = New Button
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        BotonArriba.Name = "Notas"
        ' Assigning Parent already puts the button into FlowLayoutbotones; the Controls.Add
        ' further down targets the same collection.
        BotonArriba.Parent = FlowLayoutbotones
        BotonArriba.Dock = DockStyle.Left
        ' Each open creates its own strip. The field keeps only the latest one, so earlier buttons
        ' reach their menus only through their own ContextMenuStrip property.
        menuboton = New ContextMenuStrip
        menuboton.Items.Add("Cerrar formulario")
        BotonArriba.ContextMenuStrip = menuboton
        ' cierrame receives this strip as its sender, so the strip's Name is the value available
        ' there to tie the click back to the form.
        menuboton.Name = ffrm.Name
        FlowLayoutbotones.Controls.Add(BotonArriba)
        ' This handler is attached before cierrame, and handlers run in the order they were added,
        ' so the form is already closed when cierrame runs. The closure captures the local ffrm
        ' rather than a field, so it still targets the right form after later opens overwrite
        ' BotonArriba and menuboton.
        AddHandler menuboton.Click,
            Sub()
                ffrm.close()
            End Sub
        ' For example, open Notas and then CreaMail: BotonArriba now holds the CreaMail button,
        ' but clicking the Notas button still raises Notas through this closure. VB allows
        ' BringToFront to be called without parentheses.
        AddHandler BotonArriba.Click, Sub() ffrm.BringToFront
        ' Both close handlers are attached to the strip's own Click event, not to the Click event
        ' of the "Cerrar formulario" item.
        AddHandler menuboton.Click, AddressOf cierrame
        ' Nothing wraps the steps above in Try/Finally, so an exception thrown between the two
        ' cursor assignments leaves the wait cursor showing.
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens EnviadoDiplomas from the PartesLorleniaCastilla menu item, using the same sequence as
    ''' the Notas handler.
    ''' </summary>
    Private Sub PartesLorleniaCastillaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PartesLorleniaCastillaToolStripMenuItem.Click
        ' The instance is constructed before the open check, so its constructor runs even on the
        ' path that shows the message and exits.
        Dim ffrm As New EnviadoDiplomas
        If VerFormAbierto("EnviadoDiplomas") Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        ffrm.TopLevel = False
        ffrm.Dock = DockStyle.Fill
        ffrm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ffrm.TopMost = True

        PanelContenedor.Controls.Add(ffrm)
        ffrm.Show()
        ffrm.BringToFront()
        ' The caption comes from the EnviadoDiplomas default instance, so the button shows that
        ' instance's Text.
        NomForm = EnviadoDiplomas.Text
        BotonArriba = New Button
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        BotonArriba.Name = "EnviadoDiplomas"
        BotonArriba.Parent = FlowLayoutbotones
        BotonArriba.Dock = DockStyle.Left
        menuboton = New ContextMenuStrip
        menuboton.Items.Add("Cerrar formulario")
        BotonArriba.ContextMenuStrip = menuboton
        menuboton.Name = ffrm.Name
        FlowLayoutbotones.Controls.Add(BotonArriba)
        ' The closure and cierrame are attached in the same order as in every handler, so closing
        ' always happens before cierrame sees the strip.
        AddHandler menuboton.Click,
            Sub()
                ffrm.close()
            End Sub
        AddHandler BotonArriba.Click, Sub() ffrm.BringToFront
        AddHandler menuboton.Click, AddressOf cierrame
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens ExportarDallaren from the Dallaren menu item.
    ''' </summary>
    Private Sub DallarenToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles DallarenToolStripMenuItem1.Click
        Dim ffrm As New ExportarDallaren
        If VerFormAbierto("ExportarDallaren") Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        ' Must stay ahead of PanelContenedor.Controls.Add, as in every handler here.
        ffrm.TopLevel = False
        ffrm.Dock = DockStyle.Fill
        ffrm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ffrm.TopMost = True

        PanelContenedor.Controls.Add(ffrm)
        ffrm.Show()
        ffrm.BringToFront()
        NomForm = ExportarDallaren.Text
        BotonArriba = New Button
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        ' This button name repeats the string passed to the open check above.
        BotonArriba.Name = "ExportarDallaren"
        BotonArriba.Parent = FlowLayoutbotones
        BotonArriba.Dock = DockStyle.Left
        menuboton = New ContextMenuStrip
        menuboton.Items.Add("Cerrar formulario")
        BotonArriba.ContextMenuStrip = menuboton
        menuboton.Name = ffrm.Name
        FlowLayoutbotones.Controls.Add(BotonArriba)
        AddHandler menuboton.Click,
            Sub()
                ffrm.close()
            End Sub
        AddHandler BotonArriba.Click, Sub() ffrm.BringToFront
        AddHandler menuboton.Click, AddressOf cierrame
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens CreaMail from the Normal menu item.
    ''' </summary>
    Private Sub NormalToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NormalToolStripMenuItem.Click
        Dim ffrm As New CreaMail
        If VerFormAbierto("CreaMail") Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        ffrm.TopLevel = False
        ffrm.Dock = DockStyle.Fill
        ffrm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ffrm.TopMost = True

        PanelContenedor.Controls.Add(ffrm)
        ffrm.Show()
        ffrm.BringToFront()
        ' The label is read from the CreaMail default instance, not from the new ffrm.
        NomForm = CreaMail.Text
        BotonArriba = New Button
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        BotonArriba.Name = "CreaMail"
        BotonArriba.Parent = FlowLayoutbotones
        BotonArriba.Dock = DockStyle.Left
        menuboton = New ContextMenuStrip
        menuboton.Items.Add("Cerrar formulario")
        BotonArriba.ContextMenuStrip = menuboton
        menuboton.Name = ffrm.Name
        FlowLayoutbotones.Controls.Add(BotonArriba)
        AddHandler menuboton.Click,
            Sub()
                ffrm.close()
            End Sub
        ' Each button's click handler is bound to its own ffrm, so several buttons can coexist,
        ' each raising a different form.
        AddHandler BotonArriba.Click, Sub() ffrm.BringToFront
        AddHandler menuboton.Click, AddressOf cierrame
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens BuscarTrabajadorV2 from the BuscarLibres menu item.
    ''' </summary>
    Private Sub BuscarLibresToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BuscarLibresToolStripMenuItem.Click
        Dim ffrm As New BuscarTrabajadorV2
        ' The check and the button Name both use the class name, including its V2 suffix.
        If VerFormAbierto("BuscarTrabajadorV2") Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        ffrm.TopLevel = False
        ffrm.Dock = DockStyle.Fill
        ffrm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ffrm.TopMost = True

        PanelContenedor.Controls.Add(ffrm)
        ffrm.Show()
        ffrm.BringToFront()
        NomForm = BuscarTrabajadorV2.Text
        BotonArriba = New Button
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        BotonArriba.Name = "BuscarTrabajadorV2"
        BotonArriba.Parent = FlowLayoutbotones
        BotonArriba.Dock = DockStyle.Left
        menuboton = New ContextMenuStrip
        menuboton.Items.Add("Cerrar formulario")
        BotonArriba.ContextMenuStrip = menuboton
        menuboton.Name = ffrm.Name
        FlowLayoutbotones.Controls.Add(BotonArriba)
        AddHandler menuboton.Click,
            Sub()
                ffrm.close()
            End Sub
        AddHandler BotonArriba.Click, Sub() ffrm.BringToFront
        AddHandler menuboton.Click, AddressOf cierrame
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' This handler is wired to two menu items, HorasTrabajadas and PorHoras. Either one opens
    ''' TrabajadoresHoras, and both share this single name check, so whichever is clicked second
    ''' while the form is open is refused.
    ''' </summary>
    Private Sub HorasTrabajadasToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles HorasTrabajadasToolStripMenuItem1.Click, PorHorasToolStripMenuItem1.Click
        Dim ffrm As New TrabajadoresHoras
        If VerFormAbierto("TrabajadoresHoras") Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        ffrm.TopLevel = False
        ffrm.Dock = DockStyle.Fill
        ffrm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ffrm.TopMost = True

        PanelContenedor.Controls.Add(ffrm)
        ffrm.Show()
        ffrm.BringToFront()
        ' The caption comes from the TrabajadoresHoras default instance, so both menu entries
        ' produce the same button text.
        NomForm = TrabajadoresHoras.Text
        BotonArriba = New Button
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        BotonArriba.Name = "TrabajadoresHoras"
        BotonArriba.Parent = FlowLayoutbotones
        BotonArriba.Dock = DockStyle.Left
        menuboton = New ContextMenuStrip
        menuboton.Items.Add("Cerrar formulario")
        BotonArriba.ContextMenuStrip = menuboton
        menuboton.Name = ffrm.Name
        FlowLayoutbotones.Controls.Add(BotonArriba)
        AddHandler menuboton.Click,
            Sub()
                ffrm.close()
            End Sub
        AddHandler BotonArriba.Click, Sub() ffrm.BringToFront
        AddHandler menuboton.Click, AddressOf cierrame
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens HorasRestantes from its menu item.
    ''' </summary>
    Private Sub HorasRestantesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HorasRestantesToolStripMenuItem.Click
        Dim ffrm As New HorasRestantes
        If VerFormAbierto("HorasRestantes") Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        ffrm.TopLevel = False
        ffrm.Dock = DockStyle.Fill
        ffrm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ffrm.TopMost = True

        PanelContenedor.Controls.Add(ffrm)
        ' Show comes after Controls.Add, so the form first appears already inside PanelContenedor.
        ffrm.Show()
        ffrm.BringToFront()
        NomForm = HorasRestantes.Text
        BotonArriba = New Button
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        BotonArriba.Name = "HorasRestantes"
        BotonArriba.Parent = FlowLayoutbotones
        BotonArriba.Dock = DockStyle.Left
        menuboton = New ContextMenuStrip
        menuboton.Items.Add("Cerrar formulario")
        BotonArriba.ContextMenuStrip = menuboton
        menuboton.Name = ffrm.Name
        FlowLayoutbotones.Controls.Add(BotonArriba)
        AddHandler menuboton.Click,
            Sub()
                ffrm.close()
            End Sub
        AddHandler BotonArriba.Click, Sub() ffrm.BringToFront
        AddHandler menuboton.Click, AddressOf cierrame
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens verfirmavb with the same name check as the ControlEntradasYSalidas handler, so while
    ''' either one has the form open, the other shows the message instead.
    ''' </summary>
    Private Sub VERFIRMAToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Dim ffrm As New verfirmavb
        If VerFormAbierto("verfirmavb") Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        ffrm.TopLevel = False
        ffrm.Dock = DockStyle.Fill
        ffrm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ffrm.TopMost = True

        PanelContenedor.Controls.Add(ffrm)
        ffrm.Show()
        ffrm.BringToFront()
        ' The caption comes from the verfirmavb default instance.
        NomForm = verfirmavb.Text
        BotonArriba = New Button
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        BotonArriba.Name = "verfirmavb"
        BotonArriba.Parent = FlowLayoutbotones
        BotonArriba.Dock = DockStyle.Left
        menuboton = New ContextMenuStrip
        menuboton.Items.Add("Cerrar formulario")
        BotonArriba.ContextMenuStrip = menuboton
        menuboton.Name = ffrm.Name
        FlowLayoutbotones.Controls.Add(BotonArriba)
        AddHandler menuboton.Click,
            Sub()
                ffrm.close()
            End Sub
        AddHandler BotonArriba.Click, Sub() ffrm.BringToFront
        AddHandler menuboton.Click, AddressOf cierrame
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens PendientesFacturar from the PendientesCerrar menu item.
    ''' </summary>
    Private Sub PendientesCerrarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PendientesCerrarToolStripMenuItem.Click
        Dim ffrm As New PendientesFacturar
        ' The check uses the same string as the PendientesDeCerrar handler, so the two menu items
        ' share one open form.
        If VerFormAbierto("PendientesFacturar") Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        ffrm.TopLevel = False
        ffrm.Dock = DockStyle.Fill
        ffrm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ffrm.TopMost = True

        PanelContenedor.Controls.Add(ffrm)
        ffrm.Show()
        ffrm.BringToFront()
        NomForm = PendientesFacturar.Text
        BotonArriba = New Button
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        BotonArriba.Name = "PendientesFacturar"
        BotonArriba.Parent = FlowLayoutbotones
        BotonArriba.Dock = DockStyle.Left
        menuboton = New ContextMenuStrip
        menuboton.Items.Add("Cerrar formulario")
        BotonArriba.ContextMenuStrip = menuboton
        menuboton.Name = ffrm.Name
        FlowLayoutbotones.Controls.Add(BotonArriba)
        AddHandler menuboton.Click,
            Sub()
                ffrm.close()
            End Sub
        AddHandler BotonArriba.Click, Sub() ffrm.BringToFront
        AddHandler menuboton.Click, AddressOf cierrame
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' This is a second entry point to PendientesFacturar, identical to the handler above. While
    ''' the form is open, whichever of the two menu items runs second only shows the message.
    ''' </summary>
    Private Sub PendientesDeCerrarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PendientesDeCerrarToolStripMenuItem.Click
        Dim ffrm As New PendientesFacturar
        If VerFormAbierto("PendientesFacturar") Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        ffrm.TopLevel = False
        ffrm.Dock = DockStyle.Fill
        ffrm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ffrm.TopMost = True

        PanelContenedor.Controls.Add(ffrm)
        ffrm.Show()
        ffrm.BringToFront()
        NomForm = PendientesFacturar.Text
        BotonArriba = New Button
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        ' Both PendientesFacturar handlers give their button the same Name.
        BotonArriba.Name = "PendientesFacturar"
        BotonArriba.Parent = FlowLayoutbotones
        BotonArriba.Dock = DockStyle.Left
        menuboton = New ContextMenuStrip
        menuboton.Items.Add("Cerrar formulario")
        BotonArriba.ContextMenuStrip = menuboton
        ' As in every handler, the strip takes ffrm.Name, which is what cierrame can read from its
        ' sender.
        menuboton.Name = ffrm.Name
        FlowLayoutbotones.Controls.Add(BotonArriba)
        AddHandler menuboton.Click,
            Sub()
                ffrm.close()
            End Sub
        AddHandler BotonArriba.Click, Sub() ffrm.BringToFront
        AddHandler menuboton.Click, AddressOf cierrame
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens BaseContactos from the NuevaEntrada menu item.
    ''' </summary>
    Private Sub NuevaEntradaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NuevaEntradaToolStripMenuItem.Click
        Dim ffrm As New BaseContactos
        If VerFormAbierto("BaseContactos") Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        ffrm.TopLevel = False
        ffrm.Dock = DockStyle.Fill
        ffrm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ffrm.TopMost = True

        PanelContenedor.Controls.Add(ffrm)
        ffrm.Show()
        ffrm.BringToFront()
        ' The caption comes from the BaseContactos default instance.
        NomForm = BaseContactos.Text
        BotonArriba = New Button
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        BotonArriba.Name = "BaseContactos"
        BotonArriba.Parent = FlowLayoutbotones
        BotonArriba.Dock = DockStyle.Left
        menuboton = New ContextMenuStrip
        menuboton.Items.Add("Cerrar formulario")
        BotonArriba.ContextMenuStrip = menuboton
        menuboton.Name = ffrm.Name
        FlowLayoutbotones.Controls.Add(BotonArriba)
        ' This closure closes only the BaseContactos instance created in this call.
        AddHandler menuboton.Click,
            Sub()
                ffrm.close()
            End Sub
        AddHandler BotonArriba.Click, Sub() ffrm.BringToFront
        AddHandler menuboton.Click, AddressOf cierrame
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens NuevaPeticion from its menu item.
    ''' </summary>
    Private Sub NuevaPeticionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NuevaPeticionToolStripMenuItem.Click
        Dim ffrm As New NuevaPeticion
        If VerFormAbierto("NuevaPeticion") Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        ffrm.TopLevel = False
        ffrm.Dock = DockStyle.Fill
        ffrm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ffrm.TopMost = True

        ' Adding the form to PanelContenedor is what gives it a parent; without the earlier
        ' TopLevel change, this Add throws.
        PanelContenedor.Controls.Add(ffrm)
        ffrm.Show()
        ffrm.BringToFront()
        NomForm = NuevaPeticion.Text
        BotonArriba = New Button
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        BotonArriba.Name = "NuevaPeticion"
        BotonArriba.Parent = FlowLayoutbotones
        BotonArriba.Dock = DockStyle.Left
        menuboton = New ContextMenuStrip
        menuboton.Items.Add("Cerrar formulario")
        BotonArriba.ContextMenuStrip = menuboton
        menuboton.Name = ffrm.Name
        FlowLayoutbotones.Controls.Add(BotonArriba)
        AddHandler menuboton.Click,
            Sub()
                ffrm.close()
            End Sub
        AddHandler BotonArriba.Click, Sub() ffrm.BringToFront
        AddHandler menuboton.Click, AddressOf cierrame
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens VerPeticionesPisos from the Peticiones menu item.
    ''' </summary>
    Private Sub PeticionesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PeticionesToolStripMenuItem.Click
        Dim ffrm As New VerPeticionesPisos
        If VerFormAbierto("VerPeticionesPisos") Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        ffrm.TopLevel = False
        ffrm.Dock = DockStyle.Fill
        ffrm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ffrm.TopMost = True

        PanelContenedor.Controls.Add(ffrm)
        ffrm.Show()
        ffrm.BringToFront()
        ' The caption comes from the VerPeticionesPisos default instance.
        NomForm = VerPeticionesPisos.Text
        BotonArriba = New Button
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        BotonArriba.Name = "VerPeticionesPisos"
        BotonArriba.Parent = FlowLayoutbotones
        BotonArriba.Dock = DockStyle.Left
        menuboton = New ContextMenuStrip
        menuboton.Items.Add("Cerrar formulario")
        BotonArriba.ContextMenuStrip = menuboton
        menuboton.Name = ffrm.Name
        FlowLayoutbotones.Controls.Add(BotonArriba)
        AddHandler menuboton.Click,
            Sub()
                ffrm.close()
            End Sub
        ' Clicking the button raises this VerPeticionesPisos instance even after other forms have
        ' been opened over it.
        AddHandler BotonArriba.Click, Sub() ffrm.BringToFront
        AddHandler menuboton.Click, AddressOf cierrame
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens verfirmavb from the ControlEntradasYSalidas menu item and shares its name check with
    ''' the VERFIRMA handler.
    ''' </summary>
    Private Sub ControlEntradasYSalidasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ControlEntradasYSalidasToolStripMenuItem.Click
        Dim ffrm As New verfirmavb
        If VerFormAbierto("verfirmavb") Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        ffrm.TopLevel = False
        ffrm.Dock = DockStyle.Fill
        ffrm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ffrm.TopMost = True

        PanelContenedor.Controls.Add(ffrm)
        ffrm.Show()
        ffrm.BringToFront()
        NomForm = verfirmavb.Text
        BotonArriba = New Button
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        ' This button Name is the same one the VERFIRMA handler gives its button for the same
        ' form.
        BotonArriba.Name = "verfirmavb"
        BotonArriba.Parent = FlowLayoutbotones
        BotonArriba.Dock = DockStyle.Left
        menuboton = New ContextMenuStrip
        menuboton.Items.Add("Cerrar formulario")
        BotonArriba.ContextMenuStrip = menuboton
        menuboton.Name = ffrm.Name
        FlowLayoutbotones.Controls.Add(BotonArriba)
        AddHandler menuboton.Click,
            Sub()
                ffrm.close()
            End Sub
        AddHandler BotonArriba.Click, Sub() ffrm.BringToFront
        AddHandler menuboton.Click, AddressOf cierrame
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens sqltrabajadores from the Sqlbancos menu item. The open check and the button Name both
    ''' use "sqltrabajadores".
    ''' </summary>
    Private Sub SqlbancosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SqlbancosToolStripMenuItem.Click
        Dim ffrm As New sqltrabajadores
        If VerFormAbierto("sqltrabajadores") Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        ffrm.TopLevel = False
        ffrm.Dock = DockStyle.Fill
        ffrm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ffrm.TopMost = True

        PanelContenedor.Controls.Add(ffrm)
        ffrm.Show()
        ffrm.BringToFront()
        ' The caption comes from the sqltrabajadores default instance.
        NomForm = sqltrabajadores.Text
        BotonArriba = New Button
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        BotonArriba.Name = "sqltrabajadores"
        BotonArriba.Parent = FlowLayoutbotones
        BotonArriba.Dock = DockStyle.Left
        menuboton = New ContextMenuStrip
        menuboton.Items.Add("Cerrar formulario")
        BotonArriba.ContextMenuStrip = menuboton
        menuboton.Name = ffrm.Name
        FlowLayoutbotones.Controls.Add(BotonArriba)
        AddHandler menuboton.Click,
            Sub()
                ffrm.close()
            End Sub
        ' The button click raises the form created in this call, whatever BotonArriba holds later.
        AddHandler BotonArriba.Click, Sub() ffrm.BringToFront
        AddHandler menuboton.Click, AddressOf cierrame
        ' The cursor is reset only on this success path, which is the only path that set it.
        Me.Cursor = Cursors.Default
    End Sub

End Class
