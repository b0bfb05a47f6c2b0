' Windows form for viewing floor requests. On load it queries the PRIVAVIA database for the
' companies and work centres the current user may see, fills an owner-drawn company list and a
' centre combo box, and prepares the image button columns for the grid. Which queries run depends
' on the global authorisation flag and the guard checkbox. The companies query runs first because
' its first row supplies the company used by the centres query and by the worker lookup. The two
' date pickers keep each other ordered, and clicking a worker looks up their full name in the
' SYDANIA database.
Imports System.Data.SqlClient
Imports iTextSharp.text.pdf
Imports Microsoft.Reporting.WinForms
Imports System.Data.OleDb

Partial Public Class VerPeticionesPisos
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents DateTimePicker1VPPIS As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker2VPPIS As System.Windows.Forms.DateTimePicker
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBoxguardia As System.Windows.Forms.CheckBox
    Friend WithEvents DataGridViewVerPetPis As System.Windows.Forms.DataGridView
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Panelbudvpp As System.Windows.Forms.Panel
    Friend WithEvents Buttonexcluir As System.Windows.Forms.Button
    Friend WithEvents ListBoxempguvpp As System.Windows.Forms.ListBox
    Friend WithEvents Labelselecemp As System.Windows.Forms.Label
    Friend WithEvents ButRepCont As System.Windows.Forms.Button
    Private WithEvents txt1 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Image columns for the confirm, modify, delete and daily actions; Load gives each a name, a
    ''' one-letter header, an icon and a 25-pixel width.
    ''' </summary>
    Private BotConfirma As New System.Windows.Forms.DataGridViewImageColumn
    Private BotMODIFICAR As New System.Windows.Forms.DataGridViewImageColumn
    Private BotELIMINAR As New System.Windows.Forms.DataGridViewImageColumn
    Private BotDIARIO As New System.Windows.Forms.DataGridViewImageColumn
    ''' <summary>
    ''' The form owns both connections. SqlDataAdapter.Fill opens a closed connection and closes it
    ''' again afterwards, so no method here opens them explicitly.
    ''' </summary>
    Private ConexionSYDANIA As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
    Private ConexionPrivavia As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)

    ''' <summary>
    ''' Holds the last list item cast in ListBox1_DrawItem; it is overwritten on every item paint.
    ''' </summary>
    Private elid As listavpp
    ''' <summary>
    ''' Company code taken from the first row of the companies query in Load, later copied into
    ''' valorEmpresaVPP when a worker is clicked.
    ''' </summary>
    Private empseleccionadaguvpp
    Private primercentro
    Private cadenita = "", cadenita3 = "", cadenita4 = "", VarIdcli
    Private dtLimpia As DataTable
    Private contaCOM2 As Integer = 0, SUMA, SUMA2 As Integer
    Private totalMarca As Double = 0, totalConf As Double = 0
    Private CLI2VPP, ResIDPadrePP, ResTipoContratoVPP, ResTrabajadorTTIVPP, ResTrabajadorVPP, NEXOVPP As String

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Pushes the end date forward when the start date moves past it. Each Date is converted to a
    ''' string and cut by position, which assumes the current culture formats dates as dd/mm/yyyy.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1VPPIS.ValueChanged
        Dim valor1dia As String
        Dim valor2dia As String
        Dim valor1mes As String
        Dim valor2mes As String
        Dim valor1año As String
        Dim valor2año As String
        Dim valor1concatenada As String
        Dim valor2concatenada As String
        valor1dia = Mid(DateTimePicker1VPPIS.Value, 1, 2)
        valor2dia = Mid(DateTimePicker2VPPIS.Value, 1, 2)
        valor1mes = Mid(DateTimePicker1VPPIS.Value, 4, 2)
        valor2mes = Mid(DateTimePicker2VPPIS.Value, 4, 2)
        valor1año = Mid(DateTimePicker1VPPIS.Value, 7, 4)
        valor2año = Mid(DateTimePicker2VPPIS.Value, 7, 4)
        ' Reordering the pieces into yyyymmdd makes a plain string comparison follow calendar
        ' order. Day 05 month 03 sorts before day 01 month 04 because "…0305" is less than
        ' "…0401".
        valor1concatenada = valor1año + valor1mes + valor1dia
        valor2concatenada = valor2año & valor2mes & valor2dia
        If valor1concatenada > valor2concatenada Then
            ' Rebuilds the start value in dd/mm/yyyy so CDate parses it back with the same
            ' culture. Assigning it raises DateTimePicker2_ValueChanged, which then finds the two
            ' dates equal and stops.
            valor1concatenada = valor1dia & "/" & valor1mes & "/" & valor1año
            DateTimePicker2VPPIS.Value = CDate(valor1concatenada)
        End If
    End Sub
    ''' <summary>
    ''' Returns True when an open form's caption equals vsNombre exactly. SingleOrDefault throws
    ''' InvalidOperationException if two open forms share that caption.
    ''' </summary>
    Public Function VerFormAbierto(vsNombre As String) As Boolean
        Dim resultado = (From ejv In Application.OpenForms.OfType(Of Form)() Where ejv.Text = vsNombre).SingleOrDefault()
        If resultado IsNot Nothing Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Mirror of the start-date handler: when the end date falls before the start date, the start
    ''' date is pulled back to match. The same yyyymmdd string comparison and dd/mm/yyyy culture
    ''' assumption apply.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2VPPIS.ValueChanged
        Dim valor1dia As String
        Dim valor2dia As String
        Dim valor1mes As String
        Dim valor2mes As String
        Dim valor1año As String
        Dim valor2año As String
        Dim valor1concatenada As String
        Dim valor2concatenada As String
        valor1dia = Mid(DateTimePicker1VPPIS.Value, 1, 2)
        valor2dia = Mid(DateTimePicker2VPPIS.Value, 1, 2)
        valor1mes = Mid(DateTimePicker1VPPIS.Value, 4, 2)
        valor2mes = Mid(DateTimePicker2VPPIS.Value, 4, 2)
        valor1año = Mid(DateTimePicker1VPPIS.Value, 7, 4)
        valor2año = Mid(DateTimePicker2VPPIS.Value, 7, 4)
        valor1concatenada = valor1año + valor1mes + valor1dia
        valor2concatenada = valor2año & valor2mes & valor2dia
        If valor2concatenada < valor1concatenada Then
            valor2concatenada = valor2dia & "/" & valor2mes & "/" & valor2año
            DateTimePicker1VPPIS.Value = CDate(valor2concatenada)
        End If
    End Sub
    ''' <summary>
    ''' Paints each company item with a background chosen by its hidden company code. Load attaches
    ''' this handler only after switching the list to OwnerDrawFixed.
    ''' </summary>
    Private Sub ListBox1_DrawItem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs)
        If e.Index >= 0 AndAlso e.Index < ListBoxempguvpp.Items.Count Then
            ' The text is captured before CampoVisible is reassigned below, so a relabelled
            ' caption only shows once the item is painted again.
            Dim [string] As String = ListBoxempguvpp.Items(e.Index).ToString()
            elid = TryCast((ListBoxempguvpp.Items(e.Index)), listavpp)
            Dim colorfondo As Color = Color.White
            ' Codes 10 and 11 only change colour and keep their text, and any unlisted code paints
            ' white.
            Select Case elid.CampoOculto
                Case "1"
                    elid.CampoVisible = "G Trabajadores externos"
                    colorfondo = Color.DarkGreen
                    Exit Select
                Case "3"
                    elid.CampoVisible = "Y Trabajadores internos"
                    colorfondo = Color.DimGray
                    Exit Select
                Case "4"
                    elid.CampoVisible = "B Trabajadores internos"
                    colorfondo = Color.SaddleBrown
                    Exit Select
                Case "5"
                    elid.CampoVisible = "U Trabajadores internos"
                    colorfondo = Color.DarkBlue
                    Exit Select
                Case "6"
                    elid.CampoVisible = "R Trabajadores internos"
                    colorfondo = Color.Crimson
                    Exit Select
                Case "9"
                    elid.CampoVisible = "V Trabajadores internos"
                    colorfondo = Color.DarkViolet
                    Exit Select
                Case "10"
                    colorfondo = Color.DarkOrange
                    Exit Select
                Case "11"
                    colorfondo = Color.DarkTurquoise
                    Exit Select
                Case Else
                    colorfondo = Color.White
            End Select

            e.DrawBackground()
            Using backBrush As New SolidBrush(colorfondo)
                e.Graphics.FillRectangle(backBrush, e.Bounds)
            End Using
            ' White text on the coloured backgrounds, black on white, so the caption stays
            ' readable.
            e.Graphics.DrawString([string], ListBoxempguvpp.Font, If(colorfondo = Color.White, Brushes.Black, Brushes.White), e.Bounds)
            If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
                e.DrawFocusRectangle()
            End If
        End If

    End Sub
    Private Sub VerPeticionesPisos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Cursor = Cursors.WaitCursor
        ' Shows the exclude button only for the listed access level or employee id.
        If VarAcceso = "10" Or IDEmpleado = "528" Then
            Buttonexcluir.Visible = True
        End If

        Dim ConsultaEmpresa As String = ""
        ' Picks the companies query. For an unauthorised user with the guard box checked, it lists
        ' companies of department colleagues, excluding access levels 700 and 7. Unchecked, it
        ' lists only the user's own companies. An authorised user gets every company. All three
        ' skip companies 2, 7, 8 and 0 and sort descending by code.
        If varAutorizado = "N" Then
            If CheckBoxguardia.Checked = True Then
                ConsultaEmpresa = "SELECT DETALLEEMPLEADOS.EMPRESA,epnombre FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join no3001.dbo.empres on DETALLEEMPLEADOS.EMPRESA = epempresa
        inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO
        where DETALLEEMPLEADOS.EMPRESA not in (2,7,8,0) and DPTO = @dpto AND (NivelAcceso <> 700 AND NivelAcceso <> 7)
         group by DETALLEEMPLEADOS.EMPRESA,epnombre order by DETALLEEMPLEADOS.EMPRESA desc"
            Else : ConsultaEmpresa = "SELECT EMPRESA,epnombre FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join no3001.dbo.empres on EMPRESA = epempresa
        where EMPRESA not in (2,7,8,0) and IDEMPLEADO = @idempleado 
         group by EMPRESA,epnombre order by EMPRESA desc"
            End If
        Else : ConsultaEmpresa = "SELECT epempresa as EMPRESA,epnombre FROM no3001.dbo.empres 
        where epempresa not in (2,7,8,0) 
        group by epempresa,epnombre order by epempresa desc"
        End If


        Dim resultemp As String = ""
        Dim cn As SqlCommand
        cn = New SqlCommand(ConsultaEmpresa, ConexionPrivavia)
        ' Both parameters are always added, so one command object serves whichever query text was
        ' chosen.
        cn.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))
        cn.Parameters.AddWithValue("@idempleado", IDEmpleado)
        Dim adap As SqlDataAdapter
        Dim dt As DataTable
        dt = New DataTable()
        adap = New SqlDataAdapter(cn)
        Try
            adap.Fill(dt)
        Catch ex As Exception
            ' A failed query shows the error, restores the cursor and abandons the rest of the
            ' load, leaving the lists empty.
            MsgBox("No se ha podido ver a que empresas tienes acceso" & vbLf & ex.Message, MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' Builds a comma-separated company list, but only for unauthorised users with more than
        ' one company. For codes 5 and 3 it yields "5,3".
        If varAutorizado = "N" Then
            If dt.Rows.Count > 1 Then
                For i = 0 To dt.Rows.Count - 1
                    If resultemp = "" Then
                        resultemp = Convert.ToString(dt.Rows(i)("EMPRESA"))
                    Else
                        resultemp = resultemp & "," & Convert.ToString(dt.Rows(i)("EMPRESA"))
                    End If
                Next
            End If
        End If


        ListBoxempguvpp.Items.Clear()
        ListBoxempguvpp.ForeColor = Color.White
        For jj = 0 To dt.Rows.Count - 1

            Dim listavpp1 As New listavpp()
            listavpp1.CampoVisible = Convert.ToString(dt.Rows(jj)("epnombre"))
            listavpp1.CampoOculto = Convert.ToString(dt.Rows(jj)("EMPRESA"))
            ListBoxempguvpp.Items.Add(listavpp1)


            ' Reads row 0 on every pass, not row jj. The label and panel therefore always show the
            ' first company returned, which is the highest code given the descending sort.
            empseleccionadaguvpp = Convert.ToString(dt.Rows(0)("EMPRESA"))
            ' The company code is held as a string but compared with numeric cases. The late-bound
            ' comparison converts it, so "3" matches Case 3.
            Select Case empseleccionadaguvpp
                Case 1
                    Labelselecemp.Text = "Trabajadores externos"
                    Labelselecemp.BackColor = Color.DarkGreen
                    Panelbudvpp.BackColor = Color.DarkGreen
                    Exit Select
                Case 3
                    Labelselecemp.Text = "Trabajadores internos"
                    Labelselecemp.BackColor = Color.DimGray
                    Panelbudvpp.BackColor = Color.DimGray
                    Exit Select

                Case 4
                    Labelselecemp.Text = "Trabajadores internos"
                    Labelselecemp.BackColor = Color.SaddleBrown
                    Panelbudvpp.BackColor = Color.SaddleBrown
                    Exit Select
                Case 5
                    Labelselecemp.Text = "Trabajadores internos"
                    Labelselecemp.BackColor = Color.DarkBlue
                    Panelbudvpp.BackColor = Color.DarkBlue
                    Exit Select
                Case 6
                    Labelselecemp.Text = "Trabajadores internos"
                    Labelselecemp.BackColor = Color.Crimson
                    Panelbudvpp.BackColor = Color.Crimson
                    Exit Select
                Case 9
                    Labelselecemp.Text = "Trabajadores internos"
                    Labelselecemp.BackColor = Color.DarkViolet
                    Panelbudvpp.BackColor = Color.DarkViolet
                    Exit Select
                Case 10
                    Labelselecemp.Text = "Trabajadores internos"
                    Labelselecemp.BackColor = Color.DarkOrange
                    Panelbudvpp.BackColor = Color.DarkOrange
                    Exit Select
                Case 11
                    Labelselecemp.Text = "Trabajadores internos"
                    Labelselecemp.BackColor = Color.DarkTurquoise
                    Panelbudvpp.BackColor = Color.DarkTurquoise
                    Exit Select

                Case Else
                    Labelselecemp.BackColor = Color.White
            End Select

        Next

        ' Owner drawing is switched on after the items are added, and the DrawItem handler is
        ' attached here rather than through Handles.
        ListBoxempguvpp.Select()
        ListBoxempguvpp.DrawMode = DrawMode.OwnerDrawFixed
        AddHandler ListBoxempguvpp.DrawItem, AddressOf ListBox1_DrawItem

        ' The centres query filters on the single company chosen above. IN (@empresa) binds one
        ' value, not a list.
        Dim empresaen = empseleccionadaguvpp
        Dim ConsultaCentro As String = ""

        ' Same three-way choice as the companies query. The guard variant lists colleagues'
        ' centres in the department. The plain variant lists the user's own centres. The
        ' authorised variant lists every centre linked to the company through DETALLECENTROS.
        If varAutorizado = "N" Then
            If CheckBoxguardia.Checked = True Then
                ConsultaCentro = "Select DETALLEEMPLEADOS.empresa,DETALLEEMPLEADOS.CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = DETALLEEMPLEADOS.CENTRO
        inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO
        where DETALLEEMPLEADOS.EMPRESA in (@empresa) and DPTO = @dpto AND (NivelAcceso <> 700 AND NivelAcceso <> 7)
        group by DETALLEEMPLEADOS.empresa, DETALLEEMPLEADOS.CENTRO, ctrcentro order by ctrcentro desc"
            Else : ConsultaCentro = "SELECT empresa,CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = CENTRO
        where EMPRESA in (@empresa) and IDEMPLEADO = @idempleado 
        group by empresa,CENTRO,ctrcentro order by ctrcentro desc"
            End If
        Else
            ConsultaCentro = "SELECT ctrid as CENTRO,ctrcentro FROM  centro 
        inner join DETALLECENTROS ON DETCCENTRO = ctrid
        where DETCEMPRESA in (@empresa) 
        group by ctrid,ctrcentro order by ctrcentro desc"

        End If

        Dim cn2 As SqlCommand = New SqlCommand(ConsultaCentro, ConexionPrivavia)
        cn2.Parameters.AddWithValue("@empresa", empresaen)
        cn2.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))
        cn2.Parameters.AddWithValue("@idempleado", IDEmpleado)
        Dim ds As DataTable
        ds = New DataTable()
        Dim data2 As SqlDataAdapter = New SqlDataAdapter(cn2)
        Try
            data2.Fill(ds)
        Catch ex As Exception
            MsgBox("No se ha podido ver a que centros tienes acceso", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' Two-dimensional array used from index 1. Column 1 holds the company and column 2 the
        ' centre, and the first bound grows with the row count so every centre fits.
        Dim listCar(Math.Max(10, ds.Rows.Count), 10)
        Dim miconsultatt As String = ""
        Dim Contador As Integer = 0
        Dim ContadorCentroEmpresa As Integer = 0
        If varAutorizado = "N" Then
            ' Pairs are collected only for unauthorised users with more than one centre; otherwise
            ' Contador stays 0.
            If ds.Rows.Count > 1 Then
                For jj = 0 To ds.Rows.Count - 1
                    Contador = Contador + 1
                    ContadorCentroEmpresa = 1
                    listCar(Contador, ContadorCentroEmpresa) = Convert.ToString(ds.Rows(jj)("EMPRESA"))
                    listCar(Contador, ContadorCentroEmpresa + 1) = Convert.ToString(ds.Rows(jj)("CENTRO"))
                Next
            End If
        End If


        For i7 = 1 To Contador
            If listCar(i7, 1) <> "" Then
                If miconsultatt = "" Then

                    miconsultatt = " (idempleado = '" & IDEmpleado & "' and centro = '" & listCar(i7, 2) & "' and empresa = '" & listCar(i7, 1) & "')"
                Else
                    miconsultatt = miconsultatt & " or (idempleado = '" & IDEmpleado & "' and centro = '" & listCar(i7, 2) & "' and empresa = '" & listCar(i7, 1) & "')"
                End If
            End If

        Next

        miconsultatt = " AND (" & miconsultatt & ")"

        ' The combo box shows the centre name and returns the CENTRO code as its SelectedValue.
        ' The query aliases ctrid as CENTRO in the authorised variant so this binding works for
        ' every branch.
        With ComboBox2
            .DataSource = ds
            .DisplayMember = "ctrcentro"
            .ValueMember = "CENTRO"
            .Select()
        End With

        ComboBox2.DropDownStyle = Windows.Forms.ComboBoxStyle.DropDownList 'Ahora lo ponemos
        primercentro = 1
        ' Copies the initially selected centre into the shared valorCentroVPP, so other code sees
        ' a centre before the user picks one.
        valorCentroVPP = ComboBox2.SelectedValue
        ' Access level 7 cannot toggle the guard filter.
        If VarAcceso = "7" Then
            CheckBoxguardia.Enabled = False
        End If

        ResTrabajadorTTIVPP = ""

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
        BotConfirma.Width = 25
        BotMODIFICAR.Width = 25
        BotELIMINAR.Width = 25
        BotDIARIO.Width = 25
        DateTimePicker1VPPIS.Select()
        DataGridViewVerPetPis.ClearSelection()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Takes the clicked worker code, shows it, and looks up the worker in SYDANIA using the
    ''' currently selected company.
    ''' </summary>
    Private Sub ListBox1_Click(sender As Object, e As EventArgs) Handles ListBox1.Click

        ResTrabajadorTTIVPP = ListBox1.SelectedValue
        TextBox1.Text = ResTrabajadorTTIVPP
        Me.Cursor = Cursors.WaitCursor

        valorEmpresaVPP = empseleccionadaguvpp
        Dim cmdSYDANIA = New SqlCommand("SELECT TRNUMSS,TRNOMBRECOMPLETO FROM dbo.Trabajador WHERE TRTRABAJADOR = @trabajador and trEMPRESA = @empresa", ConexionSYDANIA)
        cmdSYDANIA.Parameters.AddWithValue("@trabajador", ResTrabajadorTTIVPP)
        cmdSYDANIA.Parameters.AddWithValue("@empresa", valorEmpresaVPP)
        Dim daSYDANIA As New SqlDataAdapter(cmdSYDANIA)
        Dim dtSYDANIA As New DataTable
        Try
            daSYDANIA.Fill(dtSYDANIA)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' With no matching worker the name box is left unchanged and the list stays visible for
        ' another pick.
        If dtSYDANIA.Rows.Count = 0 Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Only the first matching row is used. Hiding the list marks the selection as finished.
        TextBox2.Text = Convert.ToString(dtSYDANIA.Rows(0)("TRNOMBRECOMPLETO"))
        ListBox1.Visible = False
        Me.Cursor = Cursors.Default
    End Sub

End Class
