' Opens each of a set of work forms inside the main window's PanelContenedor instead of as
' separate windows, and allows one instance per form type. Every menu handler except the last
' status-label one follows the same steps: ask VerFormAbierto whether that form type is already
' open, warn and stop if it is, and otherwise embed a new instance in the panel and add a button
' for it to FlowLayoutbotones. The button brings its own form to the front, and the button's
' context menu closes the form and then calls cierrame. The fields NomForm, BotonArriba and
' menuboton are overwritten on every opening, so each button and menu stays tied to its form only
' through the lambdas that capture the local Formulario.
Imports System.Data.SqlClient
Imports System.Deployment.Application
Partial Public Class MDIMenu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens ControlCursosPRL embedded in the panel, with a matching button in the strip above it.
    ''' The handlers below repeat these steps with a different form class and key string, so a
    ''' change to the pattern has to be made in each of them.
    ''' </summary>
    Private Sub ControlCursosToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ControlCursosToolStripMenuItem1.Click
        ' The instance is built before the open check, so when the form is already open this
        ' object is never shown or added to the panel.
        Dim Formulario As ControlCursosPRL = New ControlCursosPRL
        ' The literal is the form class name used as the key for the one-instance rule. The same
        ' text is given to the button's Name below, so both literals should change together if the
        ' class is renamed.
        If VerFormAbierto("ControlCursosPRL") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)

        Else
            Me.Cursor = Cursors.WaitCursor
            ' A Form must stop being top-level before it can be added to another control's
            ' Controls collection; WinForms raises an ArgumentException for a top-level control.
            Formulario.TopLevel = False
            ' Fill docking and no border make the child form take up the whole panel and look like
            ' part of the main window rather than a floating window.
            Formulario.Dock = DockStyle.Fill
            Formulario.FormBorderStyle = FormBorderStyle.None
            Formulario.TopMost = True
            ' The form is added to the panel before Show, so it is first drawn inside the panel
            ' and never appears as a separate window.
            PanelContenedor.Controls.Add(Formulario)
            Formulario.Show()
            ' All embedded forms are docked Fill and overlap in the same panel, so the new one has
            ' to be raised above any form opened earlier.
            Formulario.BringToFront()

            ' The caption is read through the Visual Basic default instance of the class, not from
            ' Formulario, so the button shows the caption the class is designed with.
            NomForm = ControlCursosPRL.Text


            ' BotonArriba is a class-level field that each opening replaces. Earlier buttons stay
            ' alive because FlowLayoutbotones holds them, not because this field does.
            BotonArriba = New Button()
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm

            ' Same string as the VerFormAbierto key above, so the button can be matched to its
            ' form type by name.
            BotonArriba.Name = "ControlCursosPRL"

            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            ' A new strip for each button, so its "Cerrar formulario" entry can only close the
            ' form opened here.
            menuboton = New ContextMenuStrip

            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            ' The strip carries the embedded form's Name, so the strip that cierrame receives as
            ' sender identifies which form it belongs to.
            menuboton.Name = Formulario.Name

            FlowLayoutbotones.Controls.Add(BotonArriba)


            ' The lambdas capture the local Formulario, not the fields. For example, after
            ' ControlCursosPRL and then another form are opened, this button still brings
            ' ControlCursosPRL forward even though BotonArriba now refers to the newer button.
            AddHandler menuboton.Click, Sub() Formulario.Close()
            AddHandler BotonArriba.Click, Sub() Formulario.BringToFront()
            ' Handlers run in the order they were added, so the form is already closed when
            ' cierrame runs for this strip.
            AddHandler menuboton.Click, AddressOf Me.cierrame

            ' The wait cursor covers only the construction and embedding above and is restored
            ' once the button is wired.
            Me.Cursor = Cursors.Default

        End If

    End Sub
    ''' <summary>
    ''' Two menu items share this handler, so either one opens the single TrabajadoresPorMeses view.
    ''' A second click from either item reaches the "already open" message.
    ''' </summary>
    Private Sub ListadoTrabajadoresPorMesesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ListadoTrabajadoresPorMesesToolStripMenuItem.Click, ListadosToolStripMenuItem.Click
        Dim Formulario As TrabajadoresPorMeses = New TrabajadoresPorMeses
        If VerFormAbierto("TrabajadoresPorMeses") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)

        Else
            Me.Cursor = Cursors.WaitCursor
            Formulario.TopLevel = False
            Formulario.Dock = DockStyle.Fill
            Formulario.FormBorderStyle = FormBorderStyle.None
            Formulario.TopMost = True
            PanelContenedor.Controls.Add(Formulario)
            Formulario.Show()
            Formulario.BringToFront()
            ' Caption taken from the default instance of TrabajadoresPorMeses, as in the other
            ' handlers, and used as the button's text.
            NomForm = TrabajadoresPorMeses.Text
            BotonArriba = New Button()
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "TrabajadoresPorMeses"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = Formulario.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            ' Closing and cierrame are both tied to the strip's own Click, so clicking the strip's
            ' single item runs both in this order.
            AddHandler menuboton.Click, Sub() Formulario.Close()
            AddHandler BotonArriba.Click, Sub() Formulario.BringToFront()
            AddHandler menuboton.Click, AddressOf Me.cierrame

            Me.Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Opens CuadranteAnual with the shared embed-and-button steps. Its key string "CuadranteAnual"
    ''' has to stay unique among the handlers for the one-instance check to tell it apart.
    ''' </summary>
    Private Sub CuadranteAnualToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CuadranteAnualToolStripMenuItem.Click
        Dim Formulario As CuadranteAnual = New CuadranteAnual
        If VerFormAbierto("CuadranteAnual") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)


        Else
            Me.Cursor = Cursors.WaitCursor
            Formulario.TopLevel = False
            Formulario.Dock = DockStyle.Fill
            Formulario.FormBorderStyle = FormBorderStyle.None
            Formulario.TopMost = True
            PanelContenedor.Controls.Add(Formulario)
            Formulario.Show()
            Formulario.BringToFront()

            NomForm = CuadranteAnual.Text


            BotonArriba = New Button()
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm

            ' Button name and open-check key are the same literal, as in every handler in this
            ' class.
            BotonArriba.Name = "CuadranteAnual"

            BotonArriba.Parent = FlowLayoutbotones

            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip

            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = Formulario.Name

            FlowLayoutbotones.Controls.Add(BotonArriba)

            AddHandler menuboton.Click, Sub() Formulario.Close()
            AddHandler BotonArriba.Click, Sub() Formulario.BringToFront()
            AddHandler menuboton.Click, AddressOf Me.cierrame

            Me.Cursor = Cursors.Default

        End If
    End Sub
    ''' <summary>
    ''' The billing menu item opens SubirPrecios. The payroll item below opens SubirPreciosN under a
    ''' different key, so both price forms can be open at the same time, each with its own button.
    ''' </summary>
    Private Sub FacturaciónToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FacturaciónToolStripMenuItem.Click
        Dim Formulario As SubirPrecios = New SubirPrecios
        If VerFormAbierto("SubirPrecios") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)


        Else
            Me.Cursor = Cursors.WaitCursor
            Formulario.TopLevel = False
            Formulario.Dock = DockStyle.Fill
            Formulario.FormBorderStyle = FormBorderStyle.None
            Formulario.TopMost = True
            PanelContenedor.Controls.Add(Formulario)
            Formulario.Show()
            Formulario.BringToFront()

            ' Caption for the button comes from the SubirPrecios default instance, not from the
            ' menu item's text.
            NomForm = SubirPrecios.Text


            BotonArriba = New Button()
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm

            BotonArriba.Name = "SubirPrecios"

            BotonArriba.Parent = FlowLayoutbotones

            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip

            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = Formulario.Name

            FlowLayoutbotones.Controls.Add(BotonArriba)

            ' The closures keep this SubirPrecios instance reachable from its button and menu even
            ' after later openings replace BotonArriba and menuboton.
            AddHandler menuboton.Click, Sub() Formulario.Close()
            AddHandler BotonArriba.Click, Sub() Formulario.BringToFront()
            AddHandler menuboton.Click, AddressOf Me.cierrame

            Me.Cursor = Cursors.Default

        End If
    End Sub
    ''' <summary>
    ''' The payroll menu item opens SubirPreciosN. Its key differs from "SubirPrecios" by one
    ''' letter, so the two checks are independent; opening one does not block the other.
    ''' </summary>
    Private Sub NóminasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NóminasToolStripMenuItem.Click
        Dim Formulario As SubirPreciosN = New SubirPreciosN
        If VerFormAbierto("SubirPreciosN") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)


        Else
            Me.Cursor = Cursors.WaitCursor
            Formulario.TopLevel = False
            Formulario.Dock = DockStyle.Fill
            Formulario.FormBorderStyle = FormBorderStyle.None
            Formulario.TopMost = True
            PanelContenedor.Controls.Add(Formulario)
            Formulario.Show()
            Formulario.BringToFront()

            NomForm = SubirPreciosN.Text


            BotonArriba = New Button()
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm

            ' Must match the literal passed to VerFormAbierto above so that button and key refer
            ' to the same form type.
            BotonArriba.Name = "SubirPreciosN"

            BotonArriba.Parent = FlowLayoutbotones

            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip

            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = Formulario.Name

            FlowLayoutbotones.Controls.Add(BotonArriba)

            AddHandler menuboton.Click, Sub() Formulario.Close()
            AddHandler BotonArriba.Click, Sub() Formulario.BringToFront()
            AddHandler menuboton.Click, AddressOf Me.cierrame

            Me.Cursor = Cursors.Default

        End If
    End Sub
    ''' <summary>
    ''' Opens ControlEntregas. This is a different class and key from Entregas further down, so both
    ''' can be embedded at once.
    ''' </summary>
    Private Sub ControlEntregasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ControlEntregasToolStripMenuItem.Click
        Dim Formulario As ControlEntregas = New ControlEntregas
        If VerFormAbierto("ControlEntregas") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)

        Else
            Me.Cursor = Cursors.WaitCursor
            Formulario.TopLevel = False
            Formulario.Dock = DockStyle.Fill
            Formulario.FormBorderStyle = FormBorderStyle.None
            Formulario.TopMost = True
            PanelContenedor.Controls.Add(Formulario)
            Formulario.Show()
            Formulario.BringToFront()

            ' Button text comes from the ControlEntregas class caption.
            NomForm = ControlEntregas.Text


            BotonArriba = New Button()
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm

            BotonArriba.Name = "ControlEntregas"

            BotonArriba.Parent = FlowLayoutbotones

            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip

            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = Formulario.Name

            FlowLayoutbotones.Controls.Add(BotonArriba)

            AddHandler menuboton.Click, Sub() Formulario.Close()
            AddHandler BotonArriba.Click, Sub() Formulario.BringToFront()
            AddHandler menuboton.Click, AddressOf Me.cierrame

            Me.Cursor = Cursors.Default

        End If
    End Sub
    ''' <summary>
    ''' The add-to-warehouse menu item opens ControlAlmacenvb. The class name, including its suffix,
    ''' is the key string and the button name.
    ''' </summary>
    Private Sub AñadirAlAlmacénToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AñadirAlAlmacénToolStripMenuItem.Click
        Dim Formulario As ControlAlmacenvb = New ControlAlmacenvb
        If VerFormAbierto("ControlAlmacenvb") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)

        Else
            Me.Cursor = Cursors.WaitCursor
            Formulario.TopLevel = False
            Formulario.Dock = DockStyle.Fill
            Formulario.FormBorderStyle = FormBorderStyle.None
            Formulario.TopMost = True
            PanelContenedor.Controls.Add(Formulario)
            Formulario.Show()
            Formulario.BringToFront()

            ' Caption read from the ControlAlmacenvb default instance.
            NomForm = ControlAlmacenvb.Text


            BotonArriba = New Button()
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm

            BotonArriba.Name = "ControlAlmacenvb"

            BotonArriba.Parent = FlowLayoutbotones

            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip

            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = Formulario.Name

            FlowLayoutbotones.Controls.Add(BotonArriba)

            ' As in the other handlers, the menu closes this particular instance and the button
            ' raises it, whatever form was opened after it.
            AddHandler menuboton.Click, Sub() Formulario.Close()
            AddHandler BotonArriba.Click, Sub() Formulario.BringToFront()
            AddHandler menuboton.Click, AddressOf Me.cierrame

            Me.Cursor = Cursors.Default

        End If
    End Sub
    ''' <summary>
    ''' The delivered-uniforms menu item opens Entregas. With ControlEntregas also open, the strip
    ''' holds two buttons, and each one raises its own form because each lambda captured a different
    ''' local instance.
    ''' </summary>
    Private Sub ControlUniformesEntregadosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ControlUniformesEntregadosToolStripMenuItem.Click
        Dim Formulario As Entregas = New Entregas
        If VerFormAbierto("Entregas") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else
            Me.Cursor = Cursors.WaitCursor
            Formulario.TopLevel = False
            Formulario.Dock = DockStyle.Fill
            Formulario.FormBorderStyle = FormBorderStyle.None
            Formulario.TopMost = True
            PanelContenedor.Controls.Add(Formulario)
            Formulario.Show()
            Formulario.BringToFront()

            ' Button caption from the Entregas class.
            NomForm = Entregas.Text


            BotonArriba = New Button()
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm

            BotonArriba.Name = "Entregas"

            BotonArriba.Parent = FlowLayoutbotones

            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip

            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = Formulario.Name

            FlowLayoutbotones.Controls.Add(BotonArriba)

            AddHandler menuboton.Click, Sub() Formulario.Close()
            AddHandler BotonArriba.Click, Sub() Formulario.BringToFront()
            AddHandler menuboton.Click, AddressOf Me.cierrame

            Me.Cursor = Cursors.Default

        End If
    End Sub
    ''' <summary>
    ''' Opens ActualizacionForm embedded like the others, so it is subject to the same one-instance
    ''' check under the key "ActualizacionForm".
    ''' </summary>
    Private Sub ActualizarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ActualizarToolStripMenuItem.Click
        Dim Formulario As ActualizacionForm = New ActualizacionForm
        If VerFormAbierto("ActualizacionForm") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)

        Else
            Me.Cursor = Cursors.WaitCursor
            Formulario.TopLevel = False
            Formulario.Dock = DockStyle.Fill
            Formulario.FormBorderStyle = FormBorderStyle.None
            Formulario.TopMost = True
            PanelContenedor.Controls.Add(Formulario)
            Formulario.Show()
            Formulario.BringToFront()

            ' Caption for the button from the ActualizacionForm default instance.
            NomForm = ActualizacionForm.Text


            BotonArriba = New Button()
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm

            BotonArriba.Name = "ActualizacionForm"

            BotonArriba.Parent = FlowLayoutbotones

            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip

            menuboton.Items.Add("Cerrar formulario")

            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = Formulario.Name

            FlowLayoutbotones.Controls.Add(BotonArriba)

            ' Both handlers are attached to the new strip only, so the context menus of earlier
            ' buttons are not affected.
            AddHandler menuboton.Click, Sub() Formulario.Close()
            AddHandler BotonArriba.Click, Sub() Formulario.BringToFront()
            AddHandler menuboton.Click, AddressOf Me.cierrame


            Me.Cursor = Cursors.Default

        End If
    End Sub
    ''' <summary>
    ''' Reached from the menu item and also from ToolStripStatusLabel3 in the status bar, and both
    ''' paths go through the same one-instance check for ControlRatios.
    ''' </summary>
    Private Sub ControlRatiosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ControlRatiosToolStripMenuItem.Click, ToolStripStatusLabel3.Click
        Dim Formulario As ControlRatios = New ControlRatios
        If VerFormAbierto("ControlRatios") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)

        Else
            Me.Cursor = Cursors.WaitCursor
            Formulario.TopLevel = False
            Formulario.Dock = DockStyle.Fill
            Formulario.FormBorderStyle = FormBorderStyle.None
            Formulario.TopMost = True
            PanelContenedor.Controls.Add(Formulario)
            Formulario.Show()
            Formulario.BringToFront()

            ' Caption read from the ControlRatios default instance.
            NomForm = ControlRatios.Text


            BotonArriba = New Button()
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm

            BotonArriba.Name = "ControlRatios"

            BotonArriba.Parent = FlowLayoutbotones

            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip

            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = Formulario.Name

            FlowLayoutbotones.Controls.Add(BotonArriba)

            ' Closing from the menu leaves cierrame to run next, in the order the handlers were
            ' added.
            AddHandler menuboton.Click, Sub() Formulario.Close()
            AddHandler BotonArriba.Click, Sub() Formulario.BringToFront()
            AddHandler menuboton.Click, AddressOf Me.cierrame

            Me.Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' The total-per-worker menu item opens Controlanual. The key keeps the class name's lowercase
    ''' "a", and that exact text is used for both the check and the button.
    ''' </summary>
    Private Sub ControlTotalTrabajadorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ControlTotalTrabajadorToolStripMenuItem.Click
        Dim Formulario As Controlanual = New Controlanual
        If VerFormAbierto("Controlanual") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)

        Else
            Me.Cursor = Cursors.WaitCursor
            Formulario.TopLevel = False
            Formulario.Dock = DockStyle.Fill
            Formulario.FormBorderStyle = FormBorderStyle.None
            Formulario.TopMost = True
            PanelContenedor.Controls.Add(Formulario)
            Formulario.Show()
            Formulario.BringToFront()

            ' Button text from the Controlanual class caption.
            NomForm = Controlanual.Text


            BotonArriba = New Button()
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm

            BotonArriba.Name = "Controlanual"

            BotonArriba.Parent = FlowLayoutbotones

            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip

            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = Formulario.Name

            FlowLayoutbotones.Controls.Add(BotonArriba)

            ' The captured local keeps the button and menu bound to this Controlanual instance.
            AddHandler menuboton.Click, Sub() Formulario.Close()
            AddHandler BotonArriba.Click, Sub() Formulario.BringToFront()
            AddHandler menuboton.Click, AddressOf Me.cierrame


            Me.Cursor = Cursors.Default

        End If
    End Sub
    ''' <summary>
    ''' Opens ControlExcepPRL with the same embed-and-button steps, keyed by its class name.
    ''' </summary>
    Private Sub ExcepcionesPRLToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExcepcionesPRLToolStripMenuItem.Click
        Dim Formulario As ControlExcepPRL = New ControlExcepPRL
        If VerFormAbierto("ControlExcepPRL") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)

        Else
            Me.Cursor = Cursors.WaitCursor
            Formulario.TopLevel = False
            Formulario.Dock = DockStyle.Fill
            Formulario.FormBorderStyle = FormBorderStyle.None
            Formulario.TopMost = True
            PanelContenedor.Controls.Add(Formulario)
            Formulario.Show()
            Formulario.BringToFront()

            ' Caption read from the ControlExcepPRL default instance.
            NomForm = ControlExcepPRL.Text


            BotonArriba = New Button()
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm

            BotonArriba.Name = "ControlExcepPRL"

            BotonArriba.Parent = FlowLayoutbotones

            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip

            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = Formulario.Name

            FlowLayoutbotones.Controls.Add(BotonArriba)

            ' Same close-then-cierrame order as the other handlers.
            AddHandler menuboton.Click, Sub() Formulario.Close()
            AddHandler BotonArriba.Click, Sub() Formulario.BringToFront()
            AddHandler menuboton.Click, AddressOf Me.cierrame

            Me.Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Opens PasandoTrabajadores; the key string is the class name, not the menu item's name.
    ''' </summary>
    Private Sub PasandoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PasandoToolStripMenuItem.Click
        Dim Formulario As PasandoTrabajadores = New PasandoTrabajadores
        If VerFormAbierto("PasandoTrabajadores") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)

        Else
            Me.Cursor = Cursors.WaitCursor
            Formulario.TopLevel = False
            Formulario.Dock = DockStyle.Fill
            Formulario.FormBorderStyle = FormBorderStyle.None
            Formulario.TopMost = True
            PanelContenedor.Controls.Add(Formulario)
            Formulario.Show()
            Formulario.BringToFront()

            ' Button caption from the PasandoTrabajadores default instance.
            NomForm = PasandoTrabajadores.Text


            BotonArriba = New Button()
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm

            BotonArriba.Name = "PasandoTrabajadores"

            BotonArriba.Parent = FlowLayoutbotones

            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip

            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = Formulario.Name

            FlowLayoutbotones.Controls.Add(BotonArriba)

            ' Lambdas capture this handler's Formulario, so the close and raise actions follow
            ' this instance only.
            AddHandler menuboton.Click, Sub() Formulario.Close()
            AddHandler BotonArriba.Click, Sub() Formulario.BringToFront()
            AddHandler menuboton.Click, AddressOf Me.cierrame

            Me.Cursor = Cursors.Default

        End If
    End Sub
    ''' <summary>
    ''' Shows LeyendaEmpresas as a modal dialog through its default instance. It is not embedded,
    ''' gets no button and skips the open check; the main window waits until the dialog closes.
    ''' </summary>
    Private Sub ToolStripStatusLabel33_Click(sender As Object, e As EventArgs) Handles ToolStripStatusLabel33.Click
        LeyendaEmpresas.ShowDialog()
    End Sub
    ''' <summary>
    ''' Opens IngInventario embedded in the panel, one instance at a time under the key
    ''' "IngInventario".
    ''' </summary>
    Private Sub AñadirInventarioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AñadirInventarioToolStripMenuItem.Click
        Dim Formulario As IngInventario = New IngInventario
        If VerFormAbierto("IngInventario") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)

        Else
            Me.Cursor = Cursors.WaitCursor
            Formulario.TopLevel = False
            Formulario.Dock = DockStyle.Fill
            Formulario.FormBorderStyle = FormBorderStyle.None
            Formulario.TopMost = True
            PanelContenedor.Controls.Add(Formulario)
            Formulario.Show()
            Formulario.BringToFront()

            ' Caption for the button from the IngInventario class.
            NomForm = IngInventario.Text


            BotonArriba = New Button()
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm

            BotonArriba.Name = "IngInventario"

            BotonArriba.Parent = FlowLayoutbotones

            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip

            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = Formulario.Name

            FlowLayoutbotones.Controls.Add(BotonArriba)

            ' Raising and closing act on this instance through the captured local, not through the
            ' shared fields.
            AddHandler menuboton.Click, Sub() Formulario.Close()
            AddHandler BotonArriba.Click, Sub() Formulario.BringToFront()
            AddHandler menuboton.Click, AddressOf Me.cierrame

            Me.Cursor = Cursors.Default

        End If
    End Sub
    ''' <summary>
    ''' Opens IngresarChecklist with the same steps. Its key and button name are both
    ''' "IngresarChecklist".
    ''' </summary>
    Private Sub AgregarChecklistToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AgregarChecklistToolStripMenuItem.Click
        Dim Formulario As IngresarChecklist = New IngresarChecklist
        If VerFormAbierto("IngresarChecklist") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)

        Else
            Me.Cursor = Cursors.WaitCursor
            Formulario.TopLevel = False
            Formulario.Dock = DockStyle.Fill
            Formulario.FormBorderStyle = FormBorderStyle.None
            Formulario.TopMost = True
            PanelContenedor.Controls.Add(Formulario)
            Formulario.Show()
            Formulario.BringToFront()

            ' Button text from the IngresarChecklist default instance's caption.
            NomForm = IngresarChecklist.Text


            BotonArriba = New Button()
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm

            BotonArriba.Name = "IngresarChecklist"

            BotonArriba.Parent = FlowLayoutbotones

            BotonArriba.Dock = DockStyle.Left
            menuboton = New ContextMenuStrip

            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = Formulario.Name

            FlowLayoutbotones.Controls.Add(BotonArriba)

            ' The close lambda and cierrame run in this order when the strip is clicked, as in
            ' every embedded form above.
            AddHandler menuboton.Click, Sub() Formulario.Close()
            AddHandler BotonArriba.Click, Sub() Formulario.BringToFront()
            AddHandler menuboton.Click, AddressOf Me.cierrame

            Me.Cursor = Cursors.Default

        End If
    End Sub
End Class
