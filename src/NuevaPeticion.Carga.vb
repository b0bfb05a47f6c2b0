' Prepares the new-request form when it loads, and reacts to changes in the contract type. Load
' opens its own connection, reads the companies the user may request for, lists them in an
' owner-drawn list coloured by company code and colours the panels after one of them. It then uses
' that company code to fill the centre combo, warns about unmapped categories, sets the department
' and the hours-or-rooms mode, reads the server date and shows the user's latest requests. The
' company query has to run before the centre query, because the centre SQL is built from
' ValorEmpresaNP. Results are left in form-level fields such as ValorEmpresaNP, valorCentroNP,
' Dpto, VarHABITAOHORAS, FECHASERVER and ResTipoContratoNP, which other code on the form reads.
Imports System.Data.SqlClient


Partial Public Class NuevaPeticion
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Paints each company entry with a background chosen from its company code in CampoOculto, the
    ''' same code-to-colour table Load uses for the panels. For example, an entry with code 5 gets a
    ''' DarkBlue fill and white text. A code outside the table gets a white fill and black text.
    ''' </summary>
    Private Sub ListBoxempguvGC_DrawItem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs) Handles ListBoxempguvGC.DrawItem
        ' DrawItem can be raised with Index -1, for example while the list is empty, so only
        ' indexes within Items are painted.
        If e.Index >= 0 AndAlso e.Index < ListBoxempguvGC.Items.Count Then
            ' The item keeps its company name; only the colours below depend on the company.
            Dim Textotmp As String = ListBoxempguvGC.Items(e.Index).ToString
            ' elidNP is a form-level field, so after any repaint it holds the last item that was
            ' drawn, not necessarily the selected one.
            elidNP = TryCast(ListBoxempguvGC.Items(e.Index), listavvr)
            Dim backgroundColor As Color
            Dim oscurocolor As Color = Color.White
            Select Case elidNP.CampoOculto
                Case 1
                    backgroundColor = Color.DarkGreen
                Case 3
                    backgroundColor = Color.DimGray
                Case 4
                    backgroundColor = Color.SaddleBrown
                Case 5
                    backgroundColor = Color.DarkBlue
                Case 6
                    backgroundColor = Color.Crimson
                Case 9
                    backgroundColor = Color.DarkViolet
                Case Else
                    backgroundColor = Color.White
            End Select
            ' DrawBackground runs first and the solid fill is painted over it, so selected and
            ' unselected items end up with the same company colour. Selection is then shown only
            ' by the focus rectangle.
            e.DrawBackground()
            Using backBrush As New SolidBrush(backgroundColor)
                e.Graphics.FillRectangle(backBrush, e.Bounds)
            End Using
            ' Text is black only on the white fallback background. Every company colour in the
            ' table is dark, so white text is used on those.
            e.Graphics.DrawString(Textotmp, ListBoxempguvGC.Font, If(backgroundColor = Color.White, Brushes.Black, Brushes.White), e.Bounds)
            If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
                e.DrawFocusRectangle()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the centre combo's SelectedValue into valorCentroNP, the same field Load sets once
    ''' the centres are bound.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        valorCentroNP = Me.ComboBox2NPIb.SelectedValue
    End Sub

    '***TRAIDO DE PEDIDOS INICIO
    Private Sub ComboBox4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox4NPI.SelectedIndexChanged
        ' Both contract fields are cleared on every contract-type change, so values typed for one
        ' type are never carried over to another.
        TextBox16NPI.Text = ""
        TextBox7NPI.Text = ""
        Dim numdias1 As Long
        numdias1 = DateDiff(DateInterval.Day, DateTimePicker1NPI.Value, DateTimePicker2NPI.Value) + 2


        ' Only these five contract types use the two text boxes and Label19. SUSTITUCION
        ' additionally shows Panel7sus, and every other type hides and disables all of them.
        If ComboBox4NPI.Text = "SUSTITUCION" Or ComboBox4NPI.Text = "TEMPORAL" Or ComboBox4NPI.Text = "INDEFINIDO" Or ComboBox4NPI.Text = "PPNS" Or ComboBox4NPI.Text = "DASJ" Then
            If ComboBox4NPI.Text = "SUSTITUCION" Then
                Panel7sus.Visible = True
            Else
                Panel7sus.Visible = False
            End If
            TextBox7NPI.Enabled = True
            TextBox16NPI.Enabled = True

            TextBox7NPI.Visible = True
            TextBox16NPI.Visible = True
            Label19.Visible = True

        Else
            TextBox7NPI.Enabled = False
            TextBox16NPI.Enabled = False

            TextBox7NPI.Visible = False
            TextBox16NPI.Visible = False
            Label19.Visible = False
            Panel7sus.Visible = False
        End If
        ' The chosen contract type is kept in ResTipoContratoNP for use outside this handler.
        ResTipoContratoNP = ComboBox4NPI.Text


    End Sub

    ''' <summary>
    ''' The steps run in order, and a failed query stops the load with a message. On most of those
    ''' paths the Using block disposes ConexionCarga.
    ''' </summary>
    Private Sub NuevaPeticion_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Companies and centres are read through ConexionCarga; the category check, server date
        ' and recent requests go through ConexionPrivavia.
        Using ConexionCarga As New SqlConnection(CadenaConexionPrivavia)
        ' Any exception from Open is swallowed here. The state check that follows is what decides
        ' whether loading continues.
        Try
            ConexionCarga.Open()
        Catch ex As Exception
        End Try

        If ConexionCarga.State = ConnectionState.Open Then
        Else
            MsgBox("No se ha podido conectar al servidor", vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        Dim sqlEmpresas As String

        Dim EmpresasCadena As String = ""
        ' A user who is not authorised ("N") sees only the companies they are linked to in
        ' DETALLEEMPLEADOS. Any other value lists every company. Both queries exclude codes 2, 7,
        ' 8 and 0 and sort by descending code, so row 0 is the highest code the user may use.
        If varAutorizado = "N" Then

            sqlEmpresas = "SELECT EMPRESA,epnombre FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join no3001.dbo.empres on EMPRESA = epempresa
        where EMPRESA not in (2,7,8,0) and IDEMPLEADO = @idempleado 
         group by EMPRESA,epnombre order by EMPRESA desc"
        Else
            sqlEmpresas = "SELECT epempresa as EMPRESA,epnombre FROM no3001.dbo.empres 
        where epempresa not in (2,7,8,0) 
        group by epempresa,epnombre order by epempresa desc"
        End If

        Dim cmd As SqlCommand = New SqlCommand(sqlEmpresas, ConexionCarga)
        ' @idempleado is always added. The query for authorised users has no such parameter and
        ' simply ignores it.
        cmd.Parameters.AddWithValue("@idempleado", IDEmpleado)
        Dim dt As DataTable = New DataTable()
        Dim da As SqlDataAdapter = New SqlDataAdapter(cmd)
        Try
            da.Fill(dt)
        Catch ex As Exception
            MsgBox("No se ha podido ver a que empresas tienes acceso" & vbLf & ex.Message, vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' Builds a comma list of company codes only when there is more than one row. For example,
        ' rows 9, 5 and 1 give "9,5,1", while a single row leaves EmpresasCadena empty.
        If varAutorizado = "N" Then
            If dt.Rows.Count > 1 Then
                For i = 0 To dt.Rows.Count - 1
                    If EmpresasCadena = "" Then
                        EmpresasCadena = Convert.ToString(dt.Rows(i)("EMPRESA"))
                    Else
                        EmpresasCadena = EmpresasCadena & "," & Convert.ToString(dt.Rows(i)("EMPRESA"))
                    End If

                Next
            End If
        End If

        ListBoxempguvGC.Items.Clear()
        ListBoxempguvGC.ForeColor = Color.White

        For a = 0 To dt.Rows.Count - 1
            Dim lv1 As New listavvr
            ' Each listavvr pairs the company name shown to the user (CampoVisible) with its code
            ' (CampoOculto), which DrawItem reads to choose the colour.
            lv1.CampoVisible = Convert.ToString(dt.Rows(a)("epnombre"))
            lv1.CampoOculto = Convert.ToString(dt.Rows(a)("EMPRESA"))
            ListBoxempguvGC.Items.Add(lv1)

            ' This reads row 0 on every pass, so ValorEmpresaNP and the panel colours always
            ' follow the first, highest-numbered company. For example, with rows 9 and 5 it ends
            ' as 9, and the panels become DarkViolet.
            ValorEmpresaNP = Convert.ToString(dt.Rows(0)("EMPRESA"))
            Select Case ValorEmpresaNP
                Case 1
                    Panel2.BackColor = Color.DarkGreen
                    Panel3.BackColor = Color.DarkGreen
                    Panel5.BackColor = Color.DarkGreen
                Case 3
                    Panel2.BackColor = Color.DimGray
                    Panel3.BackColor = Color.DimGray
                    Panel5.BackColor = Color.DimGray
                Case 4
                    Panel2.BackColor = Color.SaddleBrown
                    Panel3.BackColor = Color.SaddleBrown
                    Panel5.BackColor = Color.SaddleBrown
                Case 5
                    Panel2.BackColor = Color.DarkBlue
                    Panel3.BackColor = Color.DarkBlue
                    Panel5.BackColor = Color.DarkBlue
                Case 6
                    Panel2.BackColor = Color.Crimson
                    Panel3.BackColor = Color.Crimson
                    Panel5.BackColor = Color.Crimson
                Case 9
                    Panel2.BackColor = Color.DarkViolet
                    Panel3.BackColor = Color.DarkViolet
                    Panel5.BackColor = Color.DarkViolet
                Case Else
                    Panel2.BackColor = Color.White
                    Panel3.BackColor = Color.White
                    Panel5.BackColor = Color.White
            End Select

        Next
        ListBoxempguvGC.Select()
        ' OwnerDrawFixed makes the list raise DrawItem for each entry, so the colouring above
        ' takes effect.
        ListBoxempguvGC.DrawMode = DrawMode.OwnerDrawFixed
        AddHandler ListBoxempguvGC.DrawItem, AddressOf ListBoxempguvGC_DrawItem
        Dim varempresax = ValorEmpresaNP

        ''para que se muestren los centros primero revisamos los estado de las cajas 

        Dim SqlDatosCentro As String = ""
        '** OPCION PARA CARGAR EN EMPRESAS DEL USUARIO
        If varAutorizado = "N" Then 'si NO ESTA VALIDO PULSANDO LO DEL PPT (USUARIO 200)
            ' For unauthorised users, the centre query depends on the guard checkbox. When
            ' checked, it lists the centres of every employee in the user's department, excluding
            ' access levels 700 and 7. Otherwise it lists only the centres linked to this
            ' employee. In both cases the company code is written directly into the IN list.
            If CheckBoxGuardiaNP.Checked Then 'FIJO
                SqlDatosCentro = "Select DETALLEEMPLEADOS.empresa,DETALLEEMPLEADOS.CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = DETALLEEMPLEADOS.CENTRO
        inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO
        where DETALLEEMPLEADOS.EMPRESA in (" & ValorEmpresaNP & ") and DPTO = @dpto AND (NivelAcceso <> 700 AND NivelAcceso <> 7)
        group by DETALLEEMPLEADOS.empresa, DETALLEEMPLEADOS.CENTRO, ctrcentro order by ctrcentro desc"

            Else 'GUARDIA CSS DESDE TABLA DETAALLE EMPLEADO
                SqlDatosCentro = "SELECT empresa,CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = CENTRO
        where EMPRESA in (" & ValorEmpresaNP & ") and IDEMPLEADO = @idempleado 
        group by empresa,CENTRO,ctrcentro order by ctrcentro desc"
            End If
        Else
            ' Authorised users get every centre that DETALLECENTROS links to the selected company.
            SqlDatosCentro = "SELECT ctrid as CENTRO,ctrcentro FROM  centro 
        inner join DETALLECENTROS ON DETCCENTRO = ctrid
        where DETCEMPRESA in (" & varempresax & ") 
        group by ctrid,ctrcentro order by ctrcentro desc"
        End If

        Dim cmdmcenac As SqlCommand = New SqlCommand(SqlDatosCentro, ConexionCarga)
        ' Both parameters are always supplied, whichever of the three centre queries was chosen. A
        ' query that doesn't use one simply ignores it.
        cmdmcenac.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))
        cmdmcenac.Parameters.AddWithValue("@idempleado", IDEmpleado)
        Dim dtmcenac As DataTable = New DataTable()
        Dim damcenac As SqlDataAdapter = New SqlDataAdapter(cmdmcenac)
        Try
            damcenac.Fill(dtmcenac)
        Catch ex As Exception
            MsgBox("No se ha podido ver a que centros tienes acceso", vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        Dim mtrabajo As String = ""
        Dim t As Integer = 0
        Dim ultimopid As Integer = 0

        Dim vecinomCENTRO(10, 10)
        With ComboBox2NPIb
            ' Binding the table shows ctrcentro and exposes CENTRO as SelectedValue. If no centres
            ' come back, SelectedValue and so valorCentroNP are Nothing.
            .DataSource = dtmcenac
            .DisplayMember = "ctrcentro"
            .ValueMember = "CENTRO"
            .Select()
        End With

        ComboBox2NPIb.DropDownStyle = ComboBoxStyle.DropDownList
        valorCentroNP = ComboBox2NPIb.SelectedValue

        '***BUSCAR CATEGORIA PARA QUE NO PEDRA CATEGORIAS LARAJDAS
        Dim cmdcat As SqlCommand = New SqlCommand("select cacodigo from no3001.dbo.catego left join PRIVAVIA.DBO.EnlaceDptoCat on cacodigo = IDCATEGORIA
                                    where IDCATEGORIA is null", ConexionPrivavia)
        Dim dtcat As DataTable = New DataTable()
        Dim dacat As SqlDataAdapter = New SqlDataAdapter(cmdcat)
        Try
            dacat.Fill(dtcat)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar el tipo de categoria", vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' Unmapped categories only raise a warning, and loading continues.
        If dtcat.Rows.Count > "0" Then
            MsgBox("Hay categorias no definidas en la tabla de asignación, ponte en contacto con informática para incluirla", vbCritical)

        End If


        ' Maps the user's access code to a department name and writes it into ComboBox6NPI. The
        ' Case Else branch changes Dpto but leaves the combo untouched.
        Select Case VarAcceso
            Case "8" 'DPTO RECEPCION CLIENTE
                Dpto = "Restauracion"
                ComboBox6NPI.Text = "Restauracion"
            Case "4" 'COCINA
                Dpto = "Cocina"
                ComboBox6NPI.Text = "Cocina"
            Case "2" 'PISOS HOTELES
                Dpto = "PisosETT"
                ComboBox6NPI.Text = "PisosETT"
                CantidadNPI.Enabled = True

            Case "13" 'PISOS NH
                Dpto = "PisosNH"
                ComboBox6NPI.Text = "PisosNH"
                CantidadNPI.Enabled = False
            Case "14" 'PISOS Parada PP
                Dpto = "PisosPP"
                ComboBox6NPI.Text = "PisosPP"
                CantidadNPI.Enabled = False
            Case "12" 'RRHH
                Dpto = "RRHH"
                ComboBox6NPI.Text = "RRHH"
                CantidadNPI.Enabled = False
            Case Else
                Dpto = "Restauracion"

        End Select
        ' This reads SelectedItem, not Text, so it only takes effect when the text set above
        ' matched an item in the combo. Restaurant, kitchen and RRHH get mode "H"; the Pisos
        ' departments get "A". CantidadNPI is editable only for PisosETT.
        Select Case ComboBox6NPI.SelectedItem
            Case "Restauracion"
                Dpto = "Restauracion"
                VarHABITAOHORAS = "H"
            Case "Cocina"
                Dpto = "Cocina"
                VarHABITAOHORAS = "H"
            Case "PisosAD"
                Dpto = "PisosAD"
                VarHABITAOHORAS = "A"
                CantidadNPI.Enabled = False
            Case "RRHH"
                Dpto = "RRHH"
                CantidadNPI.Enabled = False
                VarHABITAOHORAS = "H"
            Case "PisosPP"
                Dpto = "PisosPP"
                CantidadNPI.Enabled = False
                VarHABITAOHORAS = "A"
            Case "PisosNH"
                Dpto = "PisosNH"
                CantidadNPI.Enabled = False
                VarHABITAOHORAS = "A"
            Case "PisosETT"
                Dpto = "PisosETT"
                VarHABITAOHORAS = "A"
                CantidadNPI.Enabled = True

        End Select
        ResTrabajadorNP = ""
        ResTrabajadorTTINP = ""
        CliNP = ""
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        ' Dpto is finally taken from the combo's selected item, which overrides whatever the two
        ' Select Case blocks assigned.
        Dpto = ComboBox6NPI.SelectedItem
        FORMAPEDIDO = ComboBox3NPI.SelectedItem

        Try

            ' The date comes from the database server, not from the local clock. Rows(0) is read
            ' next, so the Restauracion table must contain at least one row.
            Dim cmdfecha As SqlCommand = New SqlCommand("SELECT TOP 1 GETDATE() AS FECHASERVER FROM Restauracion ", ConexionPrivavia)
            Dim dtfecha As DataTable = New DataTable()
            Dim dafecha As SqlDataAdapter = New SqlDataAdapter(cmdfecha)

            Try
                dafecha.Fill(dtfecha)
            Catch ex As Exception
                MsgBox("No se ha podido obtener la fecha del servidor", vbCritical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            FECHASERVER = Convert.ToString(dtfecha.Rows(0)("FECHASERVER"))

            ' Loads up to 200 requests received by the current user, newest reception first. The
            ' column indexes used below follow the order of this SELECT list.
            Dim cmd4R As SqlCommand = New SqlCommand("SELECT top 200  ID, CLIENTE, SUBCLIENTE, CATEGORIA, FECHAINICIO, FECHAFIN,  HORAENTRADA, HORASALIDA, horas, SALON, 
                                    GRUPO, observaciones, pedidopor,TIPOCONTRATO, horascontrato,IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, EMPRESA,CENTRO,GUARDIA,departamento,proyecto,linea,contraserv,zona,zona2
                                    FROM Restauracion where RECIBIDOPOR = @recibidopor  ORDER BY FECHARECEPCION desc,  CLIENTE, SUBCLIENTE, HORAENTRADA", ConexionPrivavia)
            cmd4R.Parameters.AddWithValue("@recibidopor", Trim(NOMBREACCESO))
            Dim da4R As SqlDataAdapter = New SqlDataAdapter(cmd4R)
            Try


                da4R.Fill(dt4R)
            Catch ex As Exception
                MsgBox("No se ha podido mostrar los ultimos pedidos", vbCritical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            Dim numero4R As Integer
            numero4R = dt4R.Rows.Count
            DataGridView1NPI.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            DataGridView1NPI.DataSource = dt4R
            ' Indexes 0 to 11 are the visible request details and index 18, EMPRESA, is shown with
            ' the header "G". Indexes 12 to 17 and 19 to 25 are hidden, so reordering the SELECT
            ' would change which column gets each header.
            DataGridView1NPI.Columns(0).HeaderText = "Peticion"
            DataGridView1NPI.Columns(0).Width = 70
            DataGridView1NPI.Columns(1).HeaderText = "Cliente"
            DataGridView1NPI.Columns(1).Width = 180
            DataGridView1NPI.Columns(2).HeaderText = "Subcliente"
            DataGridView1NPI.Columns(2).Width = 180
            DataGridView1NPI.Columns(3).HeaderText = "Categoria"
            DataGridView1NPI.Columns(3).Width = 160
            DataGridView1NPI.Columns(4).HeaderText = "Inicio"
            DataGridView1NPI.Columns(4).Width = 80
            DataGridView1NPI.Columns(5).HeaderText = "Fin"
            DataGridView1NPI.Columns(5).Width = 80
            DataGridView1NPI.Columns(6).HeaderText = "Entrada"
            DataGridView1NPI.Columns(6).Width = 50
            DataGridView1NPI.Columns(7).HeaderText = "Salida"
            DataGridView1NPI.Columns(7).Width = 50
            DataGridView1NPI.Columns(8).HeaderText = "Horas"
            DataGridView1NPI.Columns(8).Width = 50
            DataGridView1NPI.Columns(9).HeaderText = "Salon"
            DataGridView1NPI.Columns(9).Width = 150
            DataGridView1NPI.Columns(10).HeaderText = "Grupo"
            DataGridView1NPI.Columns(10).Width = 100
            DataGridView1NPI.Columns(11).HeaderText = "Observaciones"
            DataGridView1NPI.Columns(11).Width = 150
            DataGridView1NPI.Columns(12).Visible = False
            DataGridView1NPI.Columns(13).Visible = False
            DataGridView1NPI.Columns(14).Visible = False
            DataGridView1NPI.Columns(15).Visible = False
            DataGridView1NPI.Columns(16).Visible = False
            DataGridView1NPI.Columns(17).Visible = False
            DataGridView1NPI.Columns(18).HeaderText = "G"
            DataGridView1NPI.Columns(18).Width = 20
            DataGridView1NPI.Columns(19).Visible = False
            DataGridView1NPI.Columns(20).Visible = False
            DataGridView1NPI.Columns(21).Visible = False
            DataGridView1NPI.Columns(22).Visible = False
            DataGridView1NPI.Columns(23).Visible = False
            DataGridView1NPI.Columns(24).Visible = False
            DataGridView1NPI.Columns(25).Visible = False
            Me.Cursor = System.Windows.Forms.Cursors.Default

            ' Only the headers of columns 0 to 23 get the orange background.
            For col As Integer = 0 To 23
                DataGridView1NPI.Columns(col).HeaderCell.Style.BackColor = Color.Orange
            Next

        Catch ex As Exception
            ' The exception is rethrown with its original stack, so Load fails instead of leaving
            ' a half-built grid.
            Throw
        End Try

        ' Clears the row that binding selects by default, so no request appears chosen when the
        ' form opens.
        DataGridView1NPI.ClearSelection()

        Me.Cursor = System.Windows.Forms.Cursors.Default
        End Using
    End Sub

End Class
