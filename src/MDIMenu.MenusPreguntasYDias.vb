' Opens working screens inside the main window and handles a chat-style message indicator in the
' status bar. Each menu handler follows the same steps. It builds the form and asks VerFormAbierto
' whether one is already open. If none is, it embeds the form in PanelContenedor and adds a button
' for it to FlowLayoutbotones. The button brings the form back to the front, and its context menu
' closes it. The shared fields NomForm, BotonArriba and menuboton are overwritten on every open,
' so only the lambdas keep each button tied to its own form. The status label click marks messages
' as seen in the database and stops Timer5, which makes the label blink.
Imports System.Net.Mail
Imports System.Data.SqlClient
Partial Public Class MDIMenu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens gridlibre as an embedded page. The other menu handlers below repeat these steps with a
    ''' different form type, so a change to the pattern has to be made in each of them.
    ''' </summary>
    Private Sub CuadrantelibreToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CuadrantelibreToolStripMenuItem.Click
        ' The instance is created before the duplicate check, so when a duplicate is found it is
        ' built and then simply dropped without being shown.
        Dim frm_new As New gridlibre

        ' The string passed here, the button Name set below and the form type are kept identical
        ' in each handler, so the check and the button refer to the same screen.
        If VerFormAbierto("gridlibre") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else
            Cursor = Cursors.WaitCursor
            ' A Form can only be added to another control's Controls collection once TopLevel is
            ' False; otherwise WinForms throws an ArgumentException on the Add below.
            frm_new.TopLevel = False
            ' Fill plus no border makes the child look like a page of the main window rather than
            ' a separate window.
            frm_new.Dock = DockStyle.Fill
            frm_new.FormBorderStyle = FormBorderStyle.None
            frm_new.TopMost = True
            ' From here PanelContenedor owns the form as a child control, so it is laid out and
            ' painted inside the panel.
            PanelContenedor.Controls.Add(frm_new)
            frm_new.Show()
            ' Puts this form on top of any other forms already embedded in the panel, which all
            ' share the same Fill area.
            frm_new.BringToFront()
            ' The caption comes from the Visual Basic default instance of the form class, not from
            ' frm_new, so a title set on frm_new during its load would not appear on the button.
            NomForm = gridlibre.Text
            ' BotonArriba is a class field that is replaced on each open. Earlier buttons stay in
            ' FlowLayoutbotones and remain reachable only through their own handlers.
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "gridlibre"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = System.Windows.Forms.DockStyle.Left

            ' Each button gets its own context menu with the single entry used to close its form.
            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            ' The menu is named after the form instance, which links the strip to the form it
            ' closes.
            menuboton.Name = frm_new.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)

            ' The lambda captures the local frm_new, so this menu always closes its own form even
            ' after menuboton is reassigned. The handler is attached to the strip's Click, not to
            ' the item.
            AddHandler menuboton.Click, Sub() frm_new.Close()
            ' Clicking the button raises its form above the other embedded forms, which works like
            ' switching tabs.
            AddHandler BotonArriba.Click, Sub() frm_new.BringToFront()
            ' Handlers run in the order they were added, so frm_new.Close runs first and cierrame
            ' runs after it on the same click.
            AddHandler menuboton.Click, AddressOf cierrame

            ' The cursor is restored only on the path that opened a form; the duplicate path never
            ' changed it.
            Cursor = Cursors.Default
        End If


    End Sub

    ''' <summary>
    ''' Opens gestionpreguntas. PreguntasToolStripMenuItem3 opens the same form type, so both menu
    ''' entries share one open instance.
    ''' </summary>
    Private Sub PreguntasToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles PreguntasToolStripMenuItem1.Click
        Dim frm_new As New gestionpreguntas

        ' For example, if the form was opened from this item, choosing PreguntasToolStripMenuItem3
        ' afterwards hits this check and shows the message instead of opening a second copy.
        If VerFormAbierto("gestionpreguntas") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else

            Cursor = Cursors.WaitCursor
            frm_new.TopLevel = False
            frm_new.Dock = DockStyle.Fill
            frm_new.FormBorderStyle = FormBorderStyle.None
            frm_new.TopMost = True
            PanelContenedor.Controls.Add(frm_new)
            frm_new.Show()
            frm_new.BringToFront()
            NomForm = gestionpreguntas.Text
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "gestionpreguntas"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = System.Windows.Forms.DockStyle.Left

            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = frm_new.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)

            ' Closing the form does not remove its button here. Any cleanup of the button is left
            ' to cierrame, which runs next.
            AddHandler menuboton.Click, Sub() frm_new.Close()
            AddHandler BotonArriba.Click, Sub() frm_new.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame

            Cursor = Cursors.Default
        End If


    End Sub

    ''' <summary>
    ''' Opens controlpreguntas. RespuestasToolStripMenuItem1 opens the same type and is guarded by
    ''' the same name string.
    ''' </summary>
    Private Sub RespuestasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RespuestasToolStripMenuItem.Click
        Dim frm_new As New controlpreguntas

        If VerFormAbierto("controlpreguntas") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else

            Cursor = Cursors.WaitCursor
            frm_new.TopLevel = False
            frm_new.Dock = DockStyle.Fill
            frm_new.FormBorderStyle = FormBorderStyle.None
            frm_new.TopMost = True
            PanelContenedor.Controls.Add(frm_new)
            frm_new.Show()
            frm_new.BringToFront()
            ' The button text is the designer caption of controlpreguntas, read through its
            ' default instance.
            NomForm = controlpreguntas.Text
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "controlpreguntas"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = System.Windows.Forms.DockStyle.Left

            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = frm_new.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)

            AddHandler menuboton.Click, Sub() frm_new.Close()
            AddHandler BotonArriba.Click, Sub() frm_new.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame

            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Opens DiasPreguntas. DiasToolStripMenuItem1 is a second entry for the same form.
    ''' </summary>
    Private Sub DiasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DiasToolStripMenuItem.Click
        Dim frm_new As New DiasPreguntas

        ' The type name is passed as a literal string, so renaming the form class without updating
        ' this string would break the duplicate check.
        If VerFormAbierto("DiasPreguntas") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else

            Cursor = Cursors.WaitCursor
            frm_new.TopLevel = False
            frm_new.Dock = DockStyle.Fill
            frm_new.FormBorderStyle = FormBorderStyle.None
            frm_new.TopMost = True
            PanelContenedor.Controls.Add(frm_new)
            frm_new.Show()
            frm_new.BringToFront()
            NomForm = DiasPreguntas.Text
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "DiasPreguntas"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = System.Windows.Forms.DockStyle.Left

            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = frm_new.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)

            AddHandler menuboton.Click, Sub() frm_new.Close()
            AddHandler BotonArriba.Click, Sub() frm_new.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame

            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Opens ControlHorasDobles with the same embed-and-button steps.
    ''' </summary>
    Private Sub ControlHorasDoblesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ControlHorasDoblesToolStripMenuItem.Click
        Dim frm_new As New ControlHorasDobles

        If VerFormAbierto("ControlHorasDobles") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else

            Cursor = Cursors.WaitCursor
            frm_new.TopLevel = False
            frm_new.Dock = DockStyle.Fill
            frm_new.FormBorderStyle = FormBorderStyle.None
            frm_new.TopMost = True
            PanelContenedor.Controls.Add(frm_new)
            frm_new.Show()
            frm_new.BringToFront()
            ' NomForm is a shared field that holds only the most recently opened caption. This
            ' button keeps its own copy in Text on the next line.
            NomForm = ControlHorasDobles.Text

            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "ControlHorasDobles"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = System.Windows.Forms.DockStyle.Left

            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = frm_new.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)

            AddHandler menuboton.Click, Sub() frm_new.Close()
            AddHandler BotonArriba.Click, Sub() frm_new.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame

            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' A second menu entry for gestionpreguntas that duplicates PreguntasToolStripMenuItem1_Click
    ''' line for line.
    ''' </summary>
    Private Sub PreguntasToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles PreguntasToolStripMenuItem3.Click
        Dim frm_new As New gestionpreguntas

        ' Uses the same name string as the other gestionpreguntas handler, so whichever entry is
        ' chosen second reports that the form is already open.
        If VerFormAbierto("gestionpreguntas") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else
            Cursor = Cursors.WaitCursor
            frm_new.TopLevel = False
            frm_new.Dock = DockStyle.Fill
            frm_new.FormBorderStyle = FormBorderStyle.None
            frm_new.TopMost = True
            PanelContenedor.Controls.Add(frm_new)
            frm_new.Show()
            frm_new.BringToFront()
            NomForm = gestionpreguntas.Text
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "gestionpreguntas"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = System.Windows.Forms.DockStyle.Left

            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = frm_new.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)

            AddHandler menuboton.Click, Sub() frm_new.Close()
            AddHandler BotonArriba.Click, Sub() frm_new.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame

            Cursor = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' A second menu entry for controlpreguntas that mirrors RespuestasToolStripMenuItem_Click.
    ''' </summary>
    Private Sub RespuestasToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles RespuestasToolStripMenuItem1.Click
        Dim frm_new As New controlpreguntas

        If VerFormAbierto("controlpreguntas") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else

            Cursor = Cursors.WaitCursor
            frm_new.TopLevel = False
            frm_new.Dock = DockStyle.Fill
            frm_new.FormBorderStyle = FormBorderStyle.None
            frm_new.TopMost = True
            PanelContenedor.Controls.Add(frm_new)
            frm_new.Show()
            frm_new.BringToFront()
            NomForm = controlpreguntas.Text
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "controlpreguntas"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = System.Windows.Forms.DockStyle.Left

            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = frm_new.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)

            AddHandler menuboton.Click, Sub() frm_new.Close()
            AddHandler BotonArriba.Click, Sub() frm_new.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame

            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' A second menu entry for DiasPreguntas that mirrors DiasToolStripMenuItem_Click, including
    ''' the same name string.
    ''' </summary>
    Private Sub DiasToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles DiasToolStripMenuItem1.Click
        Dim frm_new As New DiasPreguntas

        If VerFormAbierto("DiasPreguntas") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else

            Cursor = Cursors.WaitCursor
            frm_new.TopLevel = False
            frm_new.Dock = DockStyle.Fill
            frm_new.FormBorderStyle = FormBorderStyle.None
            frm_new.TopMost = True
            PanelContenedor.Controls.Add(frm_new)
            frm_new.Show()
            frm_new.BringToFront()
            NomForm = DiasPreguntas.Text
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "DiasPreguntas"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = System.Windows.Forms.DockStyle.Left

            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = frm_new.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)

            AddHandler menuboton.Click, Sub() frm_new.Close()
            AddHandler BotonArriba.Click, Sub() frm_new.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame

            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Clears the unread indicator. It updates the database first and only then stops the blinking.
    ''' </summary>
    Private Sub ToolStripStatusLabel20_Click(sender As Object, e As EventArgs) Handles ToolStripStatusLabel20.Click
        'Marcar todos los mensajes como visto
        Using CONSULTA_Codigo As New SqlClient.SqlConnection(CadenaConexionPrivavia)
        ' The Using block closes and disposes the connection even if the update throws.
        CONSULTA_Codigo.Open()
        ' The three-part name targets the PrivaviaChat database whatever the connection's default
        ' catalog is. Only rows still at msvisto = 0 for this receiver change, so a repeat click
        ' updates nothing.
        Dim COMANDOC As New SqlCommand("update [PrivaviaChat].[dbo].[MENSAJES] set msvisto = 1
                        where (MSUSUARIORECEPTOR = @receptor) and msvisto = 0", CONSULTA_Codigo)
        ' IDEmpleado is passed as a parameter rather than joined into the SQL text. An employee
        ' with no pending messages simply matches zero rows.
        COMANDOC.Parameters.AddWithValue("@receptor", IDEmpleado)
        Dim ADAC As New SqlDataAdapter(COMANDOC)
        Dim DTC As New DataTable
        ' Fill runs the UPDATE through the adapter. Because the statement returns no rows, DTC
        ' stays empty and only the side effect matters.
        ADAC.Fill(DTC)
        End Using

        ' Stopping the timer leaves the label at whichever colour the last tick set, red or
        ' transparent.
        Timer5.Stop()
    End Sub

    ''' <summary>
    ''' Each tick flips the label colour, so one full blink takes two ticks. For example, at a 500
    ''' ms interval the label turns red once a second.
    ''' </summary>
    Private Sub Timer5_Tick(sender As Object, e As EventArgs) Handles Timer5.Tick
        ' Any colour other than Color.Red, including the starting one, leads to red on the next
        ' tick.
        If ToolStripStatusLabel20.BackColor = Color.Red Then
            ToolStripStatusLabel20.BackColor = System.Drawing.Color.Transparent
        Else
            ToolStripStatusLabel20.BackColor = Color.Red
        End If
    End Sub

    ''' <summary>
    ''' Opens ControlDeUniformes with the same embed-and-button steps.
    ''' </summary>
    Private Sub ControlUniformesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ControlUniformesToolStripMenuItem.Click
        Dim frm_new As New ControlDeUniformes

        If VerFormAbierto("ControlDeUniformes") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else

            Cursor = Cursors.WaitCursor
            frm_new.TopLevel = False
            frm_new.Dock = DockStyle.Fill
            frm_new.FormBorderStyle = FormBorderStyle.None
            frm_new.TopMost = True
            PanelContenedor.Controls.Add(frm_new)
            frm_new.Show()
            frm_new.BringToFront()
            ' The caption is read from the default instance of ControlDeUniformes rather than from
            ' frm_new.
            NomForm = ControlDeUniformes.Text
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "ControlDeUniformes"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = System.Windows.Forms.DockStyle.Left

            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = frm_new.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)

            AddHandler menuboton.Click, Sub() frm_new.Close()
            AddHandler BotonArriba.Click, Sub() frm_new.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame


            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Opens RevisionConceptoaNomina. The class name, the check string and the button Name all use
    ''' that spelling.
    ''' </summary>
    Private Sub RevisiónConceptosNóminaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RevisiónConceptosNóminaToolStripMenuItem.Click
        Dim frm_new As New RevisionConceptoaNomina

        If VerFormAbierto("RevisionConceptoaNomina") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else

            Cursor = Cursors.WaitCursor
            frm_new.TopLevel = False
            frm_new.Dock = DockStyle.Fill
            frm_new.FormBorderStyle = FormBorderStyle.None
            frm_new.TopMost = True
            PanelContenedor.Controls.Add(frm_new)
            frm_new.Show()
            frm_new.BringToFront()
            ' The caption for the button comes from the default instance of
            ' RevisionConceptoaNomina.
            NomForm = RevisionConceptoaNomina.Text
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "RevisionConceptoaNomina"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = System.Windows.Forms.DockStyle.Left

            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = frm_new.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)

            AddHandler menuboton.Click, Sub() frm_new.Close()
            AddHandler BotonArriba.Click, Sub() frm_new.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame

            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Opens LeyendaExcel with the same embed-and-button steps.
    ''' </summary>
    Private Sub LeyendaExcelToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LeyendaExcelToolStripMenuItem.Click
        Dim frm_new As New LeyendaExcel

        If VerFormAbierto("LeyendaExcel") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else

            Cursor = Cursors.WaitCursor
            frm_new.TopLevel = False
            frm_new.Dock = DockStyle.Fill
            frm_new.FormBorderStyle = FormBorderStyle.None
            frm_new.TopMost = True
            PanelContenedor.Controls.Add(frm_new)
            frm_new.Show()
            frm_new.BringToFront()
            ' The caption comes from the LeyendaExcel default instance, as in the other handlers.
            NomForm = LeyendaExcel.Text
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "LeyendaExcel"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = System.Windows.Forms.DockStyle.Left

            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = frm_new.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)

            AddHandler menuboton.Click, Sub() frm_new.Close()
            AddHandler BotonArriba.Click, Sub() frm_new.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame

            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Opens diasCotizadosTra. Its check string differs in case from the diascotizados one used by
    ''' the next handler.
    ''' </summary>
    Private Sub TrabajadorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TrabajadorToolStripMenuItem.Click
        Dim frm_new As New diasCotizadosTra

        If VerFormAbierto("diasCotizadosTra") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else

            Cursor = Cursors.WaitCursor
            frm_new.TopLevel = False
            frm_new.Dock = DockStyle.Fill
            frm_new.FormBorderStyle = FormBorderStyle.None
            frm_new.TopMost = True
            PanelContenedor.Controls.Add(frm_new)
            frm_new.Show()
            frm_new.BringToFront()
            NomForm = diasCotizadosTra.Text
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            ' The button Name matches the string passed to VerFormAbierto above.
            BotonArriba.Name = "diasCotizadosTra"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = System.Windows.Forms.DockStyle.Left

            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = frm_new.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)

            AddHandler menuboton.Click, Sub() frm_new.Close()
            AddHandler BotonArriba.Click, Sub() frm_new.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame

            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Opens diascotizados with the same embed-and-button steps.
    ''' </summary>
    Private Sub EmpresaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EmpresaToolStripMenuItem.Click
        Dim frm_new As New diascotizados

        If VerFormAbierto("diascotizados") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else

            Cursor = Cursors.WaitCursor
            frm_new.TopLevel = False
            frm_new.Dock = DockStyle.Fill
            frm_new.FormBorderStyle = FormBorderStyle.None
            frm_new.TopMost = True
            PanelContenedor.Controls.Add(frm_new)
            frm_new.Show()
            frm_new.BringToFront()
            ' The caption comes from the diascotizados default instance, not from frm_new.
            NomForm = diascotizados.Text
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "diascotizados"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = System.Windows.Forms.DockStyle.Left

            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = frm_new.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)

            AddHandler menuboton.Click, Sub() frm_new.Close()
            AddHandler BotonArriba.Click, Sub() frm_new.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame

            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Opens DiasCotizadosDesdeHasta with the same embed-and-button steps.
    ''' </summary>
    Private Sub DiasCotizadosDesdeHastaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DiasCotizadosDesdeHastaToolStripMenuItem.Click
        Dim frm_new As New DiasCotizadosDesdeHasta

        If VerFormAbierto("DiasCotizadosDesdeHasta") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
        Else

            Cursor = Cursors.WaitCursor
            frm_new.TopLevel = False
            frm_new.Dock = DockStyle.Fill
            frm_new.FormBorderStyle = FormBorderStyle.None
            frm_new.TopMost = True
            PanelContenedor.Controls.Add(frm_new)
            frm_new.Show()
            frm_new.BringToFront()
            ' The caption comes from the DiasCotizadosDesdeHasta default instance.
            NomForm = DiasCotizadosDesdeHasta.Text
            BotonArriba = New Button
            BotonArriba.AutoSize = True
            BotonArriba.Text = NomForm
            BotonArriba.Name = "DiasCotizadosDesdeHasta"
            BotonArriba.Parent = FlowLayoutbotones
            BotonArriba.Dock = System.Windows.Forms.DockStyle.Left

            menuboton = New ContextMenuStrip
            menuboton.Items.Add("Cerrar formulario")
            BotonArriba.ContextMenuStrip = menuboton
            menuboton.Name = frm_new.Name
            FlowLayoutbotones.Controls.Add(BotonArriba)

            ' As in every handler, the close lambda and cierrame are both attached to this menu's
            ' Click, and they run in that order.
            AddHandler menuboton.Click, Sub() frm_new.Close()
            AddHandler BotonArriba.Click, Sub() frm_new.BringToFront()
            AddHandler menuboton.Click, AddressOf cierrame

            Cursor = Cursors.Default
        End If
    End Sub
End Class
