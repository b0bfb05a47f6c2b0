' Builds the input side of a form that writes a free-text document for workers. On load it lists
' the companies the user may act for in an owner-drawn list, loads the centres of the first one,
' and binds the document types. Choosing a type loads its stored title and body into the rich text
' boxes, and tag buttons paste placeholders into the body at the caret. Typing part of a name
' searches the workers of the chosen company and centre, which it reads from empandt and
' valorCentroDL. The company list and the centre combo keep those two fields up to date. Two
' nested page-event classes draw the header, the first-page title, the footer, the page number and
' the logo as iTextSharp starts each page, and EmpleadosDataDes wraps one stored-procedure query.
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Data.SqlClient

Partial Public Class DocumentoLibre
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Each change of the start date moves the end date to the same day, so the range is one day
    ''' long until the end picker is changed on its own.
    ''' </summary>
    Private Sub DateTimePickerpredes_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePickerpredes.ValueChanged
        DateTimePickerpreshasta.Value = DateTimePickerpredes.Value

    End Sub


    ''' <summary>
    ''' Loads the stored title and body of the chosen document type into the two rich text boxes,
    ''' replacing whatever the user had typed there.
    ''' </summary>
    Private Sub ComboBoxTipoDoc_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBoxTipoDoc.SelectedValueChanged

        ' While Load binds the list, the selection changes before any type is meant to be chosen;
        ' returning here keeps those changes from running the query or showing the warning below.
        If isInitializing Then Return

        ' After Load sets SelectedIndex to -1, or when the text is cleared, there is no item, so
        ' the handler warns and leaves both boxes unchanged.
        If ComboBoxTipoDoc.SelectedItem Is Nothing OrElse ComboBoxTipoDoc.Text = "" Then
            MsgBox("Selecciona un tipo de documento valido")
            Exit Sub
        End If

        ' SelectedValue is TIID because Load binds ValueMember to that column.
        TipoDocSelec = ComboBoxTipoDoc.SelectedValue

        Dim cn3 As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)

        cn3.Open()

        ' A type whose TICUERPO2 is empty returns no row, and the Else branch below then blanks
        ' both boxes.
        Dim cmd3 As New SqlCommand("SELECT TIID,TINOMBRE,TITEXTOFIJO,TICUERPO2,TITITULO      
        FROM PRIVAVIA.dbo.TIPOSDOCUMENTOS
        where TIID = @TIID and TICUERPO2 <> ''
        order by TINOMBRE ", cn3)
        cmd3.Parameters.AddWithValue("@TIID", TipoDocSelec)

        Dim da3 As New SqlDataAdapter(cmd3)
        '4. CREAMOS EL DATATABLE donde se almacenará la información
        Dim dt3 As New DataTable
        Try
            da3.Fill(dt3)

        Catch ex As Exception
            ' On failure the connection is closed and the cursor is reset, and the boxes keep
            ' their previous text.
            MsgBox("No se ha podido obtener los datos del trabajador. Operación cancelada", MsgBoxStyle.Critical)
            cn3.Close()

            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        cn3.Close()
        ' Only the first row is read; Convert.ToString turns a DBNull title or body into an empty
        ' string instead of throwing.
        If dt3.Rows.Count > 0 Then
            RichTextBoxcuerpo.Text = Convert.ToString(dt3.Rows(0)("TICUERPO2"))
            RichTextBoxtitulo.Text = Convert.ToString(dt3.Rows(0)("TITITULO"))
        Else
            RichTextBoxcuerpo.Text = ""
            RichTextBoxtitulo.Text = ""
        End If
    End Sub
    Private Sub ComboBox1VFCI_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1VFCI.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Paste replaces any text selected in the body, and the user's clipboard is left holding the
    ''' tag afterwards. Select returns focus to the body so typing can continue after the tag.
    ''' </summary>
    Private Sub Buttondiasdes_Click(sender As Object, e As EventArgs) Handles Buttondiasdes.Click
        Clipboard.SetText("#FeDes")
        RichTextBoxcuerpo.Paste()
        RichTextBoxcuerpo.Select()
    End Sub
    Private Sub ButtonCliDes_Click(sender As Object, e As EventArgs) Handles ButtonCliDes.Click
        Clipboard.SetText("#ClienteDes")
        RichTextBoxcuerpo.Paste()
        RichTextBoxcuerpo.Select()
    End Sub
    ''' <summary>
    ''' The tag button and the panel appear and disappear together; unchecking does not remove tags
    ''' already pasted into the body.
    ''' </summary>
    Private Sub CheckBoxDesInc_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxDesInc.CheckedChanged

        If (CheckBoxDesInc.Checked) Then
            Buttondiasdes.Visible = True
            Panel1des.Visible = True
        Else
            Buttondiasdes.Visible = False
            Panel1des.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Hiding the box keeps whatever was typed in it.
    ''' </summary>
    Private Sub CheckBoxtrabs_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxtrabs.CheckedChanged

        If (CheckBoxtrabs.Checked) Then
            TextBoxtrabComas.Visible = True


        Else
            TextBoxtrabComas.Visible = False


        End If

    End Sub

    ''' <summary>
    ''' Fills the company list with the companies the user may send for, the centres of the first
    ''' one, and the document types. Companies 2, 7, 8 and 0 are never listed.
    ''' </summary>
    Private Sub DocumentoLibre_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Each early exit below resets the cursor before it leaves.
        Me.Cursor = Cursors.WaitCursor
        Dim ConsultaEmpresa As String
        ' When varAutorizado is "N", the companies come from DETALLEEMPLEADOS. With
        ' CheckBoxguardia they are those of every employee in the user's department, skipping
        ' NivelAcceso 700 and 7; without it they are the companies of IDEmpleado alone. Any other
        ' value of varAutorizado lists every company in empres.
        If varAutorizado = "N" Then
            If CheckBoxguardia.Checked = True Then
                ConsultaEmpresa = "SELECT DETALLEEMPLEADOS.EMPRESA,epnombre FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join no3001.dbo.empres on DETALLEEMPLEADOS.EMPRESA = epempresa
        inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO
        where DETALLEEMPLEADOS.EMPRESA not in (2,7,8,0) and DPTO = @dpto AND (NivelAcceso <> 700 AND NivelAcceso <> 7)
         group by DETALLEEMPLEADOS.EMPRESA,epnombre order by DETALLEEMPLEADOS.EMPRESA desc"
            Else
                ConsultaEmpresa = "SELECT EMPRESA,epnombre FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join no3001.dbo.empres on EMPRESA = epempresa
        where EMPRESA not in (2,7,8,0) and IDEMPLEADO = @idempleado 
         group by EMPRESA,epnombre order by EMPRESA desc"
            End If
        Else
            ConsultaEmpresa = "SELECT epempresa as EMPRESA,epnombre FROM no3001.dbo.empres 
        where epempresa not in (2,7,8,0) 
        group by epempresa,epnombre order by epempresa desc"
        End If
        Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
        Dim cn As New SqlCommand(ConsultaEmpresa, ConexionPrivavia)
        ' Both parameters are added whatever text was chosen, and each query uses only the names
        ' that appear in it, so one command object serves all three texts.
        cn.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))
        cn.Parameters.AddWithValue("@idempleado", IDEmpleado)
        Dim dt As New DataTable
        Dim adap As New SqlDataAdapter(cn)
        Try
            adap.Fill(dt)
        Catch ex As Exception
            MsgBox("No se ha podido ver a que empresas tienes acceso" & vbLf & ex.Message, MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' Each row becomes a listavpp with the name shown and the company number hidden; since the
        ' query sorts descending, the highest number comes first.
        ListBoxempguvpp.Items.Clear()
        For jj = 0 To dt.Rows.Count - 1
            Dim listavpp1 As New listavpp()
            listavpp1.CampoVisible = Convert.ToString(dt.Rows(jj)("epnombre"))
            listavpp1.CampoOculto = Convert.ToString(dt.Rows(jj)("EMPRESA"))
            ListBoxempguvpp.Items.Add(listavpp1)
        Next
        ' DrawItem is raised only in owner-draw mode.
        ListBoxempguvpp.DrawMode = DrawMode.OwnerDrawFixed
        ' The first company (the highest number) is the one selected until the user clicks another.
        If ListBoxempguvpp.Items.Count > 0 Then
            ' Setting SelectedIndex in code does not raise Click, so empandt and the centres are
            ' loaded here by hand for the first company.
            ListBoxempguvpp.SelectedIndex = 0
            elid = TryCast(ListBoxempguvpp.Items(0), listavpp)
            empandt = elid.CampoOculto
            CargaCentrosDL()
        End If

        ' The same connection object is reused; SqlDataAdapter.Fill opens a closed connection and
        ' closes it again afterwards. Only types with TIACTIVO and TIINTERNO both 0 are listed.
        Dim cmdtipos As New SqlCommand("SELECT TIID,TINOMBRE,TITEXTOFIJO      
        FROM PRIVAVIA.dbo.TIPOSDOCUMENTOS
        where TIACTIVO = 0 and TIINTERNO = 0
        order by TINOMBRE", ConexionPrivavia)
        Dim dttipos As New DataTable
        Dim adaptipos As New SqlDataAdapter(cmdtipos)
        Try
            adaptipos.Fill(dttipos)
        Catch ex As Exception
            MsgBox("No se ha podido OBTENER LOS TIPOS DE DOCUMENTOS", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' Binding raises SelectedValueChanged, which isInitializing tells to do nothing.
        isInitializing = True
        With ComboBoxTipoDoc
            .DataSource = dttipos
            .DisplayMember = "TINOMBRE"
            .ValueMember = "TIID"
            ' With index -1 no type starts selected, so the title and body stay empty until the
            ' user picks one.
            .SelectedIndex = -1
        End With
        isInitializing = False
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills ComboBox2 with the centres of company empandt that the user may use, and keeps the
    ''' first one in valorCentroDL.
    ''' </summary>
    Private Sub CargaCentrosDL()
        Dim ConsultaCentro As String
        ' The three texts follow the same rules as the company query in Load, so the centres
        ' offered match the way the companies were chosen; the authorized branch takes centres
        ' linked to the company through DETALLECENTROS.
        If varAutorizado = "N" Then
            If CheckBoxguardia.Checked = True Then
                ConsultaCentro = "Select DETALLEEMPLEADOS.CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = DETALLEEMPLEADOS.CENTRO
        inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO
        where DETALLEEMPLEADOS.EMPRESA = @empresa and DPTO = @dpto AND (NivelAcceso <> 700 AND NivelAcceso <> 7)
        group by DETALLEEMPLEADOS.CENTRO, ctrcentro order by ctrcentro desc"
            Else
                ConsultaCentro = "SELECT CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = CENTRO
        where EMPRESA = @empresa and IDEMPLEADO = @idempleado 
        group by CENTRO,ctrcentro order by ctrcentro desc"
            End If
        Else
            ConsultaCentro = "SELECT ctrid as CENTRO,ctrcentro FROM  centro 
        inner join DETALLECENTROS ON DETCCENTRO = ctrid
        where DETCEMPRESA = @empresa 
        group by ctrid,ctrcentro order by ctrcentro desc"
        End If
        Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
        Dim cn2 As New SqlCommand(ConsultaCentro, ConexionPrivavia)
        ' CStr sends the hidden company number held in empandt as text.
        cn2.Parameters.AddWithValue("@empresa", CStr(empandt))
        cn2.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))
        cn2.Parameters.AddWithValue("@idempleado", IDEmpleado)
        Dim ds As New DataTable
        Dim data2 As New SqlDataAdapter(cn2)
        Try
            data2.Fill(ds)
        Catch ex As Exception
            ' On failure ComboBox2 and valorCentroDL keep the centres of the previously loaded
            ' company, and the cursor is left for the caller to reset.
            MsgBox("No se ha podido ver a que centros tienes acceso", MsgBoxStyle.Critical)
            Exit Sub
        End Try
        ' The members are set before the source, so SelectedValue is the centre from the start.
        With ComboBox2
            .DisplayMember = "ctrcentro"
            .ValueMember = "CENTRO"
            .DataSource = ds
        End With
        ' DropDownList prevents typing, so the chosen value is always a CENTRO from the query.
        ComboBox2.DropDownStyle = Windows.Forms.ComboBoxStyle.DropDownList
        ' With the rows sorted by ctrcentro descending, this is the centre whose name sorts last.
        valorCentroDL = ComboBox2.SelectedValue
    End Sub

    ''' <summary>
    ''' The company clicked becomes empandt, and its centres replace those in ComboBox2.
    ''' </summary>
    Private Sub ListBoxempguvpp_Click(sender As Object, e As EventArgs) Handles ListBoxempguvpp.Click
        elid = TryCast(ListBoxempguvpp.SelectedItem, listavpp)
        ' A click on empty space can leave no item selected, in which case the current company and
        ' centres stay as they are.
        If elid Is Nothing Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        empandt = elid.CampoOculto
        CargaCentrosDL()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Paints each company on its own colour, the same colours as the company lists of the other
    ''' screens; the text is white, black on the white of a company without a colour.
    ''' </summary>
    Private Sub ListBoxempguvpp_DrawItem(sender As Object, e As DrawItemEventArgs) Handles ListBoxempguvpp.DrawItem
        ' The event can arrive with Index -1, for example while the list is empty, so nothing is
        ' painted for it.
        If e.Index >= 0 AndAlso e.Index < ListBoxempguvpp.Items.Count Then
            Dim empresa As listavpp = TryCast(ListBoxempguvpp.Items(e.Index), listavpp)
            Dim colorfondo As Color = Color.White
            ' The key is the hidden company number as text; any number not listed, such as "2" or
            ' "12", keeps the white background.
            Select Case empresa.CampoOculto
                Case "1"
                    colorfondo = Color.DarkGreen
                Case "3"
                    colorfondo = Color.DimGray
                Case "4"
                    colorfondo = Color.SaddleBrown
                Case "5"
                    colorfondo = Color.DarkBlue
                Case "6"
                    colorfondo = Color.Crimson
                Case "9"
                    colorfondo = Color.DarkViolet
                Case "10"
                    colorfondo = Color.DarkOrange
                Case "11"
                    colorfondo = Color.DarkTurquoise
            End Select
            ' The fill below covers the highlight that DrawBackground paints, so a selected item
            ' is marked only by the focus rectangle.
            e.DrawBackground()
            Using backBrush As New SolidBrush(colorfondo)
                e.Graphics.FillRectangle(backBrush, e.Bounds)
            End Using
            ' ToString returns the company name; a white background gets black text and every
            ' coloured one gets white.
            e.Graphics.DrawString(empresa.ToString(), ListBoxempguvpp.Font, If(colorfondo = Color.White, Brushes.Black, Brushes.White), e.Bounds)
            If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
                e.DrawFocusRectangle()
            End If
        End If
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        ' Keeps the centre used by the worker search in step with whatever the combo shows.
        valorCentroDL = ComboBox2.SelectedValue
    End Sub

    ''' <summary>
    ''' From four characters on, lists the workers of company empandt and centre valorCentroDL
    ''' (centre 99 with CheckBoxestruc) whose full name holds the text; ListBoxtradoc_Click takes
    ''' the one picked.
    ''' </summary>
    Private Sub TextBoxdocnomtra_TextChanged(sender As Object, e As EventArgs) Handles TextBoxdocnomtra.TextChanged
        ' Len above 3 means four or more characters. Every further keystroke runs the query again,
        ' and shorter text leaves the last results in the list.
        If Len(TextBoxdocnomtra.Text) > 3 Then
            Me.Cursor = Cursors.WaitCursor
            Dim extracentro = " and trcentro = @centro"
            ' With CheckBoxestruc the filter becomes the fixed centre 99 in place of the @centro
            ' parameter, which is then still added but not named in the text.
            If CheckBoxestruc.Checked = True Then extracentro = "and trcentro = 99 "
            Dim sqlConnection As New SqlConnection(CadenaConexionPrivavia)
            sqlConnection.Open()
            ' The typed name is a parameter and the wildcards are added on the server, so the text
            ' matches anywhere in the full name; a % or _ typed by the user also acts as a
            ' wildcard.
            Dim comando As New SqlCommand("SELECT TRTRABAJADOR,TRNOMBRECOMPLETO FROM no3001.dbo.Trabajador WHERE TRNOMBRECOMPLETO like N'%' + @nombre + N'%' and trEMPRESA = @empresa " & extracentro & " ORDER BY TRNOMBRECOMPLETO", sqlConnection)
            comando.Parameters.AddWithValue("@nombre", TextBoxdocnomtra.Text)
            ' A company or centre that is Nothing is sent as an empty string rather than as NULL.
            comando.Parameters.AddWithValue("@empresa", CStr(If(empandt, "")))
            comando.Parameters.AddWithValue("@centro", CStr(If(valorCentroDL, "")))
            Dim adp As New SqlDataAdapter(comando)
            Dim dt As New DataTable
            Try
                adp.Fill(dt)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                sqlConnection.Close()
                Exit Sub
            End Try
            With ListBoxtradoc
                ' The list shows full names and carries TRTRABAJADOR as each item's value.
                .DataSource = dt
                .DisplayMember = "TRNOMBRECOMPLETO"
                .ValueMember = "TRTRABAJADOR"
            End With
            ' The list becomes visible after any successful search, even one that returned no
            ' rows.
            ListBoxtradoc.Visible = True
            Me.Cursor = Cursors.Default
            sqlConnection.Close()
        End If
    End Sub

    ''' <summary>
    ''' Each tag button puts its tag on the clipboard and pastes it at the caret of the body, as
    ''' Buttondiasdes does; the send replaces the tags with each worker's data.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Clipboard.SetText("#Nombre")
        RichTextBoxcuerpo.Paste()
        RichTextBoxcuerpo.Select()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Clipboard.SetText("#Completo")
        RichTextBoxcuerpo.Paste()
        RichTextBoxcuerpo.Select()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Clipboard.SetText("#DNI")
        RichTextBoxcuerpo.Paste()
        RichTextBoxcuerpo.Select()
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Clipboard.SetText("#Fecha")
        RichTextBoxcuerpo.Paste()
        RichTextBoxcuerpo.Select()
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Clipboard.SetText("#Empresa")
        RichTextBoxcuerpo.Paste()
        RichTextBoxcuerpo.Select()
    End Sub

    ''' <summary>
    ''' Page event helper that iTextSharp calls at the start of each page. It writes a contact block
    ''' and a logo chosen by quelogousar, the title and date on the first page only, and the footer
    ''' lines and page number on every page. It reads and writes shared values in
    ''' AsignacionVariables, so the caller must set them before the document is opened.
    ''' </summary>
    Public Class CClassPDFPageuf
        Inherits PdfPageEventHelper

        Public Overrides Sub OnStartPage(writer As PdfWriter, document As Document)

            Dim img As iTextSharp.text.Image
            ' These shared values are overwritten at the start of every page, so any code that
            ' reads them after a page has begun gets these strings.
            AsignacionVariables.PDFEmpresa = "PRIVAVIA STAFF HOTEL (TRABAJO TEMPORAL)"
            AsignacionVariables.PDFCIF = "B00000000"
            Dim bColor As BaseColor

            bColor = New BaseColor(0, 74, 75)

            Dim fuenteTexto As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, bColor)

            Dim cb = writer.DirectContent
            cb.BeginText()
            ' SetFontAndSize takes only the base font, so the text is 8 points and the 12 given to
            ' GetFont plays no part.
            cb.SetFontAndSize(FontFactory.GetFont("Helvetica-Bold", 12, iTextSharp.text.Font.NORMAL).BaseFont, 8)
            cb.SetColorFill(BaseColor.BLACK)

            ' Values 1, 3, 5 and 6 share the first contact block, while 4 and 9 each have their
            ' own; any other value prints no block. Each block is centred on x 520 and runs from y
            ' 820 down to 790 in steps of 10 points, counted from the bottom-left corner.
            If AsignacionVariables.quelogousar = 1 Or AsignacionVariables.quelogousar = 3 Or AsignacionVariables.quelogousar = 5 Or AsignacionVariables.quelogousar = 6 Then
                cb.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Gruposherco", 520, 820, 0)
                cb.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Tel 900 000 000", 520, 810, 0)
                cb.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "www.empresa.example", 520, 800, 0)
                cb.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "recepcion@empresa.example", 520, 790, 0)
            End If
            If AsignacionVariables.quelogousar = 4 Then
                cb.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Educa tu talento", 520, 820, 0)
                cb.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Tel 900 000 000", 520, 810, 0)
                cb.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "www.empresa.example", 520, 800, 0)
                cb.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "recepcion@empresa.example", 520, 790, 0)
            End If
            If AsignacionVariables.quelogousar = 9 Then
                cb.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Servicios Horeca", 520, 820, 0)
                cb.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Tel 900 000 000", 520, 810, 0)
                cb.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "www.empresa.example", 520, 800, 0)
                cb.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "recepcion@empresa.example", 520, 790, 0)
            End If

            ' contapag is a shared flag, where 0 means the title has not been drawn yet. Setting
            ' it to 1 keeps the title and date off every later page, so a new document gets its
            ' title only if contapag is set back to 0 before its first page.
            If AsignacionVariables.contapag = 0 Then
                cb.SetFontAndSize(FontFactory.GetFont("Helvetica-Bold", 12, iTextSharp.text.Font.BOLD).BaseFont, 16)
                cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, AsignacionVariables.tituloDL, 40, 750, 0)

                cb.SetFontAndSize(FontFactory.GetFont("Helvetica-Bold", 12, iTextSharp.text.Font.NORMAL).BaseFont, 10)
                cb.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Fecha " & AsignacionVariables.FECHADL, 550, 740, 0)

                ' Both branches end the text block opened above, so the footer can open its own
                ' block.
                cb.EndText()
                AsignacionVariables.contapag = 1
            Else
                cb.EndText()
            End If
            Dim cbfoot = writer.DirectContent
            cbfoot.BeginText()
            ' The footer lines are 6 points high and start at x 40, at y 45, 37 and 29.
            cbfoot.SetFontAndSize(FontFactory.GetFont("Helvetica", 12, iTextSharp.text.Font.ITALIC, bColor).BaseFont, 6)
            cbfoot.SetColorFill(BaseColor.BLACK)

            cbfoot.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Documento gestionado automáticamente por Privavia-Gestión(" & AsignacionVariables.VERSIONsgt & ")", 40, 45, 0)
            cbfoot.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Número de documento: " & AsignacionVariables.PorraDoc, 40, 37, 0)
            cbfoot.ShowTextAligned(PdfContentByte.ALIGN_LEFT, Trim(AsignacionVariables.VERSIONsgt), 40, 29, 0)

            cbfoot.SetFontAndSize(FontFactory.GetFont("Helvetica", 12, iTextSharp.text.Font.NORMAL).BaseFont, 10)
            cbfoot.SetColorFill(BaseColor.BLACK)


            ' PDFPorra is emptied on every page start.
            AsignacionVariables.PDFPorra = ""

            ' Get the DirectContent for the footer
            Dim cbpie = writer.DirectContent

            ' writer.PageNumber counts from 1, so the first page reads "Página 1".
            Dim textoPagina As [String] = "Página " & writer.PageNumber

            Dim basefontpie As BaseFont = BaseFont.CreateFont(BaseFont.HELVETICA, BaseFont.CP1252, BaseFont.NOT_EMBEDDED)

            cbfoot.SetFontAndSize(basefontpie, 10)
            ' The text matrix puts the page number 100 points in from the right edge and 30 above
            ' the bottom, close to the level of the last footer line.
            cbfoot.SetTextMatrix(document.PageSize.GetRight(100), document.PageSize.GetBottom(30))

            cbfoot.ShowText(textoPagina)
            cbfoot.EndText()


            ' Values 1, 3 and 5 put their logo at (28, 790), and values 6, 9 and 4 put theirs at
            ' (25, 770); all are scaled to 4 percent. Any other value adds no logo. An image with
            ' an absolute position that is added here lands on the page being started.
            If AsignacionVariables.quelogousar = 1 Then

                img = ImagenPDF.GetInstance(My.Resources.logoETT, System.Drawing.Imaging.ImageFormat.Png)

                img.SetAbsolutePosition((28), 790)

                img.ScalePercent(4)
                document.Add(img)
            End If
            If AsignacionVariables.quelogousar = 3 Then

                img = ImagenPDF.GetInstance(My.Resources.logo_CON_OUTSOURCING, System.Drawing.Imaging.ImageFormat.Png)

                img.SetAbsolutePosition((28), 790)

                img.ScalePercent(4)
                document.Add(img)
            End If
            If AsignacionVariables.quelogousar = 5 Then

                img = ImagenPDF.GetInstance(My.Resources.logo_CON_AL_DETALLE, System.Drawing.Imaging.ImageFormat.Png)

                img.SetAbsolutePosition((28), 790)

                img.ScalePercent(4)
                document.Add(img)
            End If
            If AsignacionVariables.quelogousar = 6 Then

                img = ImagenPDF.GetInstance(My.Resources.LOGORIARYS, System.Drawing.Imaging.ImageFormat.Png)

                img.SetAbsolutePosition((25), 770)

                img.ScalePercent(4)
                document.Add(img)
            End If
            If AsignacionVariables.quelogousar = 9 Then

                img = ImagenPDF.GetInstance(My.Resources.LOGO_HORECA, System.Drawing.Imaging.ImageFormat.Png)

                img.SetAbsolutePosition((25), 770)

                img.ScalePercent(4)
                document.Add(img)
            End If
            If AsignacionVariables.quelogousar = 4 Then

                img = ImagenPDF.GetInstance(My.Resources.LOGOEDU, System.Drawing.Imaging.ImageFormat.Png)

                img.SetAbsolutePosition((25), 770)

                img.ScalePercent(4)
                document.Add(img)
            End If
        End Sub
    End Class
    ''' <summary>
    ''' Draws the same page furniture as CClassPDFPageuf, except that the first-page title is set at
    ''' 15 points instead of 16.
    ''' </summary>
    Public Class CClassPDFPageuf2
        Inherits PdfPageEventHelper

        Public Overrides Sub OnStartPage(writer As PdfWriter, document As Document)

            Dim img As iTextSharp.text.Image
            AsignacionVariables.PDFEmpresa = "PRIVAVIA STAFF HOTEL (TRABAJO TEMPORAL)"
            AsignacionVariables.PDFCIF = "B00000000"
            Dim bColor As BaseColor

            bColor = New BaseColor(0, 74, 75)

            Dim fuenteTexto As iTextSharp.text.Font = FontFactory.GetFont("Helvetica", 8, iTextSharp.text.Font.NORMAL, bColor)

            Dim cb = writer.DirectContent
            cb.BeginText()
            cb.SetFontAndSize(FontFactory.GetFont("Helvetica-Bold", 12, iTextSharp.text.Font.NORMAL).BaseFont, 8)
            cb.SetColorFill(BaseColor.BLACK)

            If AsignacionVariables.quelogousar = 1 Or AsignacionVariables.quelogousar = 3 Or AsignacionVariables.quelogousar = 5 Or AsignacionVariables.quelogousar = 6 Then
                cb.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Gruposherco", 520, 820, 0)
                cb.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Tel 900 000 000", 520, 810, 0)
                cb.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "www.empresa.example", 520, 800, 0)
                cb.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "recepcion@empresa.example", 520, 790, 0)
            End If
            If AsignacionVariables.quelogousar = 4 Then
                cb.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Educa tu talento", 520, 820, 0)
                cb.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Tel 900 000 000", 520, 810, 0)
                cb.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "www.empresa.example", 520, 800, 0)
                cb.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "recepcion@empresa.example", 520, 790, 0)
            End If
            If AsignacionVariables.quelogousar = 9 Then
                cb.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Servicios Horeca", 520, 820, 0)
                cb.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "Tel 900 000 000", 520, 810, 0)
                cb.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "www.empresa.example", 520, 800, 0)
                cb.ShowTextAligned(PdfContentByte.ALIGN_CENTER, "recepcion@empresa.example", 520, 790, 0)
            End If
            If AsignacionVariables.contapag = 0 Then
                cb.SetFontAndSize(FontFactory.GetFont("Helvetica-Bold", 12, iTextSharp.text.Font.BOLD).BaseFont, 15)
                cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, AsignacionVariables.tituloDL, 40, 750, 0)

                cb.SetFontAndSize(FontFactory.GetFont("Helvetica-Bold", 12, iTextSharp.text.Font.NORMAL).BaseFont, 10)
                cb.ShowTextAligned(PdfContentByte.ALIGN_RIGHT, "Fecha " & AsignacionVariables.FECHADL, 550, 740, 0)

                cb.EndText()
                AsignacionVariables.contapag = 1
            Else
                cb.EndText()
            End If
            Dim cbfoot = writer.DirectContent
            cbfoot.BeginText()
            cbfoot.SetFontAndSize(FontFactory.GetFont("Helvetica", 12, iTextSharp.text.Font.ITALIC, bColor).BaseFont, 6)
            cbfoot.SetColorFill(BaseColor.BLACK)

            cbfoot.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Documento gestionado automáticamente por Privavia-Gestión(" & AsignacionVariables.VERSIONsgt & ")", 40, 45, 0)
            cbfoot.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "Número de documento: " & AsignacionVariables.PorraDoc, 40, 37, 0)
            cbfoot.ShowTextAligned(PdfContentByte.ALIGN_LEFT, Trim(AsignacionVariables.VERSIONsgt), 40, 29, 0)

            cbfoot.SetFontAndSize(FontFactory.GetFont("Helvetica", 12, iTextSharp.text.Font.NORMAL).BaseFont, 10)
            cbfoot.SetColorFill(BaseColor.BLACK)


            AsignacionVariables.PDFPorra = ""

            ' Get the DirectContent for the footer
            Dim cbpie = writer.DirectContent

            Dim textoPagina As [String] = "Página " & writer.PageNumber

            Dim basefontpie As BaseFont = BaseFont.CreateFont(BaseFont.HELVETICA, BaseFont.CP1252, BaseFont.NOT_EMBEDDED)

            cbfoot.SetFontAndSize(basefontpie, 10)
            cbfoot.SetTextMatrix(document.PageSize.GetRight(100), document.PageSize.GetBottom(30))

            cbfoot.ShowText(textoPagina)
            cbfoot.EndText()


            If AsignacionVariables.quelogousar = 1 Then

                img = ImagenPDF.GetInstance(My.Resources.logoETT, System.Drawing.Imaging.ImageFormat.Png)

                img.SetAbsolutePosition((28), 790)

                img.ScalePercent(4)
                document.Add(img)
            End If
            If AsignacionVariables.quelogousar = 3 Then

                img = ImagenPDF.GetInstance(My.Resources.logo_CON_OUTSOURCING, System.Drawing.Imaging.ImageFormat.Png)

                img.SetAbsolutePosition((28), 790)

                img.ScalePercent(4)
                document.Add(img)
            End If
            If AsignacionVariables.quelogousar = 5 Then

                img = ImagenPDF.GetInstance(My.Resources.logo_CON_AL_DETALLE, System.Drawing.Imaging.ImageFormat.Png)

                img.SetAbsolutePosition((28), 790)

                img.ScalePercent(4)
                document.Add(img)
            End If
            If AsignacionVariables.quelogousar = 6 Then

                img = ImagenPDF.GetInstance(My.Resources.LOGORIARYS, System.Drawing.Imaging.ImageFormat.Png)

                img.SetAbsolutePosition((25), 770)

                img.ScalePercent(4)
                document.Add(img)
            End If
            If AsignacionVariables.quelogousar = 9 Then

                img = ImagenPDF.GetInstance(My.Resources.LOGO_HORECA, System.Drawing.Imaging.ImageFormat.Png)

                img.SetAbsolutePosition((25), 770)

                img.ScalePercent(4)
                document.Add(img)
            End If
            If AsignacionVariables.quelogousar = 4 Then

                img = ImagenPDF.GetInstance(My.Resources.LOGOEDU, System.Drawing.Imaging.ImageFormat.Png)

                img.SetAbsolutePosition((25), 770)

                img.ScalePercent(4)
                document.Add(img)
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Pairs a shown name with a hidden key; ToString returns the shown name, which is what the
    ''' list boxes display and DrawItem paints.
    ''' </summary>
    Public Class listavpp
        Public Property CampoVisible As String
        Public Property CampoOculto As String

        Public Overrides Function ToString() As String
            Return CampoVisible
        End Function
    End Class
    Public Class EmpleadosDataDes
        ''' <summary>
        ''' Runs sp_ObtenerFirmas2_DiferenciaNegativos with the seven values passed as strings,
        ''' which leaves their conversion to the server. Any error is shown in a message box and the
        ''' table is still returned, so a failure before any rows arrived looks the same to the
        ''' caller as a query with no rows.
        ''' </summary>
        Public Function ObtenerEmpleadoPorNombredes(EmpresaDC As String, centroDC As String, desdedc As String, hastadc As String, contmin As String, contmax As String, HorasDes As String) As DataTable
            Dim dt As New DataTable()
            Try
                ' This reads through CadenaConexionPrivaviaH, not the connection string used by
                ' the form.
                Using connection As New SqlConnection(AsignacionVariables.CadenaConexionPrivaviaH)
                    connection.Open()
                    Using command As New SqlCommand("V6SHERCOCFG.dbo.sp_ObtenerFirmas2_DiferenciaNegativos", connection)
                        command.CommandType = CommandType.StoredProcedure
                        command.Parameters.AddWithValue("@empresa", EmpresaDC)
                        command.Parameters.AddWithValue("@centro", centroDC)
                        command.Parameters.AddWithValue("@desde", desdedc)
                        command.Parameters.AddWithValue("@hasta", hastadc)
                        command.Parameters.AddWithValue("@contratoMaxHoras", contmax)
                        command.Parameters.AddWithValue("@contratoMinHoras", contmin)
                        command.Parameters.AddWithValue("@minDescansoObjetivo", HorasDes)

                        Using da As New SqlDataAdapter(command)
                            da.Fill(dt)
                        End Using
                    End Using
                End Using
            Catch ex As Exception
                MessageBox.Show("Error: " & ex.Message)
            End Try
            Return dt
        End Function
    End Class

    Private Structure stColumna
        Public MargenDerecho As Single
        Public MargenIzquierdo As Single
    End Structure

End Class
