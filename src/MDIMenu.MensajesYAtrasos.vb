' Sends notification messages to Telegram chats and opens working screens inside the main window.
' The three Manda functions each build a Spanish sentence from their string arguments and
' percent-encode it into a Bot API sendMessage URL based on My.Settings.TelegramApi. They then
' issue a blocking GET and report any failure only through a message box. Each menu handler
' follows one pattern: stop if VerFormAbierto reports the form as open, otherwise embed a new
' borderless instance in PanelContenedor and add a matching button to FlowLayoutbotones that
' brings it forward, whose context menu closes it and calls cierrame. The shared fields NomForm,
' BotonArriba and menuboton are overwritten by every handler, so afterwards they refer to the form
' opened last, while earlier buttons keep working through the handlers attached to them.
Imports System.IO
Imports iTextSharp
Imports System
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.Net.Mime.MediaTypeNames
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports Microsoft.Reporting
Imports Microsoft.Reporting.WinForms
Imports Newtonsoft.Json
Imports System.Net.Mail
Imports System.Drawing.Drawing2D
Imports System.Deployment.Application

Partial Public Class MDIMenu
    Inherits System.Windows.Forms.Form

#Disable Warning BC42105 ' La función no devuelve un valor en todas las vías de acceso al código
#Disable Warning BC42105 ' La función no devuelve un valor en todas las vías de acceso al código
#Disable Warning BC42105 ' La función no devuelve un valor en todas las vías de acceso al código
#Disable Warning BC42105 ' La función no devuelve un valor en todas las vías de acceso al código
    ''' <summary>
    ''' Sends the Pisos chat one sentence: client ElCli and ElSub asked for ElPax LaCat from Eldia
    ''' to LaFin, between Lahora and LahoraFin, with LaObserva and Pcversion appended. Every
    ''' argument is a preformatted string that is neither parsed nor checked, so an empty argument
    ''' just leaves a gap in the sentence. The function sets no return value on any path.
    ''' </summary>
    Public Function MandaMensajePisos(ElCli As String, Lahora As String, Eldia As String, ElPax As String, LaCat As String, LaFin As String, LahoraFin As String, Pcversion As String, ElSub As String, LaObserva As String)

        Dim peticion As Net.HttpWebRequest
        Dim respuesta As Net.HttpWebResponse
        ' The bot token and chat id go into the URL path and query without encoding, so they must
        ' contain only characters that are legal there.
        Dim bot = "YOUR_TELEGRAM_BOT_TOKEN_PISOS"
        Dim mensaje As String
        Dim id As String
        id = "YOUR_TELEGRAM_CHAT_ID_PISOS"
        ' Trim strips only outer spaces, and ElCli and ElSub at the start are not trimmed.
        ' Example: ElCli "Hotel Sol", ElSub "Recepción", ElPax " 3 ", LaCat "camareras", Eldia
        ' "lunes", LaFin "martes", Lahora "08:00", LahoraFin "16:00", LaObserva "", Pcversion "v1"
        ' gives "Hotel Sol - Recepción, ha solicitado una petición de 3 camareras desde el día
        ' lunes hasta del dia martes de 08:00 a 16:00, con la observación: . Confirmaselo a Hotel
        ' Sol. v1".
        Dim texto = ElCli & " - " & ElSub & ", ha solicitado una petición de " & Trim(ElPax) & " " & Trim(LaCat) & " desde el día " & Trim(Eldia) & " hasta del dia " & Trim(LaFin) & " de " & Trim(Lahora) & " a " & Trim(LahoraFin) & ", con la observación: " & Trim(LaObserva) & ". Confirmaselo a " & Trim(ElCli) & ". " & Trim(Pcversion)
        ' Uri.EscapeDataString turns spaces into %20, accented letters into UTF-8 percent escapes
        ' and "&" into %26. Because of this, a client name such as "A&B" stays inside the text
        ' parameter instead of starting a new one.
        mensaje = My.Settings.TelegramApi & "/bot" & bot & "/sendMessage?chat_id=" & id & " &text=" & Uri.EscapeDataString(texto)
        ' WebRequest.Create picks the HTTP implementation from the scheme of the configured base
        ' address, so TelegramApi must be an absolute http or https URL.
        peticion = Net.WebRequest.Create(mensaje)
        Try
            ' GetResponse is synchronous and holds the calling thread until Telegram answers or
            ' the request times out. A non-success HTTP status raises a WebException, which lands
            ' in the Catch below. Close releases the connection without reading the body, so
            ' Telegram's JSON reply is ignored.
            respuesta = peticion.GetResponse
            respuesta.Close()
        Catch ex As Exception
            ' Network, DNS and HTTP errors all end here with no retry. Since nothing is returned,
            ' this box is the only sign that the message was not delivered.
            MsgBox("NO SE PUEDE MANDAR EL MENSAJE A TELEGRAM PISOS")
        End Try

    End Function
#Disable Warning BC42105 ' La función no devuelve un valor en todas las vías de acceso al código
#Disable Warning BC42105 ' La función no devuelve un valor en todas las vías de acceso al código
#Disable Warning BC42105 ' La función no devuelve un valor en todas las vías de acceso al código
    ''' <summary>
    ''' Builds the same sentence and request as MandaMensajePisos but sends them with the BCN bot
    ''' and chat and a BCN-labelled error. Any change to the wording has to be made in both
    ''' functions to keep the two chats consistent.
    ''' </summary>
    Public Function MandaMensajePisosBCN(ElCli As String, Lahora As String, Eldia As String, ElPax As String, LaCat As String, LaFin As String, LahoraFin As String, Pcversion As String, ElSub As String, LaObserva As String)

        Dim peticion As Net.HttpWebRequest
        Dim respuesta As Net.HttpWebResponse
        ' This token and the chat id below are the only values that differ from MandaMensajePisos,
        ' apart from the error text.
        Dim bot = "YOUR_TELEGRAM_BOT_TOKEN_PISOS_BCN"
        Dim mensaje As String
        Dim id As String
        id = "YOUR_TELEGRAM_CHAT_ID_PISOS_BCN"
        ' Same text as MandaMensajePisos, traced the same way. ElCli appears twice, trimmed only
        ' the second time.
        Dim texto = ElCli & " - " & ElSub & ", ha solicitado una petición de " & Trim(ElPax) & " " & Trim(LaCat) & " desde el día " & Trim(Eldia) & " hasta del dia " & Trim(LaFin) & " de " & Trim(Lahora) & " a " & Trim(LahoraFin) & ", con la observación: " & Trim(LaObserva) & ". Confirmaselo a " & Trim(ElCli) & ". " & Trim(Pcversion)
        mensaje = My.Settings.TelegramApi & "/bot" & bot & "/sendMessage?chat_id=" & id & " &text=" & Uri.EscapeDataString(texto)
        peticion = Net.WebRequest.Create(mensaje)
        Try
            respuesta = peticion.GetResponse
            respuesta.Close()
        Catch ex As Exception
            MsgBox("NO SE PUEDE MANDAR EL MENSAJE A TELEGRAM PISOS BCN")
        End Try

    End Function

    ''' <summary>
    ''' Sends the supervision chat a reminder that a contract for eltra at ElCli on day Eldia at
    ''' time Lahora is still waiting for confirmation. It follows the same request and error path as
    ''' the other senders.
    ''' </summary>
    Public Function MandaMensajeSupervisiont(ElCli As String, Lahora As String, Eldia As String, eltra As String)

        Dim peticion As Net.HttpWebRequest
        Dim respuesta As Net.HttpWebResponse
        Dim bot = "YOUR_TELEGRAM_BOT_TOKEN_SUPERVISION"
        Dim mensaje As String
        Dim id As String
        id = "YOUR_TELEGRAM_CHAT_ID_SUPERVISION"
        ' Pieces are joined exactly as written. Example: eltra "T1", ElCli "Hotel Sol", Eldia
        ' "lunes", Lahora "09:00" gives "Contrato pendiante confirmar de T1en Hotel Sol del dia
        ' lunes a las 09:00. Confimalo lo antes posible."
        Dim texto = "Contrato pendiante confirmar de " & Trim(eltra) & "en " & Trim(ElCli) & " del dia " & Trim(Eldia) & " a las " & Trim(Lahora) & ". Confimalo lo antes posible."
        mensaje = My.Settings.TelegramApi & "/bot" & bot & "/sendMessage?chat_id=" & id & " &text=" & Uri.EscapeDataString(texto)
        peticion = Net.WebRequest.Create(mensaje)
        Try
            respuesta = peticion.GetResponse
            respuesta.Close()
        Catch ex As Exception
            MsgBox("NO SE PUEDE MANDAR EL MENSAJE A TELEGRAM RESTAURACION")
        End Try

    End Function


    ''' <summary>
    ''' Opens NuevaPeticion embedded in PanelContenedor and adds a tab-like button for it. The
    ''' handlers below repeat this sequence with another form class, so a change to the pattern must
    ''' be copied into each of them.
    ''' </summary>
    Private Sub NuevaPeticionToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevaPeticionToolStripMenuItem1.Click
        ' The instance is built before the open check, so when the form is already open this
        ' object is discarded without ever being shown.
        Dim fc As NuevaPeticion = New NuevaPeticion

        Dim abierto As Boolean

        ' The literal passed here is the class name, and the same literal is later given to
        ' BotonArriba.Name. When a form is renamed, both strings must change together.
        abierto = VerFormAbierto("NuevaPeticion")
        If abierto = True Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
            Exit Sub
        End If

        ' The wait cursor covers the construction and layout below and is reset at the end of the
        ' handler.
        Me.Cursor = Cursors.WaitCursor
        ' WinForms refuses to add a top-level Form to another control's Controls collection and
        ' throws ArgumentException, so TopLevel must be False before the Add below.
        fc.TopLevel = False
        ' Docking to fill with no border makes the form cover the whole panel like a page rather
        ' than a floating window.
        fc.Dock = DockStyle.Fill
        fc.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        fc.TopMost = True
        ' Embedded forms start hidden, so Show is needed after the Add. BringToFront then puts
        ' this form above the others already docked in the same area.
        PanelContenedor.Controls.Add(fc)
        fc.Show()
        fc.BringToFront()
        ' The caption comes from the default instance of the NuevaPeticion class, not from fc, so
        ' it shows the designer's Text even if fc changed its own.
        NomForm = NuevaPeticion.Text
        ' A fresh button goes into FlowLayoutbotones for each opened form and acts as its tab. The
        ' field keeps only the newest one.
        BotonArriba = New Button
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        BotonArriba.Name = "NuevaPeticion"
        BotonArriba.Parent = FlowLayoutbotones

        BotonArriba.Dock = DockStyle.Left
        ' Each button gets its own context menu with a single "Cerrar formulario" item, so closing
        ' applies to one form only.
        menuboton = New ContextMenuStrip()
        menuboton.Items.Add("Cerrar formulario")
        BotonArriba.ContextMenuStrip = menuboton
        ' Copying the form's Name onto the menu lets code that receives the menu as sender, such
        ' as cierrame, read which form it belonged to.
        menuboton.Name = fc.Name

        FlowLayoutbotones.Controls.Add(BotonArriba)
        ' Click handlers on the strip run in the order they were attached, so fc is closed first
        ' and cierrame runs afterwards. A click on the strip's single item raises this event.
        AddHandler menuboton.Click, Sub() fc.Close()
        ' The lambda captures this fc, so each button keeps raising its own form even after
        ' BotonArriba is reassigned by a later handler.
        AddHandler BotonArriba.Click, Sub() fc.BringToFront()
        AddHandler menuboton.Click, AddressOf cierrame

        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Embeds ActualizarConvenio with the same sequence. The class name string must match in the
    ''' VerFormAbierto call and in BotonArriba.Name.
    ''' </summary>
    Private Sub ConvenioToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConvenioToolStripMenuItem.Click


        Dim fc As ActualizarConvenio = New ActualizarConvenio

        Dim abierto As Boolean

        abierto = VerFormAbierto("ActualizarConvenio")
        If abierto = True Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        fc.TopLevel = False
        fc.Dock = DockStyle.Fill
        fc.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        fc.TopMost = True
        PanelContenedor.Controls.Add(fc)
        fc.Show()
        fc.BringToFront()
        NomForm = ActualizarConvenio.Text
        BotonArriba = New Button
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        BotonArriba.Name = "ActualizarConvenio"
        BotonArriba.Parent = FlowLayoutbotones

        BotonArriba.Dock = DockStyle.Left
        menuboton = New ContextMenuStrip()
        menuboton.Items.Add("Cerrar formulario")
        BotonArriba.ContextMenuStrip = menuboton
        menuboton.Name = fc.Name

        FlowLayoutbotones.Controls.Add(BotonArriba)
        AddHandler menuboton.Click, Sub() fc.Close()
        AddHandler BotonArriba.Click, Sub() fc.BringToFront()
        AddHandler menuboton.Click, AddressOf cierrame

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Embeds VerConciliaciones from the Cuadrantes menu item. The button and the open check use
    ''' the class name, not the menu caption.
    ''' </summary>
    Private Sub CuadrantesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CuadrantesToolStripMenuItem.Click


        Dim fc As VerConciliaciones = New VerConciliaciones

        Dim abierto As Boolean

        abierto = VerFormAbierto("VerConciliaciones")
        If abierto = True Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        fc.TopLevel = False
        fc.Dock = DockStyle.Fill
        fc.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        fc.TopMost = True
        PanelContenedor.Controls.Add(fc)
        fc.Show()
        fc.BringToFront()
        NomForm = VerConciliaciones.Text
        BotonArriba = New Button
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        BotonArriba.Name = "VerConciliaciones"
        BotonArriba.Parent = FlowLayoutbotones

        BotonArriba.Dock = DockStyle.Left
        menuboton = New ContextMenuStrip()
        menuboton.Items.Add("Cerrar formulario")
        BotonArriba.ContextMenuStrip = menuboton
        menuboton.Name = fc.Name

        FlowLayoutbotones.Controls.Add(BotonArriba)
        AddHandler menuboton.Click, Sub() fc.Close()
        AddHandler BotonArriba.Click, Sub() fc.BringToFront()
        AddHandler menuboton.Click, AddressOf cierrame

        Me.Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Opens AtrasosPDF. AtrasosToolStripMenuItem_Click below runs identical code, so either menu
    ''' item detects a form opened by the other through the same name check.
    ''' </summary>
    Private Sub AtrasosPDFToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AtrasosPDFToolStripMenuItem.Click


        Dim fc As AtrasosPDF = New AtrasosPDF

        Dim abierto As Boolean

        abierto = VerFormAbierto("AtrasosPDF")
        If abierto = True Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        fc.TopLevel = False
        fc.Dock = DockStyle.Fill
        fc.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        fc.TopMost = True
        PanelContenedor.Controls.Add(fc)
        fc.Show()
        fc.BringToFront()
        NomForm = AtrasosPDF.Text
        BotonArriba = New Button
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        BotonArriba.Name = "AtrasosPDF"
        BotonArriba.Parent = FlowLayoutbotones

        BotonArriba.Dock = DockStyle.Left
        menuboton = New ContextMenuStrip()
        menuboton.Items.Add("Cerrar formulario")
        BotonArriba.ContextMenuStrip = menuboton
        menuboton.Name = fc.Name

        FlowLayoutbotones.Controls.Add(BotonArriba)
        AddHandler menuboton.Click, Sub() fc.Close()
        AddHandler BotonArriba.Click, Sub() fc.BringToFront()
        AddHandler menuboton.Click, AddressOf cierrame

        Me.Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Second entry point for AtrasosPDF. Its body matches the handler above line for line, so any
    ''' edit needs to be made in both places.
    ''' </summary>
    Private Sub AtrasosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AtrasosToolStripMenuItem.Click


        Dim fc As AtrasosPDF = New AtrasosPDF

        Dim abierto As Boolean

        abierto = VerFormAbierto("AtrasosPDF")
        If abierto = True Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        fc.TopLevel = False
        fc.Dock = DockStyle.Fill
        fc.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        fc.TopMost = True
        PanelContenedor.Controls.Add(fc)
        fc.Show()
        fc.BringToFront()
        NomForm = AtrasosPDF.Text
        BotonArriba = New Button
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        BotonArriba.Name = "AtrasosPDF"
        BotonArriba.Parent = FlowLayoutbotones

        BotonArriba.Dock = DockStyle.Left
        menuboton = New ContextMenuStrip()
        menuboton.Items.Add("Cerrar formulario")
        BotonArriba.ContextMenuStrip = menuboton
        menuboton.Name = fc.Name

        FlowLayoutbotones.Controls.Add(BotonArriba)
        AddHandler menuboton.Click, Sub() fc.Close()
        AddHandler BotonArriba.Click, Sub() fc.BringToFront()
        AddHandler menuboton.Click, AddressOf cierrame

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Embeds ControlAtrasos with the standard sequence, its button carrying the caption of the
    ''' class's default instance.
    ''' </summary>
    Private Sub ControlAtrasosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ControlAtrasosToolStripMenuItem.Click


        Dim fc As ControlAtrasos = New ControlAtrasos

        Dim abierto As Boolean

        abierto = VerFormAbierto("ControlAtrasos")
        If abierto = True Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        fc.TopLevel = False
        fc.Dock = DockStyle.Fill
        fc.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        fc.TopMost = True
        PanelContenedor.Controls.Add(fc)
        fc.Show()
        fc.BringToFront()
        NomForm = ControlAtrasos.Text
        BotonArriba = New Button
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        BotonArriba.Name = "ControlAtrasos"
        BotonArriba.Parent = FlowLayoutbotones

        BotonArriba.Dock = DockStyle.Left
        menuboton = New ContextMenuStrip()
        menuboton.Items.Add("Cerrar formulario")
        BotonArriba.ContextMenuStrip = menuboton
        menuboton.Name = fc.Name

        FlowLayoutbotones.Controls.Add(BotonArriba)
        AddHandler menuboton.Click, Sub() fc.Close()
        AddHandler BotonArriba.Click, Sub() fc.BringToFront()
        AddHandler menuboton.Click, AddressOf cierrame

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Embeds AnticiposXyN. Here the menu item name and the class name differ, and only the class
    ''' name is used for the open check and the button.
    ''' </summary>
    Private Sub ControlAnticiposNYXToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ControlAnticiposNYXToolStripMenuItem.Click


        Dim fc As AnticiposXyN = New AnticiposXyN

        Dim abierto As Boolean

        abierto = VerFormAbierto("AnticiposXyN")
        If abierto = True Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        fc.TopLevel = False
        fc.Dock = DockStyle.Fill
        fc.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        fc.TopMost = True
        PanelContenedor.Controls.Add(fc)
        fc.Show()
        fc.BringToFront()
        NomForm = AnticiposXyN.Text
        BotonArriba = New Button
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        BotonArriba.Name = "AnticiposXyN"
        BotonArriba.Parent = FlowLayoutbotones

        BotonArriba.Dock = DockStyle.Left
        menuboton = New ContextMenuStrip()
        menuboton.Items.Add("Cerrar formulario")
        BotonArriba.ContextMenuStrip = menuboton
        menuboton.Name = fc.Name

        FlowLayoutbotones.Controls.Add(BotonArriba)
        AddHandler menuboton.Click, Sub() fc.Close()
        AddHandler BotonArriba.Click, Sub() fc.BringToFront()
        AddHandler menuboton.Click, AddressOf cierrame

        Me.Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Opens ControlCursosPRL. ControlCursosToolStripMenuItem_Click below uses the same class and
    ''' name string, so both items share one open instance.
    ''' </summary>
    Private Sub ControlCursoPrlToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ControlCursoPrlToolStripMenuItem.Click


        Dim fc As ControlCursosPRL = New ControlCursosPRL

        Dim abierto As Boolean

        abierto = VerFormAbierto("ControlCursosPRL")
        If abierto = True Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        fc.TopLevel = False
        fc.Dock = DockStyle.Fill
        fc.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        fc.TopMost = True
        PanelContenedor.Controls.Add(fc)
        fc.Show()
        fc.BringToFront()
        NomForm = ControlCursosPRL.Text
        BotonArriba = New Button
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        BotonArriba.Name = "ControlCursosPRL"
        BotonArriba.Parent = FlowLayoutbotones

        BotonArriba.Dock = DockStyle.Left
        menuboton = New ContextMenuStrip()
        menuboton.Items.Add("Cerrar formulario")
        BotonArriba.ContextMenuStrip = menuboton
        menuboton.Name = fc.Name

        FlowLayoutbotones.Controls.Add(BotonArriba)
        AddHandler menuboton.Click, Sub() fc.Close()
        AddHandler BotonArriba.Click, Sub() fc.BringToFront()
        AddHandler menuboton.Click, AddressOf cierrame

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Opens AsignarCursos from its menu item. AñadirCursoToolStripMenuItem_Click at the end of the
    ''' class holds the same body.
    ''' </summary>
    Private Sub AñadirCursoTrabajadorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AñadirCursoTrabajadorToolStripMenuItem.Click


        Dim fc As AsignarCursos = New AsignarCursos

        Dim abierto As Boolean

        abierto = VerFormAbierto("AsignarCursos")
        If abierto = True Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        fc.TopLevel = False
        fc.Dock = DockStyle.Fill
        fc.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        fc.TopMost = True
        PanelContenedor.Controls.Add(fc)
        fc.Show()
        fc.BringToFront()
        NomForm = AsignarCursos.Text
        BotonArriba = New Button
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        BotonArriba.Name = "AsignarCursos"
        BotonArriba.Parent = FlowLayoutbotones

        BotonArriba.Dock = DockStyle.Left
        menuboton = New ContextMenuStrip()
        menuboton.Items.Add("Cerrar formulario")
        BotonArriba.ContextMenuStrip = menuboton
        menuboton.Name = fc.Name

        FlowLayoutbotones.Controls.Add(BotonArriba)
        AddHandler menuboton.Click, Sub() fc.Close()
        AddHandler BotonArriba.Click, Sub() fc.BringToFront()
        AddHandler menuboton.Click, AddressOf cierrame

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Second route to ControlCursosPRL. The shared name check stops a second copy when one is
    ''' already open from the other item.
    ''' </summary>
    Private Sub ControlCursosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ControlCursosToolStripMenuItem.Click


        Dim fc As ControlCursosPRL = New ControlCursosPRL

        Dim abierto As Boolean

        abierto = VerFormAbierto("ControlCursosPRL")
        If abierto = True Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        fc.TopLevel = False
        fc.Dock = DockStyle.Fill
        fc.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        fc.TopMost = True
        PanelContenedor.Controls.Add(fc)
        fc.Show()
        fc.BringToFront()
        NomForm = ControlCursosPRL.Text
        BotonArriba = New Button
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        BotonArriba.Name = "ControlCursosPRL"
        BotonArriba.Parent = FlowLayoutbotones

        BotonArriba.Dock = DockStyle.Left
        menuboton = New ContextMenuStrip()
        menuboton.Items.Add("Cerrar formulario")
        BotonArriba.ContextMenuStrip = menuboton
        menuboton.Name = fc.Name

        FlowLayoutbotones.Controls.Add(BotonArriba)
        AddHandler menuboton.Click, Sub() fc.Close()
        AddHandler BotonArriba.Click, Sub() fc.BringToFront()
        AddHandler menuboton.Click, AddressOf cierrame

        Me.Cursor = Cursors.Default

    End Sub


    ''' <summary>
    ''' Embeds TrabajadoresBaja with the standard sequence, its parameters declared without ByVal,
    ''' which has the same effect.
    ''' </summary>
    Private Sub TrabajadoresDeBajaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TrabajadoresDeBajaToolStripMenuItem.Click

        Dim fc As TrabajadoresBaja = New TrabajadoresBaja

        Dim abierto As Boolean

        abierto = VerFormAbierto("TrabajadoresBaja")
        If abierto = True Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        fc.TopLevel = False
        fc.Dock = DockStyle.Fill
        fc.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        fc.TopMost = True
        PanelContenedor.Controls.Add(fc)
        fc.Show()
        fc.BringToFront()
        NomForm = TrabajadoresBaja.Text
        BotonArriba = New Button
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        BotonArriba.Name = "TrabajadoresBaja"
        BotonArriba.Parent = FlowLayoutbotones

        BotonArriba.Dock = DockStyle.Left
        menuboton = New ContextMenuStrip()
        menuboton.Items.Add("Cerrar formulario")
        BotonArriba.ContextMenuStrip = menuboton
        menuboton.Name = fc.Name

        FlowLayoutbotones.Controls.Add(BotonArriba)
        AddHandler menuboton.Click, Sub() fc.Close()
        AddHandler BotonArriba.Click, Sub() fc.BringToFront()
        AddHandler menuboton.Click, AddressOf cierrame

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Same body as AñadirCursoTrabajadorToolStripMenuItem_Click for AsignarCursos. It has no
    ''' Handles clause, so it runs only if some code attaches it with AddHandler.
    ''' </summary>
    Private Sub AñadirCursoToolStripMenuItem_Click(sender As Object, e As EventArgs)

        Dim fc As AsignarCursos = New AsignarCursos

        Dim abierto As Boolean

        abierto = VerFormAbierto("AsignarCursos")
        If abierto = True Then
            MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        fc.TopLevel = False
        fc.Dock = DockStyle.Fill
        fc.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        fc.TopMost = True
        PanelContenedor.Controls.Add(fc)
        fc.Show()
        fc.BringToFront()
        NomForm = AsignarCursos.Text
        BotonArriba = New Button
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        BotonArriba.Name = "AsignarCursos"
        BotonArriba.Parent = FlowLayoutbotones

        BotonArriba.Dock = DockStyle.Left
        menuboton = New ContextMenuStrip()
        menuboton.Items.Add("Cerrar formulario")
        BotonArriba.ContextMenuStrip = menuboton
        menuboton.Name = fc.Name

        FlowLayoutbotones.Controls.Add(BotonArriba)
        AddHandler menuboton.Click, Sub() fc.Close()
        ' As elsewhere, the captured fc keeps this button tied to the instance created in this
        ' call.
        AddHandler BotonArriba.Click, Sub() fc.BringToFront()
        AddHandler menuboton.Click, AddressOf cierrame

        ' The cursor is reset only when the handler reaches its end, so an exception earlier in
        ' the sequence leaves the wait cursor showing.
        Me.Cursor = Cursors.Default

    End Sub

End Class
