' Embeds each of several tool forms inside PanelContenedor when its menu entry is clicked, and
' keeps a row of buttons in FlowLayoutbotones with one button per opened tool. Every handler
' follows the same path: build the form, ask VerFormAbierto whether its key is already open, and
' then either show a message or embed the form docked and borderless, bring it to the front and
' add its button. The fields NomForm, BotonArriba and menuboton only ever hold the most recent
' tool's caption, button and menu. Each tool's later switching and closing comes from lambdas that
' captured that tool's own local form. Closing goes through the button's context menu, which
' closes the form and then calls cierrame.
Imports System.Data.OleDb
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports Newtonsoft.Json.Linq

Partial Public Class MDIMenu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens ConfigCliente filling the central panel, unless VerFormAbierto reports it open. It
    ''' then adds a top button that brings the form forward, with a context menu that closes it.
    ''' Every handler below repeats this sequence for its own form class and key.
    ''' </summary>
    Private Sub ConfigurarClientesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConfigurarClientesToolStripMenuItem.Click
        ' The form is built before the check. Its constructor therefore runs even when the message
        ' is shown and this instance is never displayed.
        Dim nuevoform As New ConfigCliente
        ' This key and BotonArriba.Name below are the same literal in every handler in this class.
        Dim open = VerFormAbierto("ConfigCliente")
        ' The returned Boolean alone picks the branch. True ends the method after the message,
        ' with no button, menu or handler created. False runs the embedding steps below.
        If open Then
            ' MsgBox is modal, so this click handler does not return until the message is
            ' dismissed. nuevoform is then dropped without ever being added to a control.
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else
            ' The wait cursor is reset only by the Default assignment at the end of this branch,
            ' so an exception in any step between them leaves it showing.
            Me.Cursor = Cursors.WaitCursor

            ' TopLevel must be False before the form goes into PanelContenedor.Controls. Windows
            ' Forms throws an ArgumentException when a top-level form is added as a child of
            ' another control.
            nuevoform.TopLevel = False
            ' Every tool fills the same panel, so open tools overlap completely and only their
            ' z-order decides which one is visible.
            nuevoform.Dock = DockStyle.Fill
            ' With no border or caption bar, the embedded form offers no frame to move, resize or
            ' close it. Switching and closing are left to the top button and its menu.
            nuevoform.FormBorderStyle = FormBorderStyle.None
            nuevoform.TopMost = True

            ' Adding the form makes PanelContenedor its parent. It is then laid out and clipped
            ' inside the panel, and Dock = Fill sizes it to the panel's client area.
            PanelContenedor.Controls.Add(nuevoform)

            ' A form added to a parent stays hidden until Show is called. Adding it first means it
            ' appears already inside the panel rather than as a separate window.
            nuevoform.Show()

            ' This puts the new form above any tools already in the panel. The top button's Click
            ' repeats it later to switch between tools.
            nuevoform.BringToFront()

            ' ConfigCliente.Text reads the Visual Basic default instance of the form class, not
            ' nuevoform, so the button text is that instance's caption.
            NomForm = ConfigCliente.Text

            ' BotonArriba is a class field, so each open overwrites it. The previous button
            ' survives because FlowLayoutbotones still holds it, and its Click lambda still points
            ' at its own form.
            BotonArriba = New Button
            ' AutoSize lets the button grow to the width of its caption, so a long form title is
            ' not cut off.
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "ConfigCliente"
            ' Setting Parent already places the button in FlowLayoutbotones before the explicit
            ' Controls.Add further down.
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left

            ' A fresh strip for each tool keeps each button's menu, and the handlers attached to
            ' that menu, bound to a single form.
            menuboton = New ContextMenuStrip
            ' The strip holds a single item, and it gets no handler of its own; the close logic
            ' hangs on the strip's Click.
            menuboton.Items.Add("Cerrar formulario")
            ' Attaching the strip here is what makes a right-click on this button open the close
            ' menu.
            BotonArriba.ContextMenuStrip = menuboton
            ' The strip takes the embedded form's Name, not the key string used for the button.
            menuboton.Name = nuevoform.Name


            ' The button already belongs to FlowLayoutbotones through Parent, so this call does
            ' not add a second entry, and each open shows one button.
            FlowLayoutbotones.Controls.Add(BotonArriba)

            ' Handlers on one event run in the order they were added, so this Close runs before
            ' cierrame. Both are attached to the strip's own Click, not to the item, so a click
            ' anywhere on the strip fires them.
            AddHandler menuboton.Click, Sub() nuevoform.Close()

            ' Each lambda captures the local nuevoform. That keeps every button and menu tied to
            ' its own form, even after the BotonArriba and menuboton fields are replaced by the
            ' next tool opened.
            AddHandler BotonArriba.Click, Sub() nuevoform.BringToFront()

            ' Because cierrame is attached by method reference, it receives menuboton as its
            ' sender, carrying the Name copied from nuevoform above.
            AddHandler menuboton.Click, AddressOf cierrame

            ' Only the open branch changes the cursor, so the already-open branch needs no reset.
            Me.Cursor = Cursors.Default

        End If

    End Sub

    ''' <summary>
    ''' Same sequence as the ConfigCliente handler, for EstudiantesDisp.
    ''' </summary>
    Private Sub AlumnosDeCursosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AlumnosDeCursosToolStripMenuItem.Click
        ' The object built here is separate from the default EstudiantesDisp instance that
        ' supplies the button caption further down.
        Dim nuevoform As New EstudiantesDisp
        ' A second click on this entry while its tool counts as open stops at the message. The
        ' existing EstudiantesDisp and its button are left unchanged.
        Dim open = VerFormAbierto("EstudiantesDisp")
        If open Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else
            Me.Cursor = Cursors.WaitCursor

            nuevoform.TopLevel = False
            nuevoform.Dock = DockStyle.Fill
            nuevoform.FormBorderStyle = FormBorderStyle.None
            nuevoform.TopMost = True

            ' TopLevel is already False at this point, and the panel owns the form before Show
            ' runs, so the form is never displayed as a window of its own.
            PanelContenedor.Controls.Add(nuevoform)

            nuevoform.Show()

            nuevoform.BringToFront()

            ' If no default EstudiantesDisp exists yet, reading .Text creates one. This class's
            ' constructor can therefore run twice during a single open: once for nuevoform and
            ' once here.
            NomForm = EstudiantesDisp.Text

            ' Example: open ConfigCliente, then EstudiantesDisp. BotonArriba now refers to the
            ' EstudiantesDisp button, while the ConfigCliente button still brings ConfigCliente
            ' forward through its own lambda.
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "EstudiantesDisp"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left

            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            ' Nothing in this method reads the strip's Name after this line. Setting it after the
            ' strip is attached to the button therefore changes nothing here.
            menuboton.Name = nuevoform.Name


            FlowLayoutbotones.Controls.Add(BotonArriba)

            ' On a click, the strip runs Close on this EstudiantesDisp first and cierrame second,
            ' in the order of these AddHandler lines. Reordering the lines reverses that.
            AddHandler menuboton.Click, Sub() nuevoform.Close()

            AddHandler BotonArriba.Click, Sub() nuevoform.BringToFront()

            AddHandler menuboton.Click, AddressOf cierrame

            ' The reset comes after every handler is attached, so the normal cursor returns only
            ' once the tool is fully wired.
            Me.Cursor = Cursors.Default

        End If

    End Sub

    ''' <summary>
    ''' This entry opens ControlPedidos, with the key "ControlPedidos".
    ''' </summary>
    Private Sub PresenciasPorMesesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PresenciasPorMesesToolStripMenuItem.Click
        Dim nuevoform As New ControlPedidos
        ' VerFormAbierto receives a literal string, not the type. Renaming the ControlPedidos
        ' class would leave this key and the button Name below unchanged.
        Dim open = VerFormAbierto("ControlPedidos")
        If open Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else
            Me.Cursor = Cursors.WaitCursor

            nuevoform.TopLevel = False
            nuevoform.Dock = DockStyle.Fill
            nuevoform.FormBorderStyle = FormBorderStyle.None
            nuevoform.TopMost = True

            ' The form keeps filling the panel when the main window is resized, because Dock =
            ' Fill is applied again on every layout of the panel.
            PanelContenedor.Controls.Add(nuevoform)

            nuevoform.Show()

            ' Without this call, the new form could stay hidden behind an earlier tool that fills
            ' the same panel, and the click would seem to do nothing.
            nuevoform.BringToFront()

            ' The caption comes from the default ControlPedidos instance. A Text set on nuevoform
            ' after this point would not reach the button.
            NomForm = ControlPedidos.Text

            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "ControlPedidos"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left

            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = nuevoform.Name


            FlowLayoutbotones.Controls.Add(BotonArriba)

            ' Close on a form shown with Show disposes it once closing completes. A disposed
            ' control leaves its parent's Controls, so PanelContenedor then drops this
            ' ControlPedidos.
            AddHandler menuboton.Click, Sub() nuevoform.Close()

            ' The lambda keeps nuevoform reachable for as long as the button holds this handler.
            AddHandler BotonArriba.Click, Sub() nuevoform.BringToFront()

            AddHandler menuboton.Click, AddressOf cierrame

            Me.Cursor = Cursors.Default

        End If
    End Sub

    ''' <summary>
    ''' This entry opens ControlPedidosAño, with the key "ControlPedidosAño".
    ''' </summary>
    Private Sub PresenciasPorAñosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PresenciasPorAñosToolStripMenuItem.Click
        Dim nuevoform As New ControlPedidosAño
        ' The key keeps the ñ of the class name. It is compared as a string, so this literal and
        ' the button Name below must keep that same spelling.
        Dim open = VerFormAbierto("ControlPedidosAño")
        If open Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else
            Me.Cursor = Cursors.WaitCursor

            nuevoform.TopLevel = False
            nuevoform.Dock = DockStyle.Fill
            nuevoform.FormBorderStyle = FormBorderStyle.None
            nuevoform.TopMost = True

            PanelContenedor.Controls.Add(nuevoform)

            nuevoform.Show()

            nuevoform.BringToFront()

            NomForm = ControlPedidosAño.Text

            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "ControlPedidosAño"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left

            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = nuevoform.Name


            ' Buttons are appended, so with several tools open the strip lists them in the order
            ' the tools were opened.
            FlowLayoutbotones.Controls.Add(BotonArriba)

            ' Both Close and cierrame hang on this strip only, so closing this tool through its
            ' menu does not touch any other tool's menu.
            AddHandler menuboton.Click, Sub() nuevoform.Close()

            AddHandler BotonArriba.Click, Sub() nuevoform.BringToFront()

            AddHandler menuboton.Click, AddressOf cierrame

            Me.Cursor = Cursors.Default

        End If
    End Sub

    ''' <summary>
    ''' This entry opens ControlPresenciasComparavb, with the key "ControlPresenciasComparavb".
    ''' </summary>
    Private Sub ComparativaPorAñosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ComparativaPorAñosToolStripMenuItem.Click
        Dim nuevoform As New ControlPresenciasComparavb
        Dim open = VerFormAbierto("ControlPresenciasComparavb")
        If open Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else
            Me.Cursor = Cursors.WaitCursor

            nuevoform.TopLevel = False
            nuevoform.Dock = DockStyle.Fill
            nuevoform.FormBorderStyle = FormBorderStyle.None
            nuevoform.TopMost = True

            ' Every tool shares PanelContenedor, so after this Add the panel holds one more
            ' full-size form. Older tools stay in Controls until they are closed.
            PanelContenedor.Controls.Add(nuevoform)

            nuevoform.Show()

            nuevoform.BringToFront()

            NomForm = ControlPresenciasComparavb.Text

            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "ControlPresenciasComparavb"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left

            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = nuevoform.Name


            FlowLayoutbotones.Controls.Add(BotonArriba)

            AddHandler menuboton.Click, Sub() nuevoform.Close()

            ' A click on the button only changes z-order. The form is not reloaded or recreated,
            ' so it keeps whatever state the user left in it.
            AddHandler BotonArriba.Click, Sub() nuevoform.BringToFront()

            AddHandler menuboton.Click, AddressOf cierrame

            Me.Cursor = Cursors.Default

        End If

    End Sub

    ''' <summary>
    ''' This entry opens Funciones, with the key "Funciones".
    ''' </summary>
    Private Sub FuncionesPorCategoríaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FuncionesPorCategoríaToolStripMenuItem.Click
        Dim nuevoform As New Funciones
        Dim open = VerFormAbierto("Funciones")
        If open Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else
            Me.Cursor = Cursors.WaitCursor

            nuevoform.TopLevel = False
            nuevoform.Dock = DockStyle.Fill
            nuevoform.FormBorderStyle = FormBorderStyle.None
            nuevoform.TopMost = True

            PanelContenedor.Controls.Add(nuevoform)

            nuevoform.Show()

            nuevoform.BringToFront()

            ' NomForm is a shared field, so after this line it holds the caption of Funciones
            ' until the next tool is opened.
            NomForm = Funciones.Text

            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "Funciones"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left

            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = nuevoform.Name


            FlowLayoutbotones.Controls.Add(BotonArriba)

            AddHandler menuboton.Click, Sub() nuevoform.Close()

            AddHandler BotonArriba.Click, Sub() nuevoform.BringToFront()

            ' cierrame is the same method for every tool. What tells one call from another is the
            ' strip passed as sender.
            AddHandler menuboton.Click, AddressOf cierrame

            Me.Cursor = Cursors.Default

        End If
    End Sub

    ''' <summary>
    ''' This entry opens Presupuestos, with the key "Presupuestos".
    ''' </summary>
    Private Sub PresupuestosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PresupuestosToolStripMenuItem.Click
        Dim nuevoform As New Presupuestos
        Dim open = VerFormAbierto("Presupuestos")
        If open Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else
            Me.Cursor = Cursors.WaitCursor

            nuevoform.TopLevel = False
            nuevoform.Dock = DockStyle.Fill
            nuevoform.FormBorderStyle = FormBorderStyle.None
            nuevoform.TopMost = True

            PanelContenedor.Controls.Add(nuevoform)

            nuevoform.Show()

            nuevoform.BringToFront()

            NomForm = Presupuestos.Text

            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "Presupuestos"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left

            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            ' The Name comes from the Presupuestos instance itself. It need not equal the key
            ' string passed to VerFormAbierto.
            menuboton.Name = nuevoform.Name


            FlowLayoutbotones.Controls.Add(BotonArriba)

            AddHandler menuboton.Click, Sub() nuevoform.Close()

            AddHandler BotonArriba.Click, Sub() nuevoform.BringToFront()

            AddHandler menuboton.Click, AddressOf cierrame

            Me.Cursor = Cursors.Default

        End If
    End Sub

    ''' <summary>
    ''' This entry and EnvioDeNominasAShercontrol both create craepdfPartido and both check the key
    ''' "CraePDFPartido", so they share one duplicate check and one button name.
    ''' </summary>
    Private Sub PartirPDFToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PartirPDFToolStripMenuItem.Click
        Dim nuevoform As New craepdfPartido
        Dim open = VerFormAbierto("CraePDFPartido")
        If open Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else
            Me.Cursor = Cursors.WaitCursor

            nuevoform.TopLevel = False
            nuevoform.Dock = DockStyle.Fill
            nuevoform.FormBorderStyle = FormBorderStyle.None
            nuevoform.TopMost = True

            PanelContenedor.Controls.Add(nuevoform)

            nuevoform.Show()

            nuevoform.BringToFront()

            ' craepdfPartido.Text reads the default instance of that class, not nuevoform.
            NomForm = craepdfPartido.Text

            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            ' The EnvioDeNominasAShercontrol handler gives its button this same Name, so the Name
            ' alone cannot tell which entry opened the tool.
            BotonArriba.Name = "CraePDFPartido"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left

            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = nuevoform.Name


            FlowLayoutbotones.Controls.Add(BotonArriba)

            AddHandler menuboton.Click, Sub() nuevoform.Close()

            AddHandler BotonArriba.Click, Sub() nuevoform.BringToFront()

            AddHandler menuboton.Click, AddressOf cierrame

            Me.Cursor = Cursors.Default

        End If
    End Sub

    ''' <summary>
    ''' Same form class and key as PartirPDF, so whatever VerFormAbierto reports for one holds for
    ''' the other.
    ''' </summary>
    Private Sub EnvioDeNominasAShercontrolToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EnvioDeNominasAShercontrolToolStripMenuItem.Click
        Dim nuevoform As New craepdfPartido
        Dim open = VerFormAbierto("CraePDFPartido")
        If open Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else
            Me.Cursor = Cursors.WaitCursor

            nuevoform.TopLevel = False
            nuevoform.Dock = DockStyle.Fill
            nuevoform.FormBorderStyle = FormBorderStyle.None
            nuevoform.TopMost = True

            PanelContenedor.Controls.Add(nuevoform)

            nuevoform.Show()

            nuevoform.BringToFront()

            ' craepdfPartido.Text reads the default instance of that class, not nuevoform.
            NomForm = craepdfPartido.Text

            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "CraePDFPartido"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left

            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            ' As in the PartirPDF handler, the strip's Name comes from the new craepdfPartido
            ' instance, whichever entry created it.
            menuboton.Name = nuevoform.Name


            FlowLayoutbotones.Controls.Add(BotonArriba)

            AddHandler menuboton.Click, Sub() nuevoform.Close()

            AddHandler BotonArriba.Click, Sub() nuevoform.BringToFront()

            AddHandler menuboton.Click, AddressOf cierrame

            Me.Cursor = Cursors.Default

        End If
    End Sub

    ''' <summary>
    ''' This entry opens ModificarHoras, with the key "ModificarHoras".
    ''' </summary>
    Private Sub ModificarHorasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ModificarHorasToolStripMenuItem.Click
        Dim nuevoform As New ModificarHoras
        Dim open = VerFormAbierto("ModificarHoras")
        If open Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else
            Me.Cursor = Cursors.WaitCursor

            nuevoform.TopLevel = False
            nuevoform.Dock = DockStyle.Fill
            nuevoform.FormBorderStyle = FormBorderStyle.None
            nuevoform.TopMost = True

            PanelContenedor.Controls.Add(nuevoform)

            ' Show comes after the Add, so ModificarHoras first becomes visible already docked
            ' inside PanelContenedor.
            nuevoform.Show()

            nuevoform.BringToFront()

            NomForm = ModificarHoras.Text

            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "ModificarHoras"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left

            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = nuevoform.Name


            FlowLayoutbotones.Controls.Add(BotonArriba)

            AddHandler menuboton.Click, Sub() nuevoform.Close()

            AddHandler BotonArriba.Click, Sub() nuevoform.BringToFront()

            AddHandler menuboton.Click, AddressOf cierrame

            Me.Cursor = Cursors.Default

        End If
    End Sub

    ''' <summary>
    ''' This entry and PropagarUnitariosToolStripMenuItem1 both create PropagarUcentro under the key
    ''' "PropagarUcentro", so they share one duplicate check.
    ''' </summary>
    Private Sub PropagarUnitariosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PropagarUnitariosToolStripMenuItem.Click
        Dim nuevoform As New PropagarUcentro
        Dim open = VerFormAbierto("PropagarUcentro")
        If open Then
            ' The message names no tool. Which tool is already open is known only from the entry
            ' that was clicked.
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else
            Me.Cursor = Cursors.WaitCursor

            nuevoform.TopLevel = False
            nuevoform.Dock = DockStyle.Fill
            nuevoform.FormBorderStyle = FormBorderStyle.None
            nuevoform.TopMost = True

            PanelContenedor.Controls.Add(nuevoform)

            nuevoform.Show()

            nuevoform.BringToFront()

            NomForm = PropagarUcentro.Text

            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "PropagarUcentro"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left

            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = nuevoform.Name


            FlowLayoutbotones.Controls.Add(BotonArriba)

            AddHandler menuboton.Click, Sub() nuevoform.Close()

            AddHandler BotonArriba.Click, Sub() nuevoform.BringToFront()

            AddHandler menuboton.Click, AddressOf cierrame

            Me.Cursor = Cursors.Default

        End If
    End Sub

    ''' <summary>
    ''' This entry opens ControlFaltaSYDANIA, with the key "ControlFaltaSYDANIA".
    ''' </summary>
    Private Sub FaltaEnSYDANIAToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles FaltaEnSYDANIAToolStripMenuItem1.Click, ControlFaltaEnSYDANIAToolStripMenuItem.Click
        ' Handles lists two menu items, so either item runs this same code, and the two share one
        ' duplicate check under this key.
        Dim nuevoform As New ControlFaltaSYDANIA
        Dim open = VerFormAbierto("ControlFaltaSYDANIA")
        If open Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else
            Me.Cursor = Cursors.WaitCursor

            nuevoform.TopLevel = False
            nuevoform.Dock = DockStyle.Fill
            nuevoform.FormBorderStyle = FormBorderStyle.None
            nuevoform.TopMost = True

            PanelContenedor.Controls.Add(nuevoform)

            nuevoform.Show()

            nuevoform.BringToFront()

            ' The caption is read from the default ControlFaltaSYDANIA instance after nuevoform is
            ' already on screen, so the form appears before its button exists.
            NomForm = ControlFaltaSYDANIA.Text

            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "ControlFaltaSYDANIA"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left

            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = nuevoform.Name


            FlowLayoutbotones.Controls.Add(BotonArriba)

            AddHandler menuboton.Click, Sub() nuevoform.Close()

            AddHandler BotonArriba.Click, Sub() nuevoform.BringToFront()

            AddHandler menuboton.Click, AddressOf cierrame

            Me.Cursor = Cursors.Default

        End If

    End Sub

    ''' <summary>
    ''' Same form class and key as PropagarUnitariosToolStripMenuItem, so the two entries share one
    ''' duplicate check.
    ''' </summary>
    Private Sub PropagarUnitariosToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles PropagarUnitariosToolStripMenuItem1.Click
        Dim nuevoform As New PropagarUcentro
        Dim open = VerFormAbierto("PropagarUcentro")
        If open Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else
            Me.Cursor = Cursors.WaitCursor

            nuevoform.TopLevel = False
            nuevoform.Dock = DockStyle.Fill
            nuevoform.FormBorderStyle = FormBorderStyle.None
            nuevoform.TopMost = True

            PanelContenedor.Controls.Add(nuevoform)

            nuevoform.Show()

            nuevoform.BringToFront()

            NomForm = PropagarUcentro.Text

            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "PropagarUcentro"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left

            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = nuevoform.Name


            FlowLayoutbotones.Controls.Add(BotonArriba)

            ' Whichever of the two PropagarUcentro entries opened the tool, its own strip closes
            ' the form that this handler created.
            AddHandler menuboton.Click, Sub() nuevoform.Close()

            AddHandler BotonArriba.Click, Sub() nuevoform.BringToFront()

            AddHandler menuboton.Click, AddressOf cierrame

            Me.Cursor = Cursors.Default

        End If
    End Sub

    ''' <summary>
    ''' Same sequence for CfgDescansos.
    ''' </summary>
    Private Sub ConfigurarDescansosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConfigurarDescansosToolStripMenuItem.Click
        Dim nuevoform As New CfgDescansos
        Dim open = VerFormAbierto("CfgDescansos")
        If open Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else
            Me.Cursor = Cursors.WaitCursor

            nuevoform.TopLevel = False
            nuevoform.Dock = DockStyle.Fill
            nuevoform.FormBorderStyle = FormBorderStyle.None
            nuevoform.TopMost = True

            PanelContenedor.Controls.Add(nuevoform)

            nuevoform.Show()

            nuevoform.BringToFront()

            NomForm = CfgDescansos.Text

            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "CfgDescansos"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left

            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = nuevoform.Name


            FlowLayoutbotones.Controls.Add(BotonArriba)

            ' Close and cierrame run for this CfgDescansos only, because the lambda captured this
            ' call's local form and the strip is new.
            AddHandler menuboton.Click, Sub() nuevoform.Close()

            AddHandler BotonArriba.Click, Sub() nuevoform.BringToFront()

            AddHandler menuboton.Click, AddressOf cierrame

            Me.Cursor = Cursors.Default

        End If

    End Sub

    ''' <summary>
    ''' Same sequence for ControlCatPRL.
    ''' </summary>
    Private Sub AsignarCursosPorCategoríaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AsignarCursosPorCategoríaToolStripMenuItem.Click
        Dim nuevoform As New ControlCatPRL
        Dim open = VerFormAbierto("ControlCatPRL")
        If open Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else
            Me.Cursor = Cursors.WaitCursor

            nuevoform.TopLevel = False
            nuevoform.Dock = DockStyle.Fill
            nuevoform.FormBorderStyle = FormBorderStyle.None
            nuevoform.TopMost = True

            PanelContenedor.Controls.Add(nuevoform)

            nuevoform.Show()

            nuevoform.BringToFront()

            NomForm = ControlCatPRL.Text

            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "ControlCatPRL"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left

            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = nuevoform.Name


            FlowLayoutbotones.Controls.Add(BotonArriba)

            AddHandler menuboton.Click, Sub() nuevoform.Close()

            AddHandler BotonArriba.Click, Sub() nuevoform.BringToFront()

            ' Each open attaches its handlers to newly created objects, so repeated opens and
            ' closes never stack handlers on one button or strip.
            AddHandler menuboton.Click, AddressOf cierrame

            ' The cursor returns to Default last, after the button is in the strip and all three
            ' handlers are in place.
            Me.Cursor = Cursors.Default

        End If

    End Sub
End Class
