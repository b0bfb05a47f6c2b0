' Menu handlers of the main window open each work form inside PanelContenedor rather than as a
' separate window, and add a button to FlowLayoutbotones that brings that form forward and whose
' context menu closes it. Each handler first asks VerFormAbierto, so a form type gets no second
' instance while one is open. The fields BotonArriba, menuboton and NomForm are overwritten on
' every opening, but the handlers attached to them hold the specific objects, so earlier buttons
' keep working. Two functions send alert text to a chat through the Telegram Bot API sendMessage
' endpoint, and a nested iTextSharp page-event class stamps header text, footer, page counter and
' logos on every PDF page from shared PDF variables.
Imports System.Runtime.InteropServices.Marshal
Imports System.IO
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Net
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports Microsoft.Reporting.WinForms
Imports BelteLio.MDIMenu

Partial Public Class MDIMenu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens ControlRatios embedded in the main window; the handlers below repeat these steps,
    ''' changing only the form class and the name string used for the open check and the button.
    ''' </summary>
    Private Sub ControlRatiosToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ControlRatiosToolStripMenuItem1.Click


        Dim obj As New ControlRatios

        ' When a ControlRatios is already open the handler stops here with a message, before the
        ' cursor changes or any button is added.
        If VerFormAbierto("ControlRatios") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        ' WinForms rejects adding a top-level form to another control's Controls collection with
        ' an ArgumentException, so TopLevel must be False before the Add below.
        obj.TopLevel = False
        ' Filling the panel with no border makes the form look like a page of the container rather
        ' than a window of its own.
        obj.Dock = DockStyle.Fill
        obj.FormBorderStyle = FormBorderStyle.None
        obj.TopMost = True


        PanelContenedor.Controls.Add(obj)
        obj.Show()
        ' BringToFront puts the new form above any other embedded forms already in
        ' PanelContenedor.
        obj.BringToFront()

        ' In VB the class name ControlRatios reaches the project's default instance of the form,
        ' so the caption is read from that instance rather than from obj.
        NomForm = ControlRatios.Text

        ' A fresh button per opening; because AddHandler below binds to this button and this obj,
        ' replacing the field on the next opening leaves older buttons tied to their own forms.
        BotonArriba = New Button()
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        BotonArriba.Name = "ControlRatios"
        BotonArriba.Parent = FlowLayoutbotones
        BotonArriba.Dock = DockStyle.Left

        ' One-item menu shown when the button is right-clicked.
        menuboton = New ContextMenuStrip
        menuboton.Items.Add("Cerrar formulario")

        BotonArriba.ContextMenuStrip = menuboton
        menuboton.Name = obj.Name

        FlowLayoutbotones.Controls.Add(BotonArriba)

        ' Handlers run in the order they were attached: clicking the menu first closes obj and
        ' then calls cierrame; BringToFront and Close take no arguments, which VB accepts for an
        ' EventHandler through relaxed delegate conversion.
        AddHandler menuboton.Click, AddressOf obj.Close
        AddHandler BotonArriba.Click, AddressOf obj.BringToFront
        AddHandler menuboton.Click, AddressOf cierrame


        ' Reached only on the path that opened a form, since the early exit returns before the
        ' wait cursor is set.
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Same embedding steps for ControlEntregas, keyed on the name "ControlEntregas".
    ''' </summary>
    Private Sub AsignarUniformeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AsignarUniformeToolStripMenuItem.Click


        Dim obj As New ControlEntregas

        If VerFormAbierto("ControlEntregas") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        obj.TopLevel = False
        obj.Dock = DockStyle.Fill
        obj.FormBorderStyle = FormBorderStyle.None
        obj.TopMost = True


        PanelContenedor.Controls.Add(obj)
        obj.Show()
        obj.BringToFront()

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
        menuboton.Name = obj.Name

        FlowLayoutbotones.Controls.Add(BotonArriba)

        AddHandler menuboton.Click, AddressOf obj.Close
        AddHandler BotonArriba.Click, AddressOf obj.BringToFront
        AddHandler menuboton.Click, AddressOf cierrame


        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same embedding steps for Entregas; the check and button use "Entregas", which differs from
    ''' the "ControlEntregas" key above, so both forms can be open together.
    ''' </summary>
    Private Sub ControlEntregasToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ControlEntregasToolStripMenuItem1.Click

        Dim obj As New Entregas

        If VerFormAbierto("Entregas") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        obj.TopLevel = False
        obj.Dock = DockStyle.Fill
        obj.FormBorderStyle = FormBorderStyle.None
        obj.TopMost = True


        PanelContenedor.Controls.Add(obj)
        obj.Show()
        obj.BringToFront()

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
        menuboton.Name = obj.Name

        FlowLayoutbotones.Controls.Add(BotonArriba)

        AddHandler menuboton.Click, AddressOf obj.Close
        AddHandler BotonArriba.Click, AddressOf obj.BringToFront
        AddHandler menuboton.Click, AddressOf cierrame


        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Opens Copiarunitarios; the handler after this one does the same for a second menu item.
    ''' </summary>
    Private Sub CopiarUnitariosDeOUTAETTToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopiarUnitariosDeOUTAETTToolStripMenuItem.Click
        Dim obj As New Copiarunitarios

        If VerFormAbierto("Copiarunitarios") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        obj.TopLevel = False
        obj.Dock = DockStyle.Fill
        obj.FormBorderStyle = FormBorderStyle.None
        obj.TopMost = True


        PanelContenedor.Controls.Add(obj)
        obj.Show()
        obj.BringToFront()

        NomForm = Copiarunitarios.Text

        BotonArriba = New Button()
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        BotonArriba.Name = "Copiarunitarios"
        BotonArriba.Parent = FlowLayoutbotones
        BotonArriba.Dock = DockStyle.Left

        menuboton = New ContextMenuStrip
        menuboton.Items.Add("Cerrar formulario")

        BotonArriba.ContextMenuStrip = menuboton
        menuboton.Name = obj.Name

        FlowLayoutbotones.Controls.Add(BotonArriba)

        AddHandler menuboton.Click, AddressOf obj.Close
        AddHandler BotonArriba.Click, AddressOf obj.BringToFront
        AddHandler menuboton.Click, AddressOf cierrame


        Me.Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Shares the "Copiarunitarios" check with the handler above, so whichever of the two menu
    ''' items is used, only one instance can be open.
    ''' </summary>
    Private Sub CopiarUnitariosDeOUTAETTToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles CopiarUnitariosDeOUTAETTToolStripMenuItem1.Click
        Dim obj As New Copiarunitarios

        If VerFormAbierto("Copiarunitarios") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        obj.TopLevel = False
        obj.Dock = DockStyle.Fill
        obj.FormBorderStyle = FormBorderStyle.None
        obj.TopMost = True


        PanelContenedor.Controls.Add(obj)
        obj.Show()
        obj.BringToFront()

        NomForm = Copiarunitarios.Text

        BotonArriba = New Button()
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        BotonArriba.Name = "Copiarunitarios"
        BotonArriba.Parent = FlowLayoutbotones
        BotonArriba.Dock = DockStyle.Left

        menuboton = New ContextMenuStrip
        menuboton.Items.Add("Cerrar formulario")

        BotonArriba.ContextMenuStrip = menuboton
        menuboton.Name = obj.Name

        FlowLayoutbotones.Controls.Add(BotonArriba)

        AddHandler menuboton.Click, AddressOf obj.Close
        AddHandler BotonArriba.Click, AddressOf obj.BringToFront
        AddHandler menuboton.Click, AddressOf cierrame


        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Same embedding steps for PuntearComidasETTPisos.
    ''' </summary>
    Private Sub PunteoETTDeOUTComidasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PunteoETTDeOUTComidasToolStripMenuItem.Click

        Dim obj As New PuntearComidasETTPisos

        If VerFormAbierto("PuntearComidasETTPisos") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        obj.TopLevel = False
        obj.Dock = DockStyle.Fill
        obj.FormBorderStyle = FormBorderStyle.None
        obj.TopMost = True


        PanelContenedor.Controls.Add(obj)
        obj.Show()
        obj.BringToFront()

        NomForm = PuntearComidasETTPisos.Text

        BotonArriba = New Button()
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        BotonArriba.Name = "PuntearComidasETTPisos"
        BotonArriba.Parent = FlowLayoutbotones
        BotonArriba.Dock = DockStyle.Left

        menuboton = New ContextMenuStrip
        menuboton.Items.Add("Cerrar formulario")

        BotonArriba.ContextMenuStrip = menuboton
        menuboton.Name = obj.Name

        FlowLayoutbotones.Controls.Add(BotonArriba)

        AddHandler menuboton.Click, AddressOf obj.Close
        AddHandler BotonArriba.Click, AddressOf obj.BringToFront
        AddHandler menuboton.Click, AddressOf cierrame


        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Same embedding steps for ControlHorasDobles.
    ''' </summary>
    Private Sub DoblarHorasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DoblarHorasToolStripMenuItem.Click

        Dim obj As New ControlHorasDobles

        If VerFormAbierto("ControlHorasDobles") = True Then
            MsgBox("Ya esta abierto este formulario", vbInformation)
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        obj.TopLevel = False
        obj.Dock = DockStyle.Fill
        obj.FormBorderStyle = FormBorderStyle.None
        obj.TopMost = True


        PanelContenedor.Controls.Add(obj)
        obj.Show()
        obj.BringToFront()

        NomForm = ControlHorasDobles.Text

        BotonArriba = New Button()
        BotonArriba.AutoSize = True
        BotonArriba.Text = NomForm
        BotonArriba.Name = "ControlHorasDobles"
        BotonArriba.Parent = FlowLayoutbotones
        BotonArriba.Dock = DockStyle.Left

        menuboton = New ContextMenuStrip
        menuboton.Items.Add("Cerrar formulario")

        BotonArriba.ContextMenuStrip = menuboton
        menuboton.Name = obj.Name

        FlowLayoutbotones.Controls.Add(BotonArriba)

        AddHandler menuboton.Click, AddressOf obj.Close
        AddHandler BotonArriba.Click, AddressOf obj.BringToFront
        AddHandler menuboton.Click, AddressOf cierrame


        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds a GET request to the sendMessage method of the bot API base URL held in
    ''' My.Settings.TelegramApi, putting the trimmed Lahora after the client wording and ElCli after
    ''' the code label.
    ''' </summary>
    Public Function MandaMensajeInformaticaCLI(ByVal ElCli As String, ByVal Lahora As String) As Object
        Dim Webb As HttpWebRequest
        Dim astrToken As String
        Dim astrIDChat As String
        Dim astrMensaje As String
        Dim astrUrlLong As String
        Dim response As HttpWebResponse

        astrToken = "<TELEGRAM_BOT_TOKEN>"
        astrIDChat = "<TELEGRAM_CHAT_ID>"
        ' For example ElCli "123" and Lahora " Hotel " give "Falta responsable SGM del cliente
        ' Hotel,código: 123".
        astrMensaje = "Falta responsable SGM del cliente " & Trim(Lahora) & ",código: " & ElCli & ""

        ' EscapeDataString turns spaces into %20, "ó" into %C3%B3 and "&" into %26, so the message
        ' text stays inside the text parameter.
        astrUrlLong = My.Settings.TelegramApi & "/bot" & astrToken & _
            "/sendMessage?chat_id=" & astrIDChat & " &text=" & Uri.EscapeDataString(astrMensaje)


        ' For an http or https URL WebRequest.Create returns an HttpWebRequest, and with no method
        ' set the request is sent as GET.
        Webb = System.Net.WebRequest.Create(astrUrlLong)
        Try
            ' GetResponse throws a WebException on network failure or a non-success HTTP status,
            ' which lands in the Catch; closing the response frees its connection.
            response = Webb.GetResponse()
            response.Close()
        Catch ex As Exception
            ' No value is assigned to the function, so it returns Nothing either way; a failure
            ' only shows this message box and is not passed on.
            MsgBox("NO SE PUEDE MANDAR EL MENSAJE A TELEGRAM informatica")
        End Try

    End Function

    ''' <summary>
    ''' Same request flow as the function above with a four-part message; every part is trimmed
    ''' before use.
    ''' </summary>
    Public Function MandaMensajeRestauraciont(ByVal ElCli As String, ByVal Lahora As String, ByVal Eldia As String, ByVal eltra As String) As Object
        Dim Webb As HttpWebRequest
        Dim astrToken As String
        Dim astrIDChat As String
        Dim astrMensaje As String
        Dim astrUrlLong As String
        Dim response As HttpWebResponse

        astrToken = "<TELEGRAM_BOT_TOKEN>"
        astrIDChat = "<TELEGRAM_CHAT_ID>"
        ' For example eltra "T1 ", ElCli "Hotel", Eldia "lunes" and Lahora "08:00" give "Contrato
        ' pendiante confirmar de T1 en Hotel del dia lunes a las 08:00. Confimalo lo antes
        ' posible."
        astrMensaje = "Contrato pendiante confirmar de " & Trim(eltra) & " en " & Trim(ElCli) & " del dia " & Trim(Eldia) & " a las " & Trim(Lahora) & ". Confimalo lo antes posible."

        astrUrlLong = My.Settings.TelegramApi & "/bot" & astrToken & _
            "/sendMessage?chat_id=" & astrIDChat & " &text=" & Uri.EscapeDataString(astrMensaje)


        Webb = System.Net.WebRequest.Create(astrUrlLong)
        Try
            response = Webb.GetResponse()
            response.Close()
        Catch ex As Exception
            MsgBox("NO SE PUEDE MANDAR EL MENSAJE A TELEGRAM RESTAURACION")
        End Try

    End Function

    ''' <summary>
    ''' Clicking empties the box even if the user had typed a search, and LostFocus refills the
    ''' placeholder, so typed text does not survive leaving the box.
    ''' </summary>
    Private Sub TextBoxBusMenu_Click(sender As Object, e As EventArgs) Handles TextBoxBusMenu.Click
        TextBoxBusMenu.Select()
        TextBoxBusMenu.Text = ""
    End Sub

    Private Sub TextBoxBusMenu_LostFocus(sender As Object, e As EventArgs) Handles TextBoxBusMenu.LostFocus
        TextBoxBusMenu.Text = "Buscar..."
    End Sub

#Region "Creamos objeto PDF para pie de pagina y cabecera (Pero dificil para poner elimage logo)"

    ''' <summary>
    ''' Once set as a PdfWriter's PageEvent, iTextSharp calls OnStartPage as each page begins; it
    ''' reads shared values (PDFCliente, PDFSUbcliente, PDFPorra, TotalPaginas, VERSIONsgt,
    ''' valorEmpresa), so these must be set before the first page is opened.
    ''' </summary>
    Class CClassPDFPage
        Inherits PdfPageEventHelper

        Public overrides Sub OnStartPage(ByVal writer As PdfWriter, ByVal document As Document)
            ' Company name and tax id are assigned on every page, so any value set for them
            ' elsewhere is replaced here.
            PDFEmpresa = "PRIVAVIA STAFF HOTEL (TRABAJO TEMPORAL)"
            PDFCIF = "B00000000"
            Dim logo As Image
            Dim cb As PdfContentByte
            Dim cch As PdfContentByte
            Dim colorceleste As BaseColor = New BaseColor(0, 74, 75)
            Dim fontamarilla = FontFactory.GetFont("Helvetica", 8, 0, colorceleste)

            ' Positions are in points from the bottom-left corner of the page; with ALIGN_CENTER
            ' the text is centred on x 740.
            cch = writer.DirectContent
            With cch
                .BeginText()
                ' Only the BaseFont from GetFont is used, so the 12 passed there has no effect and
                ' the text is drawn at size 8.
                .SetFontAndSize(FontFactory.GetFont("Helvetica-Bold", 12, iTextSharp.text.Font.NORMAL).BaseFont, 8)
                .SetColorFill(BaseColor.BLACK)
                .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Gruposherco", 740, 570, 0)
                .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Tel 900 000 000", 740, 560, 0)
                .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "www.empresa.example", 740, 550, 0)
                .ShowTextAligned(PdfContentByte.ALIGN_CENTER, "verificacion@empresa.example", 740, 540, 0)
                ' Trim only strips outer spaces, so an empty PDFSUbcliente with PDFCliente "A"
                ' prints "A -".
                .ShowTextAligned(PdfContentByte.ALIGN_LEFT, Trim(PDFCliente & " - " & PDFSUbcliente), 28.5, 510, 0)
                .EndText()
            End With

            cb = writer.DirectContent
            cb.BeginText()
            ' Style 2 is italic in iTextSharp, and again the size given to SetFontAndSize, 6, is
            ' the one drawn.
            cb.SetFontAndSize(FontFactory.GetFont("Helvetica", 12, 2, colorceleste).BaseFont, 6)
            cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Documento gestionado automáticamente por Privavia-Gestión(" & VERSIONsgt & ")", 65, 45, 0)
            cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Número de documento: " & PDFPorra, 65, 37, 0)
            cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, PDFEmpresa & " / CIF: " & PDFCIF, 65, 29, 0)
            cb.SetFontAndSize(FontFactory.GetFont("Helvetica", 12, iTextSharp.text.Font.NORMAL).BaseFont, 10)
            cb.SetColorFill(BaseColor.BLACK)
            ' The counter is drawn when a page starts, so TotalPaginas must hold the final total
            ' beforehand; on the second page of five it prints "Página: 2/5".
            cb.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Página: " & writer.PageNumber & "/" & TotalPaginas, 800, 25, 0)
            cb.EndText()

            ' The number is kept for every page and cleared once the document is closed.
            ' Values other than "1", "3", "5" and "6" get no header logo. ScalePercent(4) draws
            ' the image at 4% of its size, so 1000 units wide becomes 40 points.
            Select Case valorEmpresa
                Case "1"
                    logo = ImagenPDF.GetInstance(My.Resources.logoETT, System.Drawing.Imaging.ImageFormat.Png)
                    logo.SetAbsolutePosition(28, 540)
                    logo.ScalePercent(4)
                    document.Add(logo)
                Case "3"
                    logo = ImagenPDF.GetInstance(My.Resources.logo_CON_OUTSOURCING, System.Drawing.Imaging.ImageFormat.Png)
                    logo.SetAbsolutePosition(28, 540)
                    logo.ScalePercent(4)
                    document.Add(logo)
                Case "5"
                    logo = ImagenPDF.GetInstance(My.Resources.logo_CON_AL_DETALLE, System.Drawing.Imaging.ImageFormat.Png)
                    logo.SetAbsolutePosition(28, 540)
                    logo.ScalePercent(4)
                    document.Add(logo)
                Case "6"
                    logo = ImagenPDF.GetInstance(My.Resources.LOGORIARYS, System.Drawing.Imaging.ImageFormat.Png)
                    ' Case "6" places its logo lower and further left than the other three cases.
                    logo.SetAbsolutePosition(25, 518)
                    logo.ScalePercent(4)
                    document.Add(logo)
            End Select
            ' Independent of the header choice above: every page gets the logosgm footer image at
            ' (28, 25) at 6%, and "3" first adds a background image from the page origin at 26%,
            ' so 1000 units wide becomes 260 points.
            Select Case valorEmpresa
                Case "3"
                    logo = ImagenPDF.GetInstance(My.Resources.baseparteclientespisos3, System.Drawing.Imaging.ImageFormat.Png)
                    logo.SetAbsolutePosition(0, 0)
                    logo.ScalePercent(26)
                    document.Add(logo)
                    logo = ImagenPDF.GetInstance(My.Resources.logosgm, System.Drawing.Imaging.ImageFormat.Png)
                    logo.SetAbsolutePosition(28, 25)
                    logo.ScalePercent(6)
                    document.Add(logo)
                Case Else
                    logo = ImagenPDF.GetInstance(My.Resources.logosgm, System.Drawing.Imaging.ImageFormat.Png)
                    logo.SetAbsolutePosition(28, 25)
                    logo.ScalePercent(6)
                    document.Add(logo)
            End Select

        End Sub

        ''' <summary>
        ''' Only PDFPorra is reset; client, subclient, page total and valorEmpresa keep their values
        ''' into the next document unless the caller sets them again.
        ''' </summary>
        Public Overrides Sub OnCloseDocument(ByVal writer As PdfWriter, ByVal document As Document)
            PDFPorra = ""
        End Sub

    End Class

#End Region

#Region "PDF Recibo sueldos"
    Partial Class CClassPDFPageR
        Inherits PdfPageEventHelper
    End Class

#End Region

End Class
