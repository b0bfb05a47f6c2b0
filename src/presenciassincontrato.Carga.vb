' Loads the companies and work centres the current user may see, paints the company list in
' per-company colours, keeps two date pickers in order, and looks up a worker picked from a second
' list. Load drives everything. It queries the companies, with the scope set by varAutorizado and
' CheckBoxguardia, and fills ListBoxempguvPS. It takes the first company as valorEmpresaPS, then
' loads that company's centres into ComboBox2VPETTSC and stores the first one as valorCentroPS.
' ListBox1_Click reads both stored values, so it depends on Load having run first. The two
' ValueChanged handlers trigger each other when one corrects a picker, but the second pass finds
' the dates equal and stops.
Partial Public Class presenciassincontrato
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Paints each company row itself. The background comes from the company code in CampoOculto.
    ''' The text is black only on the white fallback background and white on every coloured one, so
    ''' it stays readable.
    ''' </summary>
    Private Sub ListBoxempguvGC_DrawItem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs) Handles ListBoxempguvPS.DrawItem
        ' Skips the -1 index that WinForms passes when nothing can be drawn, and any index beyond
        ' the current item count.
        If e.Index < 0 OrElse e.Index >= ListBoxempguvPS.Items.Count Then Return

        ' Texto del ítem
        Dim itemText As String = ListBoxempguvPS.Items(e.Index).ToString()

        ' Stores the item in the shared elidPS field; the items that Load adds are all listavvr
        ' objects, so the cast succeeds for them.
        elidPS = TryCast(ListBoxempguvPS.Items(e.Index), listavvr)

        Dim varcolorcla As Color

        Dim colorclaro As Color = Color.White
        ' The item keeps the epnombre loaded in Load; only the colours depend on the company.
        Select Case elidPS.CampoOculto
            Case "1"
                varcolorcla = Color.DarkGreen
            Case "3"
                varcolorcla = Color.DimGray
            Case "4"
                varcolorcla = Color.SaddleBrown
            Case "5"
                varcolorcla = Color.DarkBlue
            Case "6"
                varcolorcla = Color.Crimson
            Case "9"
                varcolorcla = Color.DarkViolet
            Case Else
                varcolorcla = Color.White
        End Select

        ' Dibujar fondo y texto
        e.DrawBackground()
        ' The solid fill paints over the default background, including the selection highlight, so
        ' a selected row is marked only by the focus rectangle drawn below.
        Using backBrush As New SolidBrush(varcolorcla)
            e.Graphics.FillRectangle(backBrush, e.Bounds)
        End Using
        e.Graphics.DrawString(itemText, ListBoxempguvPS.Font, If(varcolorcla = Color.White, Brushes.Black, Brushes.White), e.Bounds)

        ' Dibujar borde de selección si corresponde
        If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
            e.DrawFocusRectangle()
        End If
    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1VPETTSC.ValueChanged

        ' Mid turns the Date into text using the current culture; positions 1-2, 4-5 and 7-10 are
        ' day, month and year only when the short-date format is dd/MM/yyyy.
        Dim DateVP1dia As String = Mid(DateTimePicker1VPETTSC.Value, 1, 2)
        Dim DateVP2dia As String = Mid(DateTimePicker2VPETTSC.Value, 1, 2)

        Dim DateVP1mes As String = Mid(DateTimePicker1VPETTSC.Value, 4, 2)
        Dim DateVP2mes As String = Mid(DateTimePicker2VPETTSC.Value, 4, 2)

        Dim DateVP1any As String = Mid(DateTimePicker1VPETTSC.Value, 7, 4)
        Dim DateVP2any As String = Mid(DateTimePicker2VPETTSC.Value, 7, 4)

        ' Reordering the parts to yyyyMMdd makes string comparison follow chronological order,
        ' because every part has a fixed width and the year now comes first, so a later year
        ' always sorts higher.
        Dim dateVP1fres As String = DateVP1any & DateVP1mes & DateVP1dia
        Dim dateVP2fres As String = DateVP2any & DateVP2mes & DateVP2dia

        ' When the start is later than the end, the end picker is moved up to the start date,
        ' rebuilt as dd/MM/yyyy text and converted back to a Date on assignment; that assignment
        ' raises DateTimePicker2_ValueChanged, which then sees equal keys and changes nothing.
        If dateVP1fres > dateVP2fres Then
            dateVP1fres = DateVP1dia + "/" + DateVP1mes + "/" + DateVP1any
            DateTimePicker2VPETTSC.Value = dateVP1fres
        End If

    End Sub
    ''' <summary>
    ''' Returns True when an open form has the given Name property, not caption; SingleOrDefault
    ''' throws if two open forms share that name.
    ''' </summary>
    Public Function VerFormAbierto(ByVal vsNombre As String) As Boolean
        Dim frAbierto As Form
        frAbierto = (From frOpend In My.Application.OpenForms.OfType(Of Form)() Where frOpend.Name = vsNombre).SingleOrDefault
        Return Not (frAbierto Is Nothing)
    End Function
    ''' <summary>
    ''' Mirrors the start picker handler: an end earlier than the start pulls the start back to the
    ''' end date, and the event this raises on the first picker finds the dates equal and stops.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2VPETTSC.ValueChanged
        Dim DateVP1dia As String = Mid(DateTimePicker1VPETTSC.Value, 1, 2)
        Dim DateVP2dia As String = Mid(DateTimePicker2VPETTSC.Value, 1, 2)

        Dim DateVP1mes As String = Mid(DateTimePicker1VPETTSC.Value, 4, 2)
        Dim DateVP2mes As String = Mid(DateTimePicker2VPETTSC.Value, 4, 2)

        Dim DateVP1any As String = Mid(DateTimePicker1VPETTSC.Value, 7, 4)
        Dim DateVP2any As String = Mid(DateTimePicker2VPETTSC.Value, 7, 4)

        Dim dateVP1fres As String = DateVP1any & DateVP1mes & DateVP1dia
        Dim dateVP2fres As String = DateVP2any & DateVP2mes & DateVP2dia

        If dateVP2fres < dateVP1fres Then
            dateVP2fres = DateVP2dia + "/" + DateVP2mes + "/" + DateVP2any
            DateTimePicker1VPETTSC.Value = dateVP2fres
        End If
    End Sub
    ''' <summary>
    ''' Builds both lists over one connection, which is disposed on every exit path once it has
    ''' opened.
    ''' </summary>
    Private Sub presenciassincontrato_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim ConnectionBBDD As New SqlClient.SqlConnection(CadenaConexionPrivavia)
        ConnectionBBDD.Open()
        If ConnectionBBDD.State = ConnectionState.Open Then

        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            ConnectionBBDD.Dispose()
            Me.Cursor = Cursors.Default
            Return
        End If

        Dim sentencia As String = ""

        ' Three scopes apply. With varAutorizado = "N" and CheckBoxguardia checked, the query
        ' returns the companies of employees in the user's department whose NivelAcceso is neither
        ' 700 nor 7. With the box unchecked, it returns only the companies the user's own employee
        ' record belongs to. Otherwise it returns every company in empres. All three exclude
        ' companies 2, 7, 8 and 0 and sort codes descending.
        If varAutorizado = "N" Then
            If CheckBoxguardia.Checked Then
                sentencia = "SELECT DETALLEEMPLEADOS.EMPRESA,epnombre FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join no3001.dbo.empres on DETALLEEMPLEADOS.EMPRESA = epempresa
        inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO
        where DETALLEEMPLEADOS.EMPRESA not in (2,7,8,0) and DPTO = @dpto AND (NivelAcceso <> 700 AND NivelAcceso <> 7)
         group by DETALLEEMPLEADOS.EMPRESA,epnombre order by DETALLEEMPLEADOS.EMPRESA desc"
            Else
                sentencia = "SELECT EMPRESA,epnombre FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join no3001.dbo.empres on EMPRESA = epempresa
        where EMPRESA not in (2,7,8,0) and IDEMPLEADO = @idempleado 
         group by EMPRESA,epnombre order by EMPRESA desc"
            End If
        Else
            sentencia = "SELECT epempresa as EMPRESA,epnombre FROM no3001.dbo.empres 
        where epempresa not in (2,7,8,0) 
        group by epempresa,epnombre order by epempresa desc"
        End If


        Dim empresasAutorizadas As String = ""


        Dim Comando As New SqlClient.SqlCommand(sentencia, ConnectionBBDD)
        ' Both parameters are always added; a query text that does not mention one of them leaves
        ' it unused.
        Comando.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))
        Comando.Parameters.AddWithValue("@idempleado", IDEmpleado)
        Dim dt As New DataTable
        Dim da As New SqlClient.SqlDataAdapter(Comando)
        Try
            da.Fill(dt)
        Catch ex As Exception
            MsgBox("No se ha podido ver a que empresas tienes acceso" & vbLf & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            ConnectionBBDD.Dispose()
            Me.Cursor = Cursors.Default
            Return
        End Try

        If varAutorizado = "N" Then
            If dt.Rows.Count > 1 Then
                For CAV = 0 To dt.Rows.Count - 1
                    If empresasAutorizadas = "" Then
                        empresasAutorizadas = Convert.ToString(dt.Rows(CAV)("EMPRESA"))
                    Else
                        empresasAutorizadas = empresasAutorizadas + "," + Convert.ToString(dt.Rows(CAV)("EMPRESA"))
                    End If
                Next
            End If
        End If

        ' Clearing first means the list holds only the rows of this query.
        ListBoxempguvPS.Items.Clear()

        ListBoxempguvPS.ForeColor = Color.White

        For CAV = 0 To dt.Rows.Count - 1
            Dim ListEmpGVar As New listavvr
            ListEmpGVar.CampoVisible = Convert.ToString(dt.Rows(CAV)("epnombre"))
            ListEmpGVar.CampoOculto = Convert.ToString(dt.Rows(CAV)("EMPRESA"))
            ListBoxempguvPS.Items.Add(ListEmpGVar)

            ' valorEmpresaPS always takes row 0, the highest code given the descending sort,
            ' whichever row the loop is on, so the panels end up in that company's colour. With no
            ' rows the loop never runs, and valorEmpresaPS keeps its earlier value for the centre
            ' query.
            valorEmpresaPS = Convert.ToString(dt.Rows(0)("EMPRESA"))


            Select Case valorEmpresaPS
                Case 1
                    Panel1.BackColor = Color.DarkGreen
                    Panel3.BackColor = Color.DarkGreen
                    Panel5.BackColor = Color.DarkGreen
                Case 3
                    Panel1.BackColor = Color.DimGray
                    Panel3.BackColor = Color.DimGray
                    Panel5.BackColor = Color.DimGray
                Case 4
                    Panel1.BackColor = Color.SaddleBrown
                    Panel3.BackColor = Color.SaddleBrown
                    Panel5.BackColor = Color.SaddleBrown
                Case 5
                    Panel1.BackColor = Color.DarkBlue
                    Panel3.BackColor = Color.DarkBlue
                    Panel5.BackColor = Color.DarkBlue
                Case 6
                    Panel1.BackColor = Color.Crimson
                    Panel3.BackColor = Color.Crimson
                    Panel5.BackColor = Color.Crimson
                Case 9
                    Panel1.BackColor = Color.DarkViolet
                    Panel3.BackColor = Color.DarkViolet
                    Panel5.BackColor = Color.DarkViolet
                Case Else
                    Panel1.BackColor = Color.White
                    Panel3.BackColor = Color.White
                    Panel5.BackColor = Color.White
            End Select
        Next

        ListBoxempguvPS.Select()
        ' Owner drawing is what makes the DrawItem handler's colours appear; that handler picks
        ' its own text brushes, so the white ForeColor set above does not affect painted rows.
        ListBoxempguvPS.DrawMode = DrawMode.OwnerDrawFixed
        AddHandler ListBoxempguvPS.DrawItem, AddressOf ListBoxempguvGC_DrawItem

        'cargar el combo de centros
        Dim empresaSeleccionada As Object = valorEmpresaPS


        Dim sentenciactr As String = ""
        ' The centre query follows the same three scopes as the company query, limited to
        ' empresaSeleccionada; @empresa is a single string parameter, so "in (@empresa)" matches
        ' exactly that one code.
        If varAutorizado = "N" Then
            If CheckBoxguardia.Checked Then
                sentenciactr = "Select DETALLEEMPLEADOS.empresa,DETALLEEMPLEADOS.CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = DETALLEEMPLEADOS.CENTRO
        inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO
        where DETALLEEMPLEADOS.EMPRESA in (@empresa) and DPTO = @dpto AND (NivelAcceso <> 700 AND NivelAcceso <> 7) 
        group by DETALLEEMPLEADOS.empresa, DETALLEEMPLEADOS.CENTRO, ctrcentro order by ctrcentro desc"
            Else
                sentenciactr = "SELECT empresa,CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = CENTRO
        where EMPRESA in (@empresa) and IDEMPLEADO = @idempleado  
        group by empresa,CENTRO,ctrcentro order by ctrcentro desc"
            End If
        Else
            sentenciactr = "SELECT ctrid as CENTRO,ctrcentro FROM  centro 
        inner join DETALLECENTROS ON DETCCENTRO = ctrid
        where DETCEMPRESA in (@empresa) 
        group by ctrid,ctrcentro order by ctrcentro desc"
        End If

        Dim Comando2 As New SqlClient.SqlCommand(sentenciactr, ConnectionBBDD)
        Comando2.Parameters.AddWithValue("@empresa", Convert.ToString(empresaSeleccionada))
        Comando2.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))
        Comando2.Parameters.AddWithValue("@idempleado", IDEmpleado)
        Dim dt2 As New DataTable
        Dim da2 As New SqlClient.SqlDataAdapter(Comando2)
        Try
            da2.Fill(dt2)
        Catch ex As Exception
            MsgBox("No se ha podido ver a que centros tienes acceso", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            ConnectionBBDD.Dispose()
            Me.Cursor = Cursors.Default
            Return
        End Try
        ConnectionBBDD.Dispose()


        ' The array is used from index 1 in both dimensions; sizing it by row count leaves room
        ' for that, and only columns 1 (company) and 2 (centre) are filled.
        Dim vEmpresaSel(dt2.Rows.Count, 10)
        Dim varEmpresaSel = ""
        Dim contEmpresas As Integer = 0
        Dim contCampo As Integer = 0

        If varAutorizado = "N" Then
            ' Pairs are collected only for restricted users with more than one centre row; the
            ' authorized query returns no EMPRESA column, so this branch does not run for it.
            If dt2.Rows.Count > 1 Then
                'montar las variable
                For CAV = 0 To dt2.Rows.Count - 1
                    contEmpresas = contEmpresas + 1
                    contCampo = 1
                    vEmpresaSel(contEmpresas, contCampo) = Convert.ToString(dt2.Rows(CAV)("EMPRESA"))
                    vEmpresaSel(contEmpresas, contCampo + 1) = Convert.ToString(dt2.Rows(CAV)("CENTRO"))
                Next
            End If
        End If

        ' Joins each company and centre pair into an OR list of conditions on idempleado, centro
        ' and empresa, with the values written in as quoted text. For example, pairs (E, C1) and
        ' (E, C2) give " (idempleado = 'id' and centro = 'C1' and empresa = 'E') or (idempleado =
        ' 'id' and centro = 'C2' and empresa = 'E')" before the AND wrapper below.
        For CAV = 1 To contEmpresas
            If vEmpresaSel(CAV, 1) <> "" Then
                If varEmpresaSel = "" Then
                    varEmpresaSel = " (idempleado = '" & IDEmpleado & "' and centro = '" & vEmpresaSel(CAV, 2) & "' and empresa = '" & vEmpresaSel(CAV, 1) & "')"
                Else
                    varEmpresaSel = varEmpresaSel & " or (idempleado = '" & IDEmpleado & "' and centro = '" & vEmpresaSel(CAV, 2) & "' and empresa = '" & vEmpresaSel(CAV, 1) & "')"
                End If
            End If
        Next
        varEmpresaSel = " AND (" & varEmpresaSel & ")"


        ' Binding dt2 makes the combo show centre names and return CENTRO codes; after binding,
        ' the first row is selected, which given the descending sort is the last centre name
        ' alphabetically.
        With ComboBox2VPETTSC
            .DataSource = dt2
            .DisplayMember = "ctrcentro"
            .ValueMember = "CENTRO"
            .Select()
        End With

        ComboBox2VPETTSC.DropDownStyle = ComboBoxStyle.DropDownList

        ' valorCentroPS holds that first centre and is the centre ListBox1_Click filters workers
        ' by; with no centre rows it is Nothing.
        valorCentroPS = ComboBox2VPETTSC.SelectedValue


        ' Resets Activatra and the requested worker id before any grid interaction.
        Activatra = 0

        ' Sets up the grid columns: each gets a name, a one-letter header, an icon from resources
        ' where one is assigned, and a width of 25 pixels.
        celdapc.Name = "Selpc"
        celdapc.HeaderText = "S"
        celdapc.Width = 25
        ResIdTraPeticion = ""

        BotConfirma.Name = "BConfirmar"
        BotConfirma.HeaderText = "C"
        BotConfirma.Image = My.Resources.OK2

        BotMODIFICAR.Name = "BMODIFICAR"
        BotMODIFICAR.HeaderText = "M"
        BotMODIFICAR.Image = My.Resources.editar

        BotELIMINAR.Name = "BELIMINAR"
        BotELIMINAR.HeaderText = "E"
        BotELIMINAR.Image = My.Resources.cancelar

        BotDIARIO.Name = "BTDIARIO"
        BotDIARIO.HeaderText = "D"
        BotDIARIO.Image = My.Resources.mas

        BotLLAMADO.Name = "BTDLLAMADO"
        BotLLAMADO.HeaderText = "D"
        BotLLAMADO.Image = My.Resources.llamado2
        BotLLAMADO.Width = 25

        BotConfirma.Width = 25

        BotMODIFICAR.Width = 25
        BotELIMINAR.Width = 25
        BotDIARIO.Width = 25

        DateTimePicker1VPETTSC.Select()


        DataGridView1VPETTSC.ClearSelection()


        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Treats the selected value as a worker code and looks it up in dbo.Trabajador through
    ''' ConexionSYDANIA, filtered by the company and centre that Load stored; Fill opens and closes
    ''' the connection itself if it is closed.
    ''' </summary>
    Private Sub ListBox1_Click(sender As Object, e As EventArgs) Handles ListBox1VPETTSC.Click
        ResIdTraPeticion = ListBox1VPETTSC.SelectedValue
        TextBox1VPETTSC.Text = ResIdTraPeticion
        Me.Cursor = Cursors.WaitCursor
        Dim sentencia As String = "SELECT TRNUMSS,TRNOMBRECOMPLETO,trnif FROM dbo.Trabajador WHERE TRTRABAJADOR = @trabajador and trEMPRESA = @empresa AND trCENTRO = @centro"
        Dim Comando As New SqlClient.SqlCommand(sentencia, ConexionSYDANIA)
        Comando.Parameters.AddWithValue("@trabajador", ResIdTraPeticion)
        Comando.Parameters.AddWithValue("@empresa", valorEmpresaPS)
        Comando.Parameters.AddWithValue("@centro", valorCentroPS)
        Dim dt As New DataTable
        Dim da As New SqlClient.SqlDataAdapter(Comando)
        Try
            da.Fill(dt)
        Catch ex As Exception
            MsgBox("No se ha podido obtener los datos del trabajador", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            Me.Cursor = Cursors.Default
            Return
        End Try
        ' Only the first row is read. If no worker matches, the lookup ends here.
        If dt.Rows.Count = 0 Then
            Me.Cursor = Cursors.Default
            Return
        End If
        ' The full name goes into TextBox2 and the tax id into the shared DNI field; hiding
        ' ListBox1 ends the selection.
        TextBox2VPETTSC.Text = Convert.ToString(dt.Rows(0)("TRNOMBRECOMPLETO"))
        DNI = Convert.ToString(dt.Rows(0)("trnif"))
        ListBox1VPETTSC.Visible = False
        Me.Cursor = Cursors.Default
    End Sub

End Class
