' Sets up the main MDI window when it loads. It shows or hides menu items and status-bar counters
' by the user's access level (VarAcceso) and employee id, starts the refresh timers, fills every
' counter once and opens the agenda docked inside the window. The menu rules are a chain of If
' blocks over the same items, so the last block that assigns an item decides its state. Each
' Contar method takes the connection the Load handler already opened and runs one COUNT query per
' status-bar label, writing the single result row into that label's Text. ContarRatios also starts
' or stops Timer5 depending on whether ratio warnings exist. The agenda form is hosted as a child
' control of PanelContenedor and paired with a button in FlowLayoutbotones that brings it to the
' front or, through its context menu, closes it.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Security.Principal
Imports Newtonsoft.Json.Linq
Imports System.Drawing.Color
Imports System.Net.Mail
Imports va = BelteLio.AsignacionVariables
Imports nh = BelteLio.FrmFichajeHostelero
Imports pp = BelteLio.FrmFichajeParquesPublicos

Partial Public Class MDIMenu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Order matters throughout this handler: the role blocks below assign the same menu and status
    ''' items again and again, and a later assignment replaces an earlier one. A new rule placed
    ''' lower wins over the rules above it.
    ''' </summary>
    Private Sub MDIMenu_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TSConexion.Text = TipoConexion
        TextBoxBusMenu.Text = "Buscar..."
        Me.BackgroundImage = My.Resources.logopegatina2dif3 '-- fondo shercoautomatizamos (nuevo fondo)
        Me.BackgroundImageLayout = ImageLayout.Stretch
        ToolStripUsuario.Text = NOMBREACCESO
        ' SGM is shown for the listed access levels and also for two specific employee ids,
        ' whatever their level. Any other user gets it hidden here, though the level 10 block
        ' further down can show it again.
        If VarAcceso = "10" Or VarAcceso = "5" Or VarAcceso = "77" Or VarAcceso = "80" Or VarAcceso = "8" Or VarAcceso = "4" Or VarAcceso = "2" Or VarAcceso = "13" Or VarAcceso = "14" Or VarAcceso = "15" Or IDEmpleado = "15" Or IDEmpleado = "2111" Then
            SGMToolStripMenuItem1.Visible = True
        Else
            SGMToolStripMenuItem1.Visible = False
        End If

        If VarAcceso = "8" Then
            OutsourcingToolStripMenuItem.Visible = False
        End If

        If IDEmpleado = "443" Or IDEmpleado = "23" Or VarAcceso = "10" Then
            PreguntasToolStripMenuItem2.Visible = True
            PunteoFacturaciónToolStripMenuItem.Visible = True
        Else
            PreguntasToolStripMenuItem2.Visible = False
            PunteoFacturaciónToolStripMenuItem.Visible = False
        End If

        ' Blocks without an Else only ever turn an item on. For other users the item keeps its
        ' designer state or whatever an earlier block set.
        If VarAcceso = "10" Or IDEmpleado = "42" Then
            AuiditoriasToolStripMenuItem.Visible = True
        End If

        If IDEmpleado = "443" Or VarAcceso = "19" Or IDEmpleado = "15" Or IDEmpleado = "2111" Then
            EDUCAToolStripMenuItem.Visible = True
        End If

        If VarAcceso = "10" Or VarAcceso = "5" Or VarAcceso = "77" Then
            AdministraciónToolStripMenuItem.Visible = True
        Else
            AdministraciónToolStripMenuItem.Visible = False
        End If

        ' This If/Else sets EDUCAToolStripMenuItem in both branches, so its result replaces the
        ' one from the EDUCA block just above it.
        If VarAcceso = "10" Or VarAcceso = "3" Or VarAcceso = "12" Or VarAcceso = "1" Or IDEmpleado = "440" Or IDEmpleado = "5" Or IDEmpleado = "20" Or VarAcceso = "77" Then
            EDUCAToolStripMenuItem.Visible = True
        Else
            EDUCAToolStripMenuItem.Visible = False
        End If

        If IDEmpleado = "15" Or IDEmpleado = "2111" Or VarAcceso = "10" Then
            NataliaToolStripMenuItem.Visible = True
        End If


        If VarAcceso = "10" Or VarAcceso = "12" Or VarAcceso = "19" Or VarAcceso = "1" Then
            RRHHToolStripMenuIregistro.Visible = True
            AñadirCursoTrabajadorToolStripMenuItem.Visible = True
            ControlCursosToolStripMenuItem.Visible = True
            ControlCursosToolStripMenuItem1.Visible = True
        Else
            RRHHToolStripMenuIregistro.Visible = False
        End If

        ' Employee 2056 gets a tailored subset: RRHH and some of its entries are shown and others
        ' are hidden. The block sits after the access-level RRHH block, so it overrides that block
        ' for this employee.
        If IDEmpleado = "2056" Then
            RRHHToolStripMenuIregistro.Visible = True
            AñadirCursoTrabajadorToolStripMenuItem.Visible = True
            ControlCursosToolStripMenuItem.Visible = True
            PRLToolStripMenuItem.Visible = False
            ControlEntregasToolStripMenuItem.Visible = True
            CuadranteCursosToolStripMenuItem.Visible = False
            EnviarDocumentoWordToolStripMenuItem1.Visible = False
            CrearDiplomasToolStripMenuItem.Visible = False
            ControlUniformesEntregadosToolStripMenuItem.Visible = True
            NataliaToolStripMenuItem.Visible = False
            AñadirAlAlmacénToolStripMenuItem.Visible = False
        End If
        If VarAcceso = "10" Or VarAcceso = "1" Then
            ControlCursosToolStripMenuItem1.Visible = True
        End If
        ' Access level 10 shows these items again, even if an earlier block hid them, SGM
        ' included.
        If VarAcceso = "10" Then
            DesarolloToolStripMenuItem.Visible = True
            PeticionesUsuarioToolStripMenuItem.Visible = True
            SGMToolStripMenuItem1.Visible = True
            ComercialToolStripMenuItem.Visible = True
            ToolStripMenuItem3.Visible = True
            GestiónPeticionesToolStripMenuItem.Visible = True
            AñadirCursoTrabajadorToolStripMenuItem.Visible = True
            ControlCursosToolStripMenuItem.Visible = True

        End If
        ' Maestro is shown only for access level 10; every other level gets it hidden.
        If VarAcceso = "10" Then
            MaestroToolStripMenuI.Visible = True
        Else
            MaestroToolStripMenuI.Visible = False
        End If
        If VarAcceso = "19" Then
            MaestroToolStripMenuI.Visible = False
        End If


        'Comerciales
        If VarAcceso = "6" Then
            ' Level 6 keeps only the commercial menu among these top-level items and hides the
            ' rest, even where an earlier block showed them.
            ComercialToolStripMenuItem.Visible = True
            RestauraciónToolStripMenuItem.Visible = False
            InformacionToolStripMenuItem.Visible = False
            AgendaToolStripMenuItem.Visible = False
            VariosToolStripMenuItem.Visible = False
            AdministraciónToolStripMenuItem.Visible = False
            OutsourcingToolStripMenuItem.Visible = False
            DesarolloToolStripMenuItem.Visible = False
            SGMToolStripMenuItem1.Visible = False

        End If

        'Agentes Comerciales
        If VarAcceso = "7" Then

            ' Level 7 also loses the search box and most status-bar counters. Labels 4, 5 and 7 to
            ' 10 and the two EDUCA labels are shown again by the block that runs for every user
            ' after the role checks.
            TextBoxBusMenu.Visible = False
            ComercialToolStripMenuItem.Visible = False
            RestauraciónToolStripMenuItem.Visible = False
            InformacionToolStripMenuItem.Visible = False
            AgendaToolStripMenuItem.Visible = True
            VariosToolStripMenuItem.Visible = False
            AdministraciónToolStripMenuItem.Visible = False
            OutsourcingToolStripMenuItem.Visible = False
            DesarolloToolStripMenuItem.Visible = False
            SGMToolStripMenuItem1.Visible = Me.Visible
            ControlPorTrabajadoresToolStripMenuItem1.Visible = True

            ToolStripStatusLabel4.Visible = False
            ToolStripStatusLabel5.Visible = False
            ToolStripStatusLabel7.Visible = False
            ToolStripStatusLabel8.Visible = False
            ToolStripStatusLabel9.Visible = False
            ToolStripStatusLabel10.Visible = False
            ToolStripStatusLabel11.Visible = False
            ToolStripStatusLabel12.Visible = False

            AltaClientesToolStripMenuItem.Visible = False
            ControlUsuariosSGMEmpresasToolStripMenuItem.Visible = False
            ControlUsuariosToolStripMenuItem.Visible = False

            GestiónPartesGSHToolStripMenuItem.Visible = False

            ToolStripStatusLabel15.Visible = False
            ToolStripStatusLabel16.Visible = False
            ToolStripStatusLabel17.Visible = False
            ToolStripStatusLabel18.Visible = False
            PeticionesUsuarioToolStripMenuItem.Visible = True

            ToolStripStatusLabel30.Visible = False
            CantNotasDpto.Visible = False
            ToolStripStatusLabel32.Visible = False

            ToolStripStatusLabel35.Visible = False


            ToolStripStatusLabel29.Visible = False
            ToolStripStatusLabel21.Visible = False
            ToolStripStatusLabel23.Visible = False
            ToolStripStatusLabel24.Visible = False
            ToolStripStatusLabel25.Visible = False
            ToolStripStatusLabel26.Visible = False
            ToolStripStatusLabel27.Visible = False
            ToolStripStatusLabel28.Visible = False
            ToolStripStatusLabel13.Visible = False
            ToolStripStatusLabel2.Visible = False
            ToolStripStatusLabeleduc.Visible = False
            ToolStripStatusLabeledu.Visible = False
        End If

        If VarAcceso = "20" Then

            ' Level 20 hides every top-level menu listed here except Gestión and
            ' ToolStripMenuItem3. It also hides the status counters, with the same exception for
            ' the labels the shared block below shows again.
            ComercialToolStripMenuItem.Visible = False
            RestauraciónToolStripMenuItem.Visible = False
            InformacionToolStripMenuItem.Visible = False
            AgendaToolStripMenuItem.Visible = False
            VariosToolStripMenuItem.Visible = False
            AdministraciónToolStripMenuItem.Visible = False
            OutsourcingToolStripMenuItem.Visible = False
            DesarolloToolStripMenuItem.Visible = False
            SGMToolStripMenuItem1.Visible = False

            ToolStripStatusLabel4.Visible = False
            ToolStripStatusLabel5.Visible = False
            ToolStripStatusLabel7.Visible = False
            ToolStripStatusLabel8.Visible = False
            ToolStripStatusLabel9.Visible = False
            ToolStripStatusLabel10.Visible = False
            ToolStripStatusLabel11.Visible = False
            ToolStripStatusLabel12.Visible = False
            ToolStripStatusLabel13.Visible = False
            ToolStripStatusLabel2.Visible = False
            ToolStripStatusLabel15.Visible = False
            ToolStripStatusLabel16.Visible = False
            ToolStripStatusLabel17.Visible = False
            ToolStripStatusLabel18.Visible = False
            GestiónToolStripMenuItem.Visible = True

            ToolStripStatusLabel30.Visible = False
            CantNotasDpto.Visible = False
            OutsourcingToolStripMenuItem.Visible = False
            ToolStripStatusLabel32.Visible = False

            ToolStripStatusLabel35.Visible = False


            ToolStripStatusLabel29.Visible = False
            ToolStripStatusLabel21.Visible = False
            ToolStripStatusLabel23.Visible = False
            ToolStripStatusLabel24.Visible = False
            ToolStripStatusLabel25.Visible = False
            ToolStripStatusLabel26.Visible = False
            ToolStripStatusLabel27.Visible = False
            ToolStripStatusLabel28.Visible = False
            ToolStripStatusLabel6.Visible = False
            ToolStripStatusLabel3.Visible = False

            ToolStripMenuItem3.Visible = True
        End If

        ' Timer6 is started only for employee 65; no other user starts it here.
        If IDEmpleado = "65" Then
            Timer6.Start()

        End If


        ' This block runs for every user after all the role blocks. These labels therefore end up
        ' visible even where a role block hid them.
        ToolStripStatusLabel4.Visible = True
        ToolStripStatusLabel5.Visible = True
        ToolStripStatusLabel7.Visible = True
        ToolStripStatusLabel8.Visible = True
        ToolStripStatusLabel9.Visible = True
        ToolStripStatusLabel10.Visible = True
        ToolStripStatusLabel34.Visible = True
        nhTool.Visible = True
        nhTool1.Visible = True
        ppTool.Visible = True
        ppTool1.Visible = True
        adTool.Visible = True
        adTool1.Visible = True
        ToolStripStatushoreca.Visible = True
        ToolStripStatusLabeleduc.Visible = True
        ToolStripStatusLabeledu.Visible = True
        ToolStripStatusLabel37.Visible = True
        Timer1.Start()
        Timer2.Start()
        Timer3.Start()
        Timer4.Start()

        ' The four counts below share cn1, which stays open until the Close after them. Timer1 to
        ' Timer4 run each count again on its own connection (MDIMenu.AbrirEnPanel.vb).
        Dim cn1 = New SqlConnection(CadenaConexionPrivavia)
        ' The connection must be open before the first count, because each Fill below runs on cn1
        ' as it is. SqlDataAdapter.Fill leaves an already open connection open, so all four
        ' methods reuse it.
        cn1.Open()
        ContarPeticiones(cn1)
        ContarComerciales(cn1)
        ContarNotasYTareas(cn1)
        ContarRatios(cn1)

        ' Close is reached only when all four counts finish; an exception in any of them leaves
        ' Load before this line.
        cn1.Close()

        ToolStripStatusLabel1.Text = VERSIONsgt


        ' The agenda opens automatically for everyone except access level 20 and employee 18.
        If VarAcceso <> "20" And IDEmpleado <> "18" Then
            'CREAR BOTON ARRIBA FORM AGENDA

            Dim FormAgenda As New AgendaV2
            ' VerFormAbierto is checked by form name. If an AgendaV2 is already open, only a
            ' message is shown and the new instance is never added to the panel.
            Dim verificaexistenciaAGENDA As Boolean = VerFormAbierto("AgendaV2")
            If verificaexistenciaAGENDA Then
                MsgBox("Ya esta abierto este formulario", MsgBoxStyle.Information)
            Else
                Me.Cursor = Cursors.WaitCursor

                ' TopLevel must be False before the form can be added to PanelContenedor's
                ' Controls. With Dock Fill and no border, the form fills the panel like an
                ' embedded page.
                FormAgenda.TopLevel = False
                FormAgenda.Dock = DockStyle.Fill
                FormAgenda.FormBorderStyle = FormBorderStyle.None
                FormAgenda.TopMost = True
                PanelContenedor.Controls.Add(FormAgenda)
                FormAgenda.Show()
                FormAgenda.BringToFront()

                'CREAR BOTON
                NomForm = AgendaV2.Text
                ' NomForm is read from the default AgendaV2 instance rather than from FormAgenda.
                ' The button's Name is the form's type name, and it is docked left in
                ' FlowLayoutbotones.
                BotonArriba = New Button With {
                            .AutoSize = True,
                            .Text = NomForm,
                            .Name = "AgendaV2",
                            .Parent = FlowLayoutbotones,
                            .Dock = DockStyle.Left
                            }

                menuboton = New ContextMenuStrip
                menuboton.Items.Add("Cerrar formulario")
                BotonArriba.ContextMenuStrip = menuboton
                menuboton.Name = FormAgenda.Name
                FlowLayoutbotones.Controls.Add(BotonArriba)
                ' Both handlers are attached to the ContextMenuStrip's own Click, not to its
                ' single item. Any click on the strip first closes FormAgenda and then runs
                ' cierrame, in the order the handlers were added. cierrame receives menuboton as
                ' sender, whose Name was set to FormAgenda's Name.
                AddHandler menuboton.Click, Sub(s, ev) FormAgenda.Close()
                ' A left click on the button only brings the embedded agenda to the front; it
                ' never opens a new one.
                AddHandler BotonArriba.Click, Sub(s, ev) FormAgenda.BringToFront()
                AddHandler menuboton.Click, AddressOf cierrame
                ' The cursor is restored only in this branch, which is the only branch that set
                ' the wait cursor.
                Me.Cursor = Cursors.Default
            End If
        End If

    End Sub

    ''' <summary>
    ''' Requests of the status bar: ET, OU, AL, RI, HO, Mod, Can and Ant.
    ''' </summary>
    Private Sub ContarPeticiones(cn1 As SqlConnection)
        Dim fecha1 As Date
        ' Today's date without the time, sent as a date, so neither the machine's culture nor the
        ' server's date order changes what FECHAINICIO is compared with.
        fecha1 = Date.Today

        ' Counts rows for empresa 1 that start exactly today, have no CPD, are confirmed, are not
        ' in state C or F and are not one of the three excluded contract types. The OR ESTADO IS
        ' NULL is needed because NULL <> 'C' is unknown in SQL and would drop rows that have no
        ' state. The TIPOCONTRATO tests have no such branch, so rows with a null contract type are
        ' never counted.
        Dim cd1 = New SqlCommand("select  COUNT(id) as cantidad from Restauracion
            where FECHAINICIO = @fecha and CPD is null AND ((   ESTADO <> 'C' and ESTADO <> 'F') OR ESTADO IS NULL ) AND CONFIRMADO = 'S' and empresa = '1'
            and ((TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN' and TIPOCONTRATO <> 'PPNS'))", cn1)
        cd1.Parameters.AddWithValue("@fecha", fecha1)
        Dim da111 = New SqlDataAdapter(cd1)

        Dim dt222 As New DataTable

        da111.Fill(dt222)
        ' COUNT without GROUP BY always returns exactly one row, so Rows(0) exists even when
        ' nothing matches and the label then shows 0.
        ToolStripStatusLabel5.Text = Convert.ToString(dt222.Rows(0)("cantidad"))

        ' Unlike the empresa 1 count, this query and the next three use >= so that future starts
        ' count too, and they also exclude state P. Only the empresa value and the target label
        ' differ: 3 goes to nhTool1, 5 to ppTool1, 6 to adTool1 and 9 to ToolStripStatushoreca.
        Dim cd2 = New SqlCommand("select  COUNT(id) as cantidad from Restauracion
            where FECHAINICIO >= @fecha and CPD is null AND (ESTADO NOT IN ('C', 'F','P') OR ESTADO IS NULL) AND CONFIRMADO = 'S' and 
            (empresa = '3') and ((TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN' and TIPOCONTRATO <> 'PPNS'))", cn1)
        cd2.Parameters.AddWithValue("@fecha", fecha1)
        Dim da1 = New SqlDataAdapter(cd2)

        Dim dt As New DataTable

        da1.Fill(dt)
        nhTool1.Text = Convert.ToString(dt.Rows(0)("cantidad"))

        Dim cd23 = New SqlCommand("select  COUNT(id) as cantidad from Restauracion
            where FECHAINICIO >= @fecha and CPD is null AND (ESTADO NOT IN ('C', 'F','P') OR ESTADO IS NULL) AND CONFIRMADO = 'S' and 
            (empresa = '5') and ((TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN' and TIPOCONTRATO <> 'PPNS'))", cn1)
        cd23.Parameters.AddWithValue("@fecha", fecha1)
        Dim da23 = New SqlDataAdapter(cd23)

        Dim dt23 As New DataTable

        da23.Fill(dt23)
        ' The result for empresa 5 goes to ppTool1, the label paired with ppTool, which the shared
        ' block in Load makes visible.
        ppTool1.Text = Convert.ToString(dt23.Rows(0)("cantidad"))

        Dim cd22 = New SqlCommand("select  COUNT(id) as cantidad from Restauracion
            where FECHAINICIO >= @fecha and CPD is null AND (ESTADO NOT IN ('C', 'F','P') OR ESTADO IS NULL) AND CONFIRMADO = 'S' and 
            (empresa = '6') and ((TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN' and TIPOCONTRATO <> 'PPNS'))", cn1)
        cd22.Parameters.AddWithValue("@fecha", fecha1)
        Dim da22 = New SqlDataAdapter(cd22)

        Dim dt22 As New DataTable

        da22.Fill(dt22)
        ' The result for empresa 6 goes to adTool1.
        adTool1.Text = Convert.ToString(dt22.Rows(0)("cantidad"))

        Dim cd25 = New SqlCommand("select  COUNT(id) as cantidad from Restauracion
            where FECHAINICIO >= @fecha and CPD is null AND (ESTADO NOT IN ('C', 'F','P') OR ESTADO IS NULL) AND CONFIRMADO = 'S' and 
            (empresa = '9') and ((TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN' and TIPOCONTRATO <> 'PPNS'))", cn1)
        cd25.Parameters.AddWithValue("@fecha", fecha1)
        Dim da25 = New SqlDataAdapter(cd25)

        Dim dt25 As New DataTable

        da25.Fill(dt25)
        ToolStripStatushoreca.Text = Convert.ToString(dt25.Rows(0)("cantidad"))


        ' This query has no empresa filter. It counts today's confirmed starts with modi = 'P'
        ' across all companies, excluding states C, F and P.
        Dim cd3 = New SqlCommand("select  COUNT(id) as cantidad from Restauracion
            where FECHAINICIO = @fecha and modi = 'P' AND (ESTADO NOT IN ('C', 'F','P') OR ESTADO IS NULL) AND CONFIRMADO = 'S'  
            and ((TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN' and TIPOCONTRATO <> 'PPNS'))", cn1)
        cd3.Parameters.AddWithValue("@fecha", fecha1)
        Dim da2 = New SqlDataAdapter(cd3)

        Dim dt2 As New DataTable

        da2.Fill(dt2)

        ToolStripStatusLabel8.Text = Convert.ToString(dt2.Rows(0)("cantidad"))

        ' This count and the next one are the only ones that select state P rather than exclude
        ' it. This one covers starts exactly today.
        Dim cd31 = New SqlCommand("select  COUNT(id) as cantidad from Restauracion
            where FECHAINICIO = @fecha AND (ESTADO = 'P' ) AND CONFIRMADO = 'S'  and ((TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN' and TIPOCONTRATO <> 'PPNS'))", cn1)
        cd31.Parameters.AddWithValue("@fecha", fecha1)
        Dim da21 = New SqlDataAdapter(cd31)

        Dim dt21 As New DataTable

        da21.Fill(dt21)
        ToolStripStatusLabel10.Text = Convert.ToString(dt21.Rows(0)("cantidad"))

        ' This query applies the same state P filter to starts before today, bounded below by a
        ' fixed literal date so that older rows are left out.
        Dim cd32 = New SqlCommand("select  COUNT(id) as cantidad from Restauracion
            where (FECHAINICIO < @fecha and FECHAINICIO > '1/1/2020') and (ESTADO = 'P' ) AND CONFIRMADO = 'S'  
            and ((TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN' and TIPOCONTRATO <> 'PPNS'))", cn1)
        cd32.Parameters.AddWithValue("@fecha", fecha1)
        Dim da12 = New SqlDataAdapter(cd32)

        Dim dt12 As New DataTable

        da12.Fill(dt12)
        ToolStripStatusLabel12.Text = Convert.ToString(dt12.Rows(0)("cantidad"))
    End Sub

    ''' <summary>
    ''' Pending client requests (Pet. Cli) and hotel users waiting for acceptance (Usuario).
    ''' </summary>
    Private Sub ContarComerciales(cn1 As SqlConnection)
        '*********COMERCIALES    

        Dim cd10 = New SqlCommand("SELECT COUNT(*) as cantidad FROM PETICIONESCLIENTES WHERE  PCCOMPLETADA = 'N' and PCVALIDADO = 'S'", cn1)
        ' Counts validated client requests that are not yet completed. Rows where either flag is
        ' null match neither test and are not counted.
        Dim da10 = New SqlDataAdapter(cd10)

        Dim dt10 As New DataTable
        da10.Fill(dt10)

        ToolStripStatusLabel16.Text = Convert.ToString(dt10.Rows(0)("cantidad"))

        ' Only rows with ACEPTADA exactly 'N' are counted; a null ACEPTADA is not.
        Dim cd11 = New SqlCommand("select  COUNT(*) as cantidad from ACCESOHOTELES where ACEPTADA = 'N'", cn1)
        Dim da11 = New SqlDataAdapter(cd11)

        Dim dt11 As New DataTable
        da11.Fill(dt11)
        ToolStripStatusLabel18.Text = Convert.ToString(dt11.Rows(0)("cantidad"))
    End Sub

    ''' <summary>
    ''' The department's open notes and the agenda's pending tasks.
    ''' </summary>
    Private Sub ContarNotasYTareas(cn1 As SqlConnection)
        ' The department id is trimmed first, so trailing spaces in VarIDDPTOUsuario do not stop
        ' rows from matching.
        Dim cd12 = New SqlCommand("select  COUNT(*) as cantidad from NOTASDPTO where DESCARTADA = 'N' AND DEPARTAMENTO = @dpto", cn1)
        cd12.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))
        Dim da12p = New SqlDataAdapter(cd12)
        Dim dt12p As New DataTable
        da12p.Fill(dt12p)
        CantNotasDpto.Text = Convert.ToString(dt12p.Rows(0)("cantidad"))

        ' A task counts when its recipient name equals the department, or when the employee in
        ' AG2IDEMPLEADO belongs to that department. Only states 0 and 1 are counted. The scalar
        ' subquery must return at most one row per task, which holds only while EMPLEADO.id is
        ' unique.
        Dim cd13 = New SqlCommand("select  COUNT(*) as cantidad from agenda2 ag
            inner join AG2PARAQUIEN on AG2IDPARAQUIEN = AG2PID
            WHERE (AG2PNOMBRE = @dpto
            or (SELECT DPTO FROM EMPLEADO WHERE ag.AG2IDEMPLEADO = id ) = @dpto)  and ( AG2ESTADO = 0 or AG2ESTADO = 1)", cn1)
        cd13.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))
        Dim da13 = New SqlDataAdapter(cd13)

        Dim dt13 As New DataTable
        da13.Fill(dt13)
        ToolStripStatusLabel2.Text = Convert.ToString(dt13.Rows(0)("cantidad"))
    End Sub

    ''' <summary>
    ''' EDUCA courses without contract, ratio warnings (Timer5 blinks while there are some) and unread chat messages.
    ''' </summary>
    Private Sub ContarRatios(cn1 As SqlConnection)
        ' The count is distinct on DCID because the join to asignaciones can repeat a course once
        ' per assignment. Only empresa 4 requests with no matching contraxref row are counted.
        ' GETDATE() carries the server's time of day, so a course that started earlier today is no
        ' longer counted.
        Dim cd30 = New SqlCommand("select count(distinct DCID) as Cantidad from DETALLECURSOS
        inner join no3001.dbo.peticion on ptccodigo = DCEIDPETICION inner join no3001.dbo.asignaciones on asgpeticion = ptccodigo
        where ptcempresa = 4 and ptccodigo not in (select cxpeticion from no3001.dbo.contraxref where ptccodigo = cxpeticion and DCEIDPETICION > 1 and ptccliente is not null   )
        and ptcfechaini >= GETDATE()", cn1)
        Dim da30 = New SqlDataAdapter(cd30)
        Dim dt30 As New DataTable
        da30.Fill(dt30)
        ToolStripStatusLabeleduc.Text = Convert.ToString(dt30.Rows(0)("cantidad"))

        ' Users other than level 10 see only the ratio warnings of the company mapped from their
        ' department. For example, " PisosNH " is trimmed to PisosNH and counts only empresa '6'
        ' rows. A department outside the three listed uses '77'.
        If VarAcceso <> "10" Then
            Dim empresaAviso As Object
            Select Case VarIDDPTOUsuario.Trim()
                Case "PisosPP"
                    empresaAviso = "3"
                Case "PisosNH"
                    empresaAviso = "6"
                Case "PisosETT"
                    empresaAviso = "1"
                Case Else
                    empresaAviso = "77"
            End Select
            Dim cd14 = New SqlCommand("select  COUNT(*) as cantidad from restauracion 
            where OBSERVARATIO1 is not null and OBSERVARATIO2 is null and FECHAINICIO >= '1/3/2024' and empresa = '" & empresaAviso & "'", cn1)
            Dim da14 = New SqlDataAdapter(cd14)
            Dim dt14 As New DataTable
            da14.Fill(dt14)
            Dim avisosRatio As Integer = Convert.ToInt32(dt14.Rows(0)("cantidad"))

            ' Timer5 runs only while warnings exist: a count above 0 starts it and a count of 0
            ' stops it.
            If avisosRatio > 0 Then

                Timer5.Start()

            Else
                Timer5.Stop()
            End If

            ' The Integer is converted to text implicitly when it is assigned to Text.
            ToolStripStatusLabel20.Text = avisosRatio


        Else
            ' Level 10 counts warnings of every company and leaves Timer5 exactly as it was.
            Dim cd14 = New SqlCommand("select  COUNT(*) as cantidad from restauracion 
            where OBSERVARATIO1 is not null and OBSERVARATIO2 is null and FECHAINICIO >= '1/3/2024' ", cn1)
            Dim da14 = New SqlDataAdapter(cd14)
            Dim dt14 As New DataTable
            da14.Fill(dt14)
            Dim avisosRatio As Integer = Convert.ToInt32(dt14.Rows(0)("cantidad"))
            ToolStripStatusLabel20.Text = avisosRatio
        End If

        ' This query reads the separate PrivaviaChat database through the same connection. msvisto
        ' = 0 already excludes nulls, so count(msvisto) equals the number of unread messages sent
        ' to the current employee.
        Dim cd15 = New SqlCommand("SELECT  count(msvisto) as visto FROM [PrivaviaChat].[dbo].[MENSAJES]
                        where (MSUSUARIORECEPTOR = @idEmpleado) and msvisto = 0", cn1)
        cd15.Parameters.AddWithValue("@idEmpleado", IDEmpleado)
        Dim da15 = New SqlDataAdapter(cd15)
        Dim dt15 As New DataTable
        da15.Fill(dt15)
        ' The column is aliased visto, so it is read by that name rather than by cantidad as in
        ' the other counts.
        Dim mensajesSinLeer As Integer = Convert.ToInt32(dt15.Rows(0)("visto"))

        If mensajesSinLeer > 0 Then
        End If
    End Sub

End Class
