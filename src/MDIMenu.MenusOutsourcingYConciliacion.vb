' Embeds child forms inside the main window, one handler per menu entry, each opening one form
' type inside PanelContenedor and adding a matching button to the FlowLayoutbotones strip. Every
' handler follows the same order. It asks VerFormAbierto whether the type name is already in use,
' embeds the new form, then creates a button whose Name is that type name and a context menu whose
' Name is the form's Name. Clicking the button brings its form to the front. Clicking the menu
' closes the form, then calls cierrame, which finds the button whose Name equals the menu's Name
' and removes it. BotonArriba, menuboton and NomForm are shared fields that every handler
' overwrites.
Imports Newtonsoft.Json
Imports Microsoft.Reporting.WinForms


Partial Public Class MDIMenu
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Opens VerPeticionesPisos embedded in the main window, or shows a message if VerFormAbierto
    ''' reports that name as open. The other handlers below repeat these steps with another form
    ''' type. Later comments describe the same steps there.
    ''' </summary>
    Private Sub VerPeticionesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VerPeticionesToolStripMenuItem.Click
        ' The form is constructed before the check, so its constructor runs on every click, even
        ' when only the message is shown.
        Dim Peticiones As New VerPeticionesPisos
        ' The string passed here must equal the Name given to the button below, because cierrame
        ' matches buttons by that same string.
        If VerFormAbierto("VerPeticionesPisos") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else


            ' Show raises the form's Load, so the wait cursor covers any work done while loading.
            Cursor = Cursors.WaitCursor
            ' WinForms raises an ArgumentException when a top-level form is added to a control
            ' collection, so this must come before PanelContenedor.Controls.Add.
            Peticiones.TopLevel = False

            Peticiones.Dock = DockStyle.Fill
            Peticiones.FormBorderStyle = FormBorderStyle.None
            Peticiones.TopMost = True

            PanelContenedor.Controls.Add(Peticiones)

            Peticiones.Show()
            ' Several embedded forms can share PanelContenedor, all docked to fill it, so this
            ' puts the new one on top of the z-order.
            Peticiones.BringToFront()

            ' The caption is read from the My.Forms default instance, which My.Forms creates on
            ' first access, not from the instance shown above.
            NomForm = My.Forms.VerPeticionesPisos.Text

            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            ' This Name is what cierrame later compares against the context menu's Name to find
            ' the button to remove.
            BotonArriba.Name = "VerPeticionesPisos"

            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left

            ' menuboton and BotonArriba are fields that the next opened form overwrites, so each
            ' button keeps its own menu only through the ContextMenuStrip property set below.
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            ' cierrame finds the button only when this value, the form's Name, equals the string
            ' set as the button's Name above. If they differ, the form closes but its button stays
            ' in the strip.
            menuboton.Name = Peticiones.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)

            ' The lambdas capture the local variable, not the shared fields, so each button and
            ' menu still act on their own form after other forms are opened.
            AddHandler menuboton.Click, Sub() Peticiones.Close()
            AddHandler BotonArriba.Click, Sub() Peticiones.BringToFront()
            ' Handlers run in the order they were added: the form closes first, then cierrame
            ' removes and disposes the button. They are attached to the strip's Click rather than
            ' to the item, so a click on the open menu triggers both.
            AddHandler menuboton.Click, AddressOf cierrame

            Cursor = Cursors.Default

        End If

    End Sub

    ''' <summary>
    ''' Wired to two menu items, and it uses the same name check as
    ''' ControlConciliacionesToolStripMenuItem_Click, so only one CuadrantePisos can be embedded
    ''' through either path.
    ''' </summary>
    Private Sub CuadranteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CuadranteToolStripMenuItem.Click, CuadranteToolStripMenuItem1.Click
        Dim Cuadrante As New CuadrantePisos
        If VerFormAbierto("CuadrantePisos") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            ' Example: opening this form adds a button named "CuadrantePisos" and a menu named
            ' after Cuadrante.Name. Choosing "Cerrar formulario" closes Cuadrante, and cierrame
            ' then removes that button.
            Cursor = Cursors.WaitCursor
            Cuadrante.TopLevel = False

            Cuadrante.Dock = DockStyle.Fill
            Cuadrante.FormBorderStyle = FormBorderStyle.None
            Cuadrante.TopMost = True

            PanelContenedor.Controls.Add(Cuadrante)

            Cuadrante.Show()
            Cuadrante.BringToFront()


            NomForm = My.Forms.CuadrantePisos.Text

            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "CuadrantePisos"


            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left

            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton

            menuboton.Name = Cuadrante.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            AddHandler menuboton.Click, Sub() Cuadrante.Close()
            AddHandler BotonArriba.Click, Sub() Cuadrante.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame

            Cursor = Cursors.Default


        End If
    End Sub

    ''' <summary>
    ''' Handles two menu items with identical behaviour for ParteNaranja.
    ''' </summary>
    Private Sub ControlPorTrabajadoresToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ControlPorTrabajadoresToolStripMenuItem1.Click, ControlPorTrabajadoresToolStripMenuItem.Click

        Dim VerParteNaranja As New ParteNaranja
        If VerFormAbierto("ParteNaranja") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            VerParteNaranja.TopLevel = False

            VerParteNaranja.Dock = DockStyle.Fill
            VerParteNaranja.FormBorderStyle = FormBorderStyle.None
            VerParteNaranja.TopMost = True

            PanelContenedor.Controls.Add(VerParteNaranja)

            VerParteNaranja.Show()
            VerParteNaranja.BringToFront()


            ' As in the other handlers, the button caption comes from the default instance of
            ' ParteNaranja, not from VerParteNaranja.
            NomForm = My.Forms.ParteNaranja.Text

            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "ParteNaranja"


            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left

            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = VerParteNaranja.Name

            FlowLayoutbotones.Controls.Add(BotonArriba)

            ' Handler order matters here too: Close is added before cierrame, so the form is gone
            ' before its button is removed.
            AddHandler menuboton.Click, Sub() VerParteNaranja.Close()

            AddHandler BotonArriba.Click, Sub() VerParteNaranja.BringToFront()

            AddHandler menuboton.Click, AddressOf cierrame

            Cursor = Cursors.Default

        End If

    End Sub




    ''' <summary>
    ''' Uses the "Conciliacion" name, which ConciliaciónYStatusToolStripMenuItem_Click also checks,
    ''' so either menu entry reports the form as open while one copy is embedded.
    ''' </summary>
    Private Sub ConciliaciónToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConciliaciónToolStripMenuItem.Click
        Dim Conciliacion As New Conciliacion
        If VerFormAbierto("Conciliacion") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            Conciliacion.TopLevel = False

            Conciliacion.Dock = DockStyle.Fill
            Conciliacion.FormBorderStyle = FormBorderStyle.None
            Conciliacion.TopMost = True

            PanelContenedor.Controls.Add(Conciliacion)

            Conciliacion.Show()
            Conciliacion.BringToFront()


            ' Reads the caption from My.Forms.Conciliacion, the default instance, while the
            ' embedded copy is the local variable.
            NomForm = My.Forms.Conciliacion.Text

            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "Conciliacion"

            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left


            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = Conciliacion.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            AddHandler menuboton.Click, Sub() Conciliacion.Close()
            AddHandler BotonArriba.Click, Sub() Conciliacion.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame

            Cursor = Cursors.Default

        End If
    End Sub

    ''' <summary>
    ''' Embeds CorreosConciliacion with the same steps. Its button Name, "CorreosConciliacion", is
    ''' the key cierrame and VerFormAbierto both rely on.
    ''' </summary>
    Private Sub GestiónCorreosToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles GestiónCorreosToolStripMenuItem1.Click
        Dim CorreosConciliacion As New CorreosConciliacion

        If VerFormAbierto("CorreosConciliacion") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            CorreosConciliacion.TopLevel = False

            CorreosConciliacion.Dock = DockStyle.Fill
            CorreosConciliacion.FormBorderStyle = FormBorderStyle.None
            CorreosConciliacion.TopMost = True

            PanelContenedor.Controls.Add(CorreosConciliacion)

            CorreosConciliacion.Show()
            CorreosConciliacion.BringToFront()


            NomForm = My.Forms.CorreosConciliacion.Text

            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "CorreosConciliacion"


            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left

            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            ' If CorreosConciliacion's Name differs from "CorreosConciliacion", closing leaves an
            ' orphaned button, because cierrame matches on this value.
            menuboton.Name = CorreosConciliacion.Name

            FlowLayoutbotones.Controls.Add(BotonArriba)
            AddHandler menuboton.Click, Sub() CorreosConciliacion.Close()
            AddHandler BotonArriba.Click, Sub() CorreosConciliacion.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame

            Cursor = Cursors.Default

        End If
    End Sub

    ''' <summary>
    ''' Same steps for GestionUsuariosCliente, named "GestionUsuariosCliente".
    ''' </summary>
    Private Sub GestiónUsuarosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GestiónUsuarosToolStripMenuItem.Click

        Dim GesUsuarios As New GestionUsuariosCliente
        If VerFormAbierto("GestionUsuariosCliente") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            GesUsuarios.TopLevel = False

            GesUsuarios.Dock = DockStyle.Fill
            GesUsuarios.FormBorderStyle = FormBorderStyle.None
            GesUsuarios.TopMost = True

            PanelContenedor.Controls.Add(GesUsuarios)

            GesUsuarios.Show()
            GesUsuarios.BringToFront()


            ' GestionUsuariosCliente's caption is taken from its default instance via My.Forms.
            NomForm = My.Forms.GestionUsuariosCliente.Text

            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "GestionUsuariosCliente"


            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left

            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = GesUsuarios.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            AddHandler menuboton.Click, Sub() GesUsuarios.Close()
            AddHandler BotonArriba.Click, Sub() GesUsuarios.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame

            Cursor = Cursors.Default

        End If
    End Sub


    ''' <summary>
    ''' Same steps as ConciliaciónToolStripMenuItem_Click for the same form type and name. Changing
    ''' one handler without the other lets the two entries open the form differently.
    ''' </summary>
    Private Sub ConciliaciónYStatusToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConciliaciónYStatusToolStripMenuItem.Click
        Dim Conciliacion As New Conciliacion
        If VerFormAbierto("Conciliacion") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else

            Cursor = Cursors.WaitCursor
            Conciliacion.TopLevel = False
            Conciliacion.Dock = DockStyle.Fill
            Conciliacion.FormBorderStyle = FormBorderStyle.None
            Conciliacion.TopMost = True
            PanelContenedor.Controls.Add(Conciliacion)
            Conciliacion.Show()
            Conciliacion.BringToFront()


            NomForm = My.Forms.Conciliacion.Text
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "Conciliacion"

            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left


            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            ' The menu name must still equal "Conciliacion" for cierrame to remove the button this
            ' handler adds.
            menuboton.Name = Conciliacion.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            AddHandler menuboton.Click, Sub() Conciliacion.Close()
            AddHandler BotonArriba.Click, Sub() Conciliacion.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame

            Cursor = Cursors.Default

        End If
    End Sub

    ''' <summary>
    ''' Same steps as CuadranteToolStripMenuItem_Click, sharing the "CuadrantePisos" name, so this
    ''' entry and the other two report the same open form.
    ''' </summary>
    Private Sub ControlConciliacionesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ControlConciliacionesToolStripMenuItem.Click
        Dim Cuadrante As New CuadrantePisos
        If VerFormAbierto("CuadrantePisos") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            Cuadrante.TopLevel = False

            Cuadrante.Dock = DockStyle.Fill
            Cuadrante.FormBorderStyle = FormBorderStyle.None
            Cuadrante.TopMost = True

            PanelContenedor.Controls.Add(Cuadrante)

            Cuadrante.Show()
            Cuadrante.BringToFront()


            NomForm = My.Forms.CuadrantePisos.Text

            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "CuadrantePisos"


            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left

            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton

            menuboton.Name = Cuadrante.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            AddHandler menuboton.Click, Sub() Cuadrante.Close()
            AddHandler BotonArriba.Click, Sub() Cuadrante.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame

            Cursor = Cursors.Default


        End If
    End Sub

    ''' <summary>
    ''' Removes the strip button that belongs to the context menu that raised the click. It runs
    ''' after the menu's close lambda, because it is added as the second Click handler. Matching is
    ''' by Name alone, so the first button with an equal Name is the one removed.
    ''' </summary>
    Sub cierrame(sender As Object, e As EventArgs)

        ' The sender is always the ContextMenuStrip these handlers attach to, since cierrame is
        ' only added to menuboton.Click here.
        Dim menu As ContextMenuStrip = DirectCast(sender, ContextMenuStrip)

        For Each Obj As Button In FlowLayoutbotones.Controls
            If TypeOf Obj Is Button Then
                ' Example: after CorreosConciliacion is opened, the menu's Name is that form's
                ' Name. If that is "CorreosConciliacion", the button with that Name is found and
                ' removed.
                If Obj.Name = menu.Name Then
                    FlowLayoutbotones.Controls.Remove(Obj)
                    ' The button is disposed after it is removed, because removing a control from
                    ' a collection does not release its handle.
                    Obj.Dispose()
                    ' The menu is still handling its own click here, so it is released once
                    ' that message has finished.
                    BeginInvoke(New MethodInvoker(AddressOf menu.Dispose))
                    ' Leaving the loop right after Remove avoids continuing to enumerate a
                    ' collection that has just been changed, which the enumerator does not allow.
                    Exit For
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Embeds VerPeticionesETT. Its name differs from "VerPeticionesPisos", so this form and the
    ''' one from VerPeticionesToolStripMenuItem_Click can be embedded at the same time, each with
    ''' its own button.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        Dim Peticiones As New VerPeticionesETT
        If VerFormAbierto("VerPeticionesETT") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else

            Cursor = Cursors.WaitCursor
            Peticiones.TopLevel = False

            Peticiones.Dock = DockStyle.Fill
            Peticiones.FormBorderStyle = FormBorderStyle.None
            Peticiones.TopMost = True

            PanelContenedor.Controls.Add(Peticiones)

            Peticiones.Show()
            Peticiones.BringToFront()

            NomForm = My.Forms.VerPeticionesETT.Text

            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "VerPeticionesETT"

            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left

            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            ' The menu takes the form's Name, so cierrame removes the "VerPeticionesETT" button
            ' only if both values agree.
            menuboton.Name = Peticiones.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)

            AddHandler menuboton.Click, Sub() Peticiones.Close()
            AddHandler BotonArriba.Click, Sub() Peticiones.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame

            Cursor = Cursors.Default

        End If
    End Sub

    ''' <summary>
    ''' Embeds ControlFestivos. As in every handler here, the Close lambda is added before cierrame,
    ''' so the form closes before its button goes.
    ''' </summary>
    Private Sub ControlFestivosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ControlFestivosToolStripMenuItem.Click
        Dim Festivos As New ControlFestivos
        If VerFormAbierto("ControlFestivos") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            Festivos.TopLevel = False

            Festivos.Dock = DockStyle.Fill
            Festivos.FormBorderStyle = FormBorderStyle.None
            Festivos.TopMost = True

            PanelContenedor.Controls.Add(Festivos)

            Festivos.Show()
            Festivos.BringToFront()


            NomForm = My.Forms.ControlFestivos.Text

            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "ControlFestivos"


            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left

            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton

            ' This Name is the key cierrame uses to find the "ControlFestivos" button.
            menuboton.Name = Festivos.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            AddHandler menuboton.Click, Sub() Festivos.Close()
            AddHandler BotonArriba.Click, Sub() Festivos.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame

            Cursor = Cursors.Default


        End If
    End Sub

    ''' <summary>
    ''' Embeds NotasMant. The local variable has the same name as the type, but New NotasMant still
    ''' creates a fresh instance for each call that passes the check.
    ''' </summary>
    Private Sub MantenimitentoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MantenimitentoToolStripMenuItem.Click
        Dim NotasMant As New NotasMant
        If VerFormAbierto("NotasMant") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            NotasMant.TopLevel = False

            NotasMant.Dock = DockStyle.Fill
            NotasMant.FormBorderStyle = FormBorderStyle.None
            NotasMant.TopMost = True

            PanelContenedor.Controls.Add(NotasMant)

            NotasMant.Show()
            NotasMant.BringToFront()


            ' My.Forms.NotasMant refers to the default instance, not the local variable of the
            ' same name.
            NomForm = My.Forms.NotasMant.Text

            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "NotasMant"


            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left

            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton

            menuboton.Name = NotasMant.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            AddHandler menuboton.Click, Sub() NotasMant.Close()
            AddHandler BotonArriba.Click, Sub() NotasMant.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame

            Cursor = Cursors.Default


        End If
    End Sub

    ''' <summary>
    ''' Embeds IncidenciasInformatica. The string checked and used as the button Name is the type
    ''' name, not the variable name IncidenciasIT.
    ''' </summary>
    Private Sub IncidenciaInformáticaToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Dim IncidenciasIT As New IncidenciasInformatica
        If VerFormAbierto("IncidenciasInformatica") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            IncidenciasIT.TopLevel = False

            IncidenciasIT.Dock = DockStyle.Fill
            IncidenciasIT.FormBorderStyle = FormBorderStyle.None
            IncidenciasIT.TopMost = True

            PanelContenedor.Controls.Add(IncidenciasIT)

            IncidenciasIT.Show()
            IncidenciasIT.BringToFront()


            NomForm = My.Forms.IncidenciasInformatica.Text

            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "IncidenciasInformatica"


            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left

            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton

            menuboton.Name = IncidenciasIT.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)
            AddHandler menuboton.Click, Sub() IncidenciasIT.Close()
            AddHandler BotonArriba.Click, Sub() IncidenciasIT.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame

            Cursor = Cursors.Default

        End If
    End Sub


    ''' <summary>
    ''' Embeds ControlCumple. The name checked is the type name "ControlCumple", while the variable
    ''' is VerCumpleaños. Only the type name matters for VerFormAbierto and cierrame.
    ''' </summary>
    Private Sub ControlCumpleañosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ControlCumpleañosToolStripMenuItem.Click
        Dim VerCumpleaños As New ControlCumple
        If VerFormAbierto("ControlCumple") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            VerCumpleaños.TopLevel = False

            VerCumpleaños.Dock = DockStyle.Fill
            VerCumpleaños.FormBorderStyle = FormBorderStyle.None
            VerCumpleaños.TopMost = True

            PanelContenedor.Controls.Add(VerCumpleaños)

            VerCumpleaños.Show()
            VerCumpleaños.BringToFront()

            NomForm = My.Forms.ControlCumple.Text

            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "ControlCumple"

            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left

            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            ' Matching in cierrame depends on ControlCumple's Name equalling "ControlCumple", the
            ' button's Name.
            menuboton.Name = VerCumpleaños.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)

            AddHandler menuboton.Click, Sub() VerCumpleaños.Close()
            AddHandler BotonArriba.Click, Sub() VerCumpleaños.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame

            Cursor = Cursors.Default

        End If
    End Sub

    ''' <summary>
    ''' Embeds ControlMovilidad with the same steps. Its button brings this instance to the front
    ''' through the captured local VerMovilidad, even after later forms reuse the shared fields.
    ''' </summary>
    Private Sub PartesMovilidadToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PartesMovilidadToolStripMenuItem.Click

        Dim VerMovilidad As New ControlMovilidad
        If VerFormAbierto("ControlMovilidad") Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
        Else
            Cursor = Cursors.WaitCursor
            VerMovilidad.TopLevel = False

            VerMovilidad.Dock = DockStyle.Fill
            VerMovilidad.FormBorderStyle = FormBorderStyle.None
            VerMovilidad.TopMost = True

            PanelContenedor.Controls.Add(VerMovilidad)

            VerMovilidad.Show()
            VerMovilidad.BringToFront()

            NomForm = My.Forms.ControlMovilidad.Text

            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "ControlMovilidad"

            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = DockStyle.Left

            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            ' The menu Name ties this button to cierrame. A mismatch with "ControlMovilidad"
            ' leaves the button behind after the form closes.
            menuboton.Name = VerMovilidad.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)

            AddHandler menuboton.Click, Sub() VerMovilidad.Close()
            AddHandler BotonArriba.Click, Sub() VerMovilidad.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame

            Cursor = Cursors.Default

        End If
    End Sub
End Class
