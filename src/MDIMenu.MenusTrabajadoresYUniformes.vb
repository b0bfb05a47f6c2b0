' Embeds each management screen (workers, uniforms, requests, locations, candidates, tablets and
' others) as a borderless child form that fills PanelContenedor. Each one gets a button in
' FlowLayoutbotones that brings it back to the front, and that button's context menu closes it.
' Every handler builds the form, asks VerFormAbierto whether a screen of that name is already
' there, shows the form and then builds the button and its menu. BotonArriba, NomForm and
' menuboton are shared fields that every open overwrites, so the click handlers work only through
' the local form variable each lambda captures. On close, the inline lambda is always attached
' before cierrame, so it runs first.
Partial Public Class MDIMenu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds only the button from the latest open; earlier buttons stay in FlowLayoutbotones and
    ''' remain wired through their own handlers, not through this field.
    ''' </summary>
    Dim BotonArriba As Button
    ''' <summary>
    ''' Caption for the newest button, read from the form class's default instance just before the
    ''' button is built.
    ''' </summary>
    Dim NomForm As String
    ''' <summary>
    ''' Context menu of the latest button; its Name is set to the embedded form's Name, and cierrame
    ''' receives this strip as sender.
    ''' </summary>
    Dim menuboton As ContextMenuStrip

    ''' <summary>
    ''' Opens INFORMACION inside the window; the comments menus open it too, so the worker is chosen
    ''' before ComentariosTrabajador opens. If VerFormAbierto reports it already open, it shows a
    ''' message and stops. Every open handler below follows the same steps; only screens with a
    ''' change flag ask about saving before closing.
    ''' </summary>
    Private Sub BuscarTrabajadorEnSYDANIAToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BuscarTrabajadorEnSYDANIAToolStripMenuItem.Click, TrabajadoresToolStripMenuItem1.Click, GestiónComentríosToolStripMenuItem.Click, ControlComentríosToolStripMenuItem.Click
        ' The instance is constructed before the open check, so its constructor runs on every
        ' click; when the check stops the method, this instance is never added to the panel or
        ' shown.
        Dim infor As New INFORMACION
        ' Example: the first click adds the screen and a button named "INFORMACION"; a second
        ' click from any of the four menu items while it is open shows the message and adds
        ' nothing.
        If VerFormAbierto("INFORMACION") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
            Exit Sub
        End If
        ' The wait cursor is set only after the check, so the early exit leaves the cursor
        ' unchanged.
        Cursor = Cursors.WaitCursor
        ' A Form must have TopLevel set to False before it can be added to another control's
        ' Controls collection; WinForms throws otherwise.
        infor.TopLevel = False
        ' Fill with no border makes the screen cover the whole panel and look like part of the
        ' main window.
        infor.Dock = DockStyle.Fill
        infor.FormBorderStyle = FormBorderStyle.None
        infor.TopMost = True

        ' Added to the panel before Show, so it first appears inside PanelContenedor rather than
        ' as a separate window.
        PanelContenedor.Controls.Add(infor)
        ' Show followed by BringToFront puts the new screen above any screens already stacked in
        ' the panel.
        infor.Show()
        infor.BringToFront()
        ' INFORMACION here is the class's default instance, not infor, so a title that infor
        ' changes on itself at run time does not reach the button.
        NomForm = INFORMACION.Text
        BotonArriba = New Button
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        BotonArriba.Name = "INFORMACION"
        BotonArriba.Parent = FlowLayoutbotones
        BotonArriba.Dock = DockStyle.Left
        ' A new strip is made for each button, and its single item is the only close path this
        ' code provides for the screen.
        menuboton = New ContextMenuStrip
        menuboton.Items.Add("Cerrar formulario")
        BotonArriba.ContextMenuStrip = menuboton
        ' The strip carries the form's Name, which links the sender that cierrame receives back to
        ' this screen.
        menuboton.Name = infor.Name
        FlowLayoutbotones.Controls.Add(BotonArriba)

        ' A prompt appears only when tengo_cambios is True. If QUIERE_GUARDAR returns True,
        ' GUARDAR_DATOS(True) runs; any other answer skips saving. Either way the form is then
        ' closed and disposed, so no answer keeps the screen open.
        AddHandler menuboton.Click, Sub(sender2 As Object, e2 As EventArgs)
                                        If infor.tengo_cambios = True Then
                                            If QUIERE_GUARDAR() = True Then
                                                infor.GUARDAR_DATOS(True)
                                            End If
                                        End If
                                        infor.Close()
                                        infor.Dispose()
                                    End Sub
        ' This captures infor rather than the field, so clicking an older button still shows its
        ' own screen after later opens have reassigned BotonArriba.
        AddHandler BotonArriba.Click, Sub(sender2 As Object, e2 As EventArgs)
                                          infor.Show()
                                          infor.BringToFront()
                                      End Sub

        ' Handlers run in the order they were attached, so the save and dispose above finish
        ' before cierrame is called.
        AddHandler menuboton.Click, AddressOf cierrame

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same steps for RestAdmin; its close handler checks the flag spelled tengocambios before
    ''' offering to save.
    ''' </summary>
    Private Sub CerrarSolicitudesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CerrarSolicitudesToolStripMenuItem.Click
        ' As above, this instance is built even when the check below ends the method.
        Dim cr As New RestAdmin
        If VerFormAbierto("RestAdmin") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor
        cr.TopLevel = False
        cr.Dock = DockStyle.Fill
        cr.FormBorderStyle = FormBorderStyle.None
        cr.TopMost = True
        PanelContenedor.Controls.Add(cr)
        cr.Show()
        cr.BringToFront()
        ' The caption comes from RestAdmin's default instance, not from cr.
        NomForm = RestAdmin.Text

        BotonArriba = New Button
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        BotonArriba.Name = "RestAdmin"
        BotonArriba.Parent = FlowLayoutbotones
        BotonArriba.Dock = DockStyle.Left
        menuboton = New ContextMenuStrip
        menuboton.Items.Add("Cerrar formulario")
        BotonArriba.ContextMenuStrip = menuboton
        menuboton.Name = cr.Name
        FlowLayoutbotones.Controls.Add(BotonArriba)

        AddHandler menuboton.Click, Sub(sender2 As Object, e2 As EventArgs)
                                        ' Example: with tengocambios True and QUIERE_GUARDAR True,
                                        ' GUARDAR_DATOS(True) runs and then Close; with the flag
                                        ' False, the screen closes without any prompt.
                                        If cr.tengocambios = True Then
                                            If QUIERE_GUARDAR() = True Then
                                                cr.GUARDAR_DATOS(True)
                                            End If
                                        End If
                                        cr.Close()
                                        cr.Dispose()
                                    End Sub
        ' Bound to cr, so this button always brings back this RestAdmin instance.
        AddHandler BotonArriba.Click, Sub(sender2 As Object, e2 As EventArgs)
                                          cr.Show()
                                          cr.BringToFront()
                                      End Sub
        ' Attached after the lambda, so cierrame runs only after cr is closed and disposed.
        AddHandler menuboton.Click, AddressOf cierrame
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same steps for ControlDeUniformes. Its close handler has no save prompt, so the screen
    ''' closes at once.
    ''' </summary>
    Private Sub CobrarUniformesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CobrarUniformesToolStripMenuItem.Click
        Dim cob As New ControlDeUniformes
        If VerFormAbierto("ControlDeUniformes") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor
        cob.TopLevel = False
        cob.Dock = DockStyle.Fill
        cob.FormBorderStyle = FormBorderStyle.None
        cob.TopMost = True

        PanelContenedor.Controls.Add(cob)
        cob.Show()

        cob.BringToFront()
        NomForm = ControlDeUniformes.Text

        BotonArriba = New Button
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        BotonArriba.Name = "ControlDeUniformes"
        BotonArriba.Parent = FlowLayoutbotones
        BotonArriba.Dock = DockStyle.Left
        menuboton = New ContextMenuStrip
        menuboton.Items.Add("Cerrar formulario")
        BotonArriba.ContextMenuStrip = menuboton
        menuboton.Name = cob.Name
        FlowLayoutbotones.Controls.Add(BotonArriba)

        ' Nothing here checks for pending changes; whatever ControlDeUniformes does in its own
        ' closing events is all that runs before Dispose.
        AddHandler menuboton.Click, Sub(sender2 As Object, e2 As EventArgs)
                                        cob.Close()
                                        cob.Dispose()
                                    End Sub
        AddHandler BotonArriba.Click, Sub(sender2 As Object, e2 As EventArgs)
                                          cob.Show()
                                          cob.BringToFront()
                                      End Sub

        ' Runs after the lambda above has already disposed cob.
        AddHandler menuboton.Click, AddressOf cierrame

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same steps for VerCitas, closing without a save prompt.
    ''' </summary>
    Private Sub CitasConPedroToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Dim inf As New VerCitas
        If VerFormAbierto("VerCitas") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor
        inf.TopLevel = False
        inf.Dock = DockStyle.Fill
        inf.FormBorderStyle = FormBorderStyle.None
        inf.TopMost = True

        PanelContenedor.Controls.Add(inf)
        inf.Show()

        inf.BringToFront()
        ' Button caption taken from VerCitas's default instance Text.
        NomForm = VerCitas.Text

        BotonArriba = New Button
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        BotonArriba.Name = "VerCitas"
        BotonArriba.Parent = FlowLayoutbotones
        BotonArriba.Dock = DockStyle.Left
        menuboton = New ContextMenuStrip
        menuboton.Items.Add("Cerrar formulario")
        BotonArriba.ContextMenuStrip = menuboton
        menuboton.Name = inf.Name
        FlowLayoutbotones.Controls.Add(BotonArriba)

        ' Closes and disposes without checking any change flag.
        AddHandler menuboton.Click, Sub(sender2 As Object, e2 As EventArgs)
                                        inf.Close()
                                        inf.Dispose()
                                    End Sub
        AddHandler BotonArriba.Click, Sub(sender2 As Object, e2 As EventArgs)
                                          inf.Show()
                                          inf.BringToFront()
                                      End Sub

        AddHandler menuboton.Click, AddressOf cierrame

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same steps for VerIncidencias, closing without a save prompt.
    ''' </summary>
    Private Sub IncidenciasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles IncidenciasToolStripMenuItem.Click
        Dim inn As New VerIncidencias
        ' Example: with VerIncidencias already embedded, the method shows the message and returns
        ' before the cursor changes or any button is added.
        If VerFormAbierto("VerIncidencias") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor
        inn.TopLevel = False
        inn.Dock = DockStyle.Fill
        inn.FormBorderStyle = FormBorderStyle.None
        inn.TopMost = True

        PanelContenedor.Controls.Add(inn)
        inn.Show()

        inn.BringToFront()
        ' Reads the default instance's Text, so the caption follows the form's designed title.
        NomForm = VerIncidencias.Text

        BotonArriba = New Button
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        BotonArriba.Name = "VerIncidencias"
        BotonArriba.Parent = FlowLayoutbotones
        BotonArriba.Dock = DockStyle.Left
        menuboton = New ContextMenuStrip
        menuboton.Items.Add("Cerrar formulario")
        BotonArriba.ContextMenuStrip = menuboton
        menuboton.Name = inn.Name
        FlowLayoutbotones.Controls.Add(BotonArriba)

        ' No change flag is checked; the screen closes as soon as the menu is clicked.
        AddHandler menuboton.Click, Sub(sender2 As Object, e2 As EventArgs)
                                        inn.Close()
                                        inn.Dispose()
                                    End Sub
        AddHandler BotonArriba.Click, Sub(sender2 As Object, e2 As EventArgs)
                                          inn.Show()
                                          inn.BringToFront()
                                      End Sub

        AddHandler menuboton.Click, AddressOf cierrame

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same steps for DatosTrabajadorConFiltros, closing without a save prompt.
    ''' </summary>
    Private Sub BuscarTrabajadoresConFiltroToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BuscarTrabajadoresConFiltroToolStripMenuItem.Click
        Dim gr As New DatosTrabajadorConFiltros
        If VerFormAbierto("DatosTrabajadorConFiltros") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor
        gr.TopLevel = False
        gr.Dock = DockStyle.Fill
        gr.FormBorderStyle = FormBorderStyle.None
        gr.TopMost = True

        PanelContenedor.Controls.Add(gr)
        gr.Show()
        gr.BringToFront()

        ' Caption taken from the class's default instance rather than gr.
        NomForm = DatosTrabajadorConFiltros.Text

        BotonArriba = New Button
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        BotonArriba.Name = "DatosTrabajadorConFiltros"
        BotonArriba.Parent = FlowLayoutbotones
        BotonArriba.Dock = DockStyle.Left
        menuboton = New ContextMenuStrip
        menuboton.Items.Add("Cerrar formulario")
        BotonArriba.ContextMenuStrip = menuboton
        menuboton.Name = gr.Name
        FlowLayoutbotones.Controls.Add(BotonArriba)

        ' Closes and disposes gr directly, with no check for changes.
        AddHandler menuboton.Click, Sub(sender2 As Object, e2 As EventArgs)
                                        gr.Close()
                                        gr.Dispose()
                                    End Sub
        AddHandler BotonArriba.Click, Sub(sender2 As Object, e2 As EventArgs)
                                          gr.Show()
                                          gr.BringToFront()
                                      End Sub

        ' cierrame runs after gr has been disposed by the handler above.
        AddHandler menuboton.Click, AddressOf cierrame

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same steps for Salones, whose close handler offers to save when tengo_cambios is set.
    ''' </summary>
    Private Sub NuevaUbicacionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NuevaUbicacionToolStripMenuItem.Click
        Dim occ As New Salones
        If VerFormAbierto("Salones") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor

        occ.TopLevel = False
        occ.Dock = DockStyle.Fill
        occ.FormBorderStyle = FormBorderStyle.None
        occ.TopMost = True

        PanelContenedor.Controls.Add(occ)
        occ.Show()
        occ.BringToFront()

        ' Caption read from Salones's default instance, not from occ.
        NomForm = Salones.Text

        BotonArriba = New Button
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        BotonArriba.Name = "Salones"
        BotonArriba.Parent = FlowLayoutbotones
        BotonArriba.Dock = DockStyle.Left
        menuboton = New ContextMenuStrip
        menuboton.Items.Add("Cerrar formulario")
        BotonArriba.ContextMenuStrip = menuboton
        menuboton.Name = occ.Name
        FlowLayoutbotones.Controls.Add(BotonArriba)

        AddHandler menuboton.Click, Sub(sender2 As Object, e2 As EventArgs)
                                        ' The save prompt depends on occ's own tengo_cambios; a
                                        ' False answer from QUIERE_GUARDAR drops the changes, and
                                        ' the screen still closes.
                                        If occ.tengo_cambios = True Then
                                            If QUIERE_GUARDAR() = True Then
                                                occ.GUARDAR_DATOS(True)
                                            End If
                                        End If
                                        occ.Close()
                                        occ.Dispose()
                                    End Sub
        ' Captures occ, so this button keeps reopening the same Salones instance until it is
        ' disposed.
        AddHandler BotonArriba.Click, Sub(sender2 As Object, e2 As EventArgs)
                                          occ.Show()
                                          occ.BringToFront()
                                      End Sub

        AddHandler menuboton.Click, AddressOf cierrame

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same steps for VerTodosUniformes, closing without a save prompt.
    ''' </summary>
    Private Sub VerUniformesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VerUniformesToolStripMenuItem.Click
        Dim ver As New VerTodosUniformes
        If VerFormAbierto("VerTodosUniformes") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor
        ver.TopLevel = False
        ver.Dock = DockStyle.Fill
        ver.FormBorderStyle = FormBorderStyle.None
        ver.TopMost = True

        PanelContenedor.Controls.Add(ver)
        ver.Show()
        ver.BringToFront()

        ' Caption taken from VerTodosUniformes's default instance.
        NomForm = VerTodosUniformes.Text

        BotonArriba = New Button
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        BotonArriba.Name = "VerTodosUniformes"
        BotonArriba.Parent = FlowLayoutbotones
        BotonArriba.Dock = DockStyle.Left
        menuboton = New ContextMenuStrip
        menuboton.Items.Add("Cerrar formulario")
        BotonArriba.ContextMenuStrip = menuboton
        menuboton.Name = ver.Name
        FlowLayoutbotones.Controls.Add(BotonArriba)

        ' No change check; the screen is closed and disposed directly.
        AddHandler menuboton.Click, Sub(sender2 As Object, e2 As EventArgs)
                                        ver.Close()
                                        ver.Dispose()
                                    End Sub
        AddHandler BotonArriba.Click, Sub(sender2 As Object, e2 As EventArgs)
                                          ver.Show()
                                          ver.BringToFront()
                                      End Sub

        AddHandler menuboton.Click, AddressOf cierrame

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same steps for VerificarPeticiones, closing without a save prompt.
    ''' </summary>
    Private Sub ControlPartesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ControlPartesToolStripMenuItem.Click
        Dim gr As New VerificarPeticiones
        If VerFormAbierto("VerificarPeticiones") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor
        gr.TopLevel = False
        gr.Dock = DockStyle.Fill
        gr.FormBorderStyle = FormBorderStyle.None
        gr.TopMost = True

        PanelContenedor.Controls.Add(gr)
        gr.Show()
        gr.BringToFront()

        ' Caption read from the default instance of VerificarPeticiones.
        NomForm = VerificarPeticiones.Text

        BotonArriba = New Button
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        BotonArriba.Name = "VerificarPeticiones"
        BotonArriba.Parent = FlowLayoutbotones
        BotonArriba.Dock = DockStyle.Left
        menuboton = New ContextMenuStrip
        menuboton.Items.Add("Cerrar formulario")
        BotonArriba.ContextMenuStrip = menuboton
        menuboton.Name = gr.Name
        FlowLayoutbotones.Controls.Add(BotonArriba)

        AddHandler menuboton.Click, Sub(sender2 As Object, e2 As EventArgs)
                                        gr.Close()
                                        gr.Dispose()
                                    End Sub
        ' Show and BringToFront switch the panel back to this screen when its button is clicked.
        AddHandler BotonArriba.Click, Sub(sender2 As Object, e2 As EventArgs)
                                          gr.Show()
                                          gr.BringToFront()
                                      End Sub

        ' Attached second, so it runs after gr is closed and disposed.
        AddHandler menuboton.Click, AddressOf cierrame

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same steps for Responsables, closing without a save prompt.
    ''' </summary>
    Private Sub GestionResponsablesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GestionResponsablesToolStripMenuItem.Click
        Dim gr As New Responsables
        If VerFormAbierto("Responsables") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor
        gr.TopLevel = False
        gr.Dock = DockStyle.Fill
        gr.FormBorderStyle = FormBorderStyle.None
        gr.TopMost = True

        PanelContenedor.Controls.Add(gr)
        gr.Show()
        gr.BringToFront()

        ' Caption comes from the default instance of Responsables.
        NomForm = Responsables.Text

        BotonArriba = New Button
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        BotonArriba.Name = "Responsables"
        BotonArriba.Parent = FlowLayoutbotones
        BotonArriba.Dock = DockStyle.Left
        menuboton = New ContextMenuStrip
        menuboton.Items.Add("Cerrar formulario")
        BotonArriba.ContextMenuStrip = menuboton
        menuboton.Name = gr.Name
        FlowLayoutbotones.Controls.Add(BotonArriba)

        ' Closes with no check for pending changes.
        AddHandler menuboton.Click, Sub(sender2 As Object, e2 As EventArgs)
                                        gr.Close()
                                        gr.Dispose()
                                    End Sub
        AddHandler BotonArriba.Click, Sub(sender2 As Object, e2 As EventArgs)
                                          gr.Show()
                                          gr.BringToFront()
                                      End Sub

        AddHandler menuboton.Click, AddressOf cierrame

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Both candidate menu items open the same VerCandidatosSin screen, so using the second item
    ''' while the screen is open from the first shows the message.
    ''' </summary>
    Private Sub CandidatosToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles CandidatosToolStripMenuItem1.Click, CandidatosToolStripMenuItem.Click
        Dim ver As New VerCandidatosSin
        If VerFormAbierto("VerCandidatosSin") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor
        ver.TopLevel = False
        ver.Dock = DockStyle.Fill
        ver.FormBorderStyle = FormBorderStyle.None
        ver.TopMost = True

        PanelContenedor.Controls.Add(ver)
        ver.Show()
        ver.BringToFront()
        ' Caption taken from VerCandidatosSin's default instance, not from ver.
        NomForm = VerCandidatosSin.Text

        BotonArriba = New Button
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        BotonArriba.Name = "VerCandidatosSin"
        BotonArriba.Parent = FlowLayoutbotones
        BotonArriba.Dock = DockStyle.Left
        menuboton = New ContextMenuStrip
        menuboton.Items.Add("Cerrar formulario")
        BotonArriba.ContextMenuStrip = menuboton
        menuboton.Name = ver.Name
        FlowLayoutbotones.Controls.Add(BotonArriba)

        ' Closes and disposes ver without any save prompt.
        AddHandler menuboton.Click, Sub(sender2 As Object, e2 As EventArgs)
                                        ver.Close()
                                        ver.Dispose()
                                    End Sub
        AddHandler BotonArriba.Click, Sub(sender2 As Object, e2 As EventArgs)
                                          ver.Show()
                                          ver.BringToFront()
                                      End Sub

        AddHandler menuboton.Click, AddressOf cierrame

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same steps for TabletEduca, closing without a save prompt.
    ''' </summary>
    Private Sub ControlTabletsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ControlTabletsToolStripMenuItem.Click
        Dim gr As New TabletEduca
        If VerFormAbierto("TabletEduca") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor
        gr.TopLevel = False
        gr.Dock = DockStyle.Fill
        gr.FormBorderStyle = FormBorderStyle.None
        gr.TopMost = True

        PanelContenedor.Controls.Add(gr)
        gr.Show()
        gr.BringToFront()

        ' Caption read from TabletEduca's default instance.
        NomForm = TabletEduca.Text

        BotonArriba = New Button
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        BotonArriba.Name = "TabletEduca"
        BotonArriba.Parent = FlowLayoutbotones
        BotonArriba.Dock = DockStyle.Left
        menuboton = New ContextMenuStrip
        menuboton.Items.Add("Cerrar formulario")
        BotonArriba.ContextMenuStrip = menuboton
        menuboton.Name = gr.Name
        FlowLayoutbotones.Controls.Add(BotonArriba)

        AddHandler menuboton.Click, Sub(sender2 As Object, e2 As EventArgs)
                                        gr.Close()
                                        gr.Dispose()
                                    End Sub
        ' Captures gr, so this button always returns to this TabletEduca instance.
        AddHandler BotonArriba.Click, Sub(sender2 As Object, e2 As EventArgs)
                                          gr.Show()
                                          gr.BringToFront()
                                      End Sub

        ' Attached after the close lambda, so the form is already disposed when cierrame runs.
        AddHandler menuboton.Click, AddressOf cierrame

        ' The cursor is restored only on this normal path; the early return above never changed
        ' it.
        Cursor = Cursors.Default
    End Sub

End Class
