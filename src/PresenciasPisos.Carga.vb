' Fills the form on load for the request whose id is copied from ResIDVPP into ResID, using one
' open SQL connection for every query. It first reads the request's contract and worker and stops
' early if the request row is missing. It then binds the request's PISOS lines to
' DataGridView2PREP and works out the company, client and subclient codes, which in some cases are
' rewritten from the zona field and from fixed code mappings. Those codes, together with
' valorCentro and the first ten characters of Resfechaini, drive the later lookups of the ratio,
' the totals, the active service lines for ComboBox5PREP and ComboBox2PREP, and the priced units
' for DataGridView3PREP. Results are left in shared fields such as VarRatio, VarLinea,
' varlinea1000 and VarContraServ as well as in the labels.
Partial Public Class PresenciasPisos
    Inherits Form

    Private Sub PresenciasPisos_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ResID = ResIDVPP
        ComboBox1PREP.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBox5PREP.DropDownStyle = ComboBoxStyle.DropDownList
        ' The first ten characters of Resfechaini are kept in Label18, and that label's text is
        ' later passed as @fecha to every date-filtered service-line query.
        Label18.Text = Mid(Resfechaini, 1, 10)

        ' celda is only named and sized here. Only celda2, the delete column, is inserted into a
        ' grid by this method.
        celda.Name = "Sel"
        celda.HeaderText = "Añadir"
        celda.Width = 42


        celda2.Name = "Des"
        celda2.HeaderText = "Eliminar"
        celda2.Width = 50

        ' Every query below shares this connection. An early Exit Sub still disposes it through
        ' Using.
        Using cn As New SqlClient.SqlConnection(CadenaConexionPrivavia) ' Coneccion de la variable cn con la cadena de arriba en connection String
        cn.Open()

        ' The button is hidden only when the request is flagged conciliado ("S") and the user's
        ' access level, name and employee id all fall outside the listed exceptions. Any single
        ' match keeps it visible.
        If VarConciliadoVPP = "S" And VarAcceso <> "10" And VarAcceso <> "13" And VarAcceso <> "80" And Trim(NOMBREACCESO) <> "Marcos" And VarAcceso <> "13" And IDEmpleado <> "5" And IDEmpleado <> "292" Then
            PictureBox4PREP.Enabled = False
            PictureBox4PREP.Visible = False
        Else
            PictureBox4PREP.Enabled = True
            PictureBox4PREP.Visible = True
        End If

        Me.Cursor = Cursors.Default

        Dim cmd As SqlClient.SqlCommand
        Dim dts As System.Data.DataTable
        Dim da As SqlClient.SqlDataAdapter

        Dim sSQL As String

        ' Reads the contract and worker for the request. When no row exists, the user gets a
        ' message and the method returns before any grid or label is filled.
        sSQL = "Select contrato,idtrabajador From PRIVAVIA.DBO.RESTAURACION Where id =  @id"
        cmd = New SqlClient.SqlCommand(sSQL, cn)
        cmd.Parameters.AddWithValue("@id", Trim(ResID))
        da = New SqlClient.SqlDataAdapter(cmd)
        dts = New DataTable
        da.Fill(dts)

        ' The value is cleared before the lookup, so a contract from a previously loaded request
        ' cannot survive a failed read.
        ContratoBus = ""

        If dts.Rows.Count > 0 Then
            ContratoBus = Convert.ToString(dts.Rows(0).Item("contrato"))
            IDTrabajadorBus = Convert.ToString(dts.Rows(0).Item("idtrabajador"))
        Else
            MsgBox("No se ha encontrado el contrato", MsgBoxStyle.Critical)
            Exit Sub
        End If

        Dim psSQL As String
        ' Lists the request's PISOS lines that are not in state F or C (or that have no state),
        ' with the unit name from valuni. The rate row from ucentr is left-joined on client,
        ' company, centre, category and subclient, and only open rates (null utffinal) count.
        ' Grouping lets MAX pick the highest utporindemn as ratio for each line.
        psSQL = "Select distinct vunombre, pisos.HABITACIONES, horaspisos,habitacion,pisos.OBSERVACIONES, idpeticion, idpisos, max(utporindemn) as ratio,utporinc,pisos.IDLABOR as Labor

                    From PRIVAVIA.DBO.PISOS INNER Join no3001.dbo.valuni ON pisos.IDLABOR = valuni.vucodigo left join
		            PRIVAVIA.DBO.RESTAURACION  on PRIVAVIA.DBO.PISOS.IDPETICION = PRIVAVIA.DBO.RESTAURACION.ID
		            left join [no3001].[dbo].[ucentr] on utcliente = IDCLIENTE and pisos.IDLABOR = utunitario and utempresa = RESTAURACION.EMPRESA
                    and [utffinal] is null and utcentro = centro  and utcategoria = IDCATEGORIA and utcencli = RESTAURACION.IDSUBCLIENTE
		            Where idpeticion =  @id  AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) 
                    group by vunombre, pisos.HABITACIONES, horaspisos,habitacion,pisos.OBSERVACIONES, idpeticion, idpisos,utporinc,pisos.IDLABOR 
                    order by vunombre"


        Dim cmr As SqlClient.SqlCommand

        cmr = New SqlClient.SqlCommand(psSQL, cn)
        cmr.Parameters.AddWithValue("@id", Trim(ResID))
        Dim dar As SqlClient.SqlDataAdapter
        Dim dtr As System.Data.DataTable

        dar = New SqlClient.SqlDataAdapter(cmr)
        dtr = New DataTable
        dar.Fill(dtr)
        DataGridView2PREP.DataSource = dtr


        ' primer makes sure the delete column is inserted only once. After the insert every bound
        ' column moves right by one, so index 1 is vunombre, 2–5 are HABITACIONES, horaspisos,
        ' habitacion and OBSERVACIONES, and 6–10 are the id, ratio, rate and labor columns hidden
        ' below.
        If primer = 0 Then
            DataGridView2PREP.Columns.Insert(0, celda2)
            primer = 1
        End If


        DataGridView2PREP.Columns(1).HeaderText = "Trabajo"
        DataGridView2PREP.Columns(1).Width = 200

        DataGridView2PREP.Columns(2).HeaderText = "Hbta"
        DataGridView2PREP.Columns(2).Width = 40

        DataGridView2PREP.Columns(3).HeaderText = "Horas"
        DataGridView2PREP.Columns(3).Width = 50

        DataGridView2PREP.Columns(4).HeaderText = "Habit"
        DataGridView2PREP.Columns(4).Width = 50

        DataGridView2PREP.Columns(5).HeaderText = "Observaciones"
        DataGridView2PREP.Columns(5).Width = 190

        DataGridView2PREP.Columns(6).Visible = False
        DataGridView2PREP.Columns(7).Visible = False
        DataGridView2PREP.Columns(8).Visible = False
        DataGridView2PREP.Columns(9).Visible = False
        DataGridView2PREP.Columns(10).Visible = False

        Dim style As New DataGridViewCellStyle()
        style.Font = New Font("Courier", 6.5, FontStyle.Regular)

        Me.DataGridView2PREP.Columns(1).DefaultCellStyle = style

        Me.DataGridView2PREP.Columns.Item(0).HeaderCell.Style.BackColor = Color.Orange
        Me.DataGridView2PREP.Columns.Item(1).HeaderCell.Style.BackColor = Color.Orange
        Me.DataGridView2PREP.Columns.Item(2).HeaderCell.Style.BackColor = Color.Orange
        Me.DataGridView2PREP.Columns.Item(3).HeaderCell.Style.BackColor = Color.Orange
        Me.DataGridView2PREP.Columns.Item(4).HeaderCell.Style.BackColor = Color.Orange
        Me.DataGridView2PREP.Columns.Item(5).HeaderCell.Style.BackColor = Color.Orange

        Dim MyRow As DataGridViewRow

        ' A cell holding "0" in HABITACIONES or horaspisos gets a white font. The horaspisos check
        ' is nested, so it runs only when HABITACIONES is not null.
        For Each MyRow In DataGridView2PREP.Rows

            If Not MyRow.Cells().Item("HABITACIONES").Value Is DBNull.Value Then
                If MyRow.Cells().Item("HABITACIONES").Value = "0" Then
                    MyRow.Cells().Item("HABITACIONES").Style.ForeColor = Color.White
                End If

                If Not MyRow.Cells().Item("horaspisos").Value Is DBNull.Value Then
                    If MyRow.Cells().Item("horaspisos").Value = "0" Then
                        MyRow.Cells().Item("horaspisos").Style.ForeColor = Color.White
                    End If
                End If
            End If
        Next

        Dim cmsd As SqlClient.SqlCommand
        Dim dtsd As System.Data.DataTable

        ' Reads the request header again for dates, client, subclient, company, names, category
        ' and zona. Rows(0) is read without a count check because the first lookup on the same id
        ' already returned when no row existed.
        cmsd = New SqlClient.SqlCommand("Select FECHAINICIO, fechafin,idcliente,idsubcliente, cliente, trabajador,zona,idcategoria,zona2,empresa
                                    FROM RESTAURACION WHERE id = @id   
                                    order by FECHAINICIO ", cn)
        cmsd.Parameters.AddWithValue("@id", Trim(ResID))
        Dim dasd As SqlClient.SqlDataAdapter
        dasd = New SqlClient.SqlDataAdapter(cmsd)
        dtsd = New DataTable
        dasd.Fill(dtsd)


        fechi2 = Convert.ToString(dtsd.Rows(0).Item("fechainicio"))
        fechs2 = Convert.ToString(dtsd.Rows(0).Item("fechafin"))

        idcliente = Convert.ToString(dtsd.Rows(0).Item("idcliente"))
        residsubcliente = Convert.ToString(dtsd.Rows(0).Item("idsubcliente"))
        ' cliente, subcliente and empresa keep the values as stored on the request, even after
        ' idcliente and residsubcliente are rewritten below. The 520 checks depend on this.
        Dim cliente As String = Convert.ToString(dtsd.Rows(0).Item("idcliente"))
        Dim subcliente As String = Convert.ToString(dtsd.Rows(0).Item("idsubcliente"))
        Dim empresa As String = Convert.ToString(dtsd.Rows(0).Item("empresa"))

        Label14PREP.Text = Trim(Convert.ToString(dtsd.Rows(0).Item("cliente")))
        Label10PREP.Text = Trim(Convert.ToString(dtsd.Rows(0).Item("trabajador")))
        LaCat = Trim(Convert.ToString(dtsd.Rows(0).Item("idcategoria")))


        Dim zona As String
        Dim zona2 As String

        zona = ""
        zona2 = ""
        ' With company "1" the real codes come from zona: its first character becomes the company
        ' and characters two to four become the client. For example, zona "3160…" gives
        ' valorEmpresa "3" and idcliente "160", after which the 160 mapping turns subclient 62
        ' into 3.
        If valorEmpresa = "1" Then

            valorEmpresa = Mid(Convert.ToString(dtsd.Rows(0).Item("zona")), 1, 1)
            idcliente = Mid(Convert.ToString(dtsd.Rows(0).Item("zona")), 2, 3)

            If idcliente = "134" Or idcliente = "130" Or idcliente = "170" Then
                residsubcliente = "2"
            End If
            If idcliente = "160" And valorEmpresa = "3" Then
                If residsubcliente = "62" Then
                    residsubcliente = "3"
                End If
                If residsubcliente = "63" Then
                    residsubcliente = "2"
                End If
                If residsubcliente = "64" Then
                    residsubcliente = "1"
                End If
                If residsubcliente = "65" Then
                    residsubcliente = "4"
                End If
            End If

            ' For request client 520 with company 1, subclients 116 and 118 both become subclient
            ' 3. The GoTo then skips the general override and the cencli lookup that follow.
            If cliente = "520" And empresa = "1" Then
                If subcliente = "116" Then
                    residsubcliente = "3"
                    GoTo cyway
                End If
            End If

            If cliente = "520" And empresa = "1" Then
                If subcliente = "118" Then
                    residsubcliente = "3"
                    GoTo cyway
                End If
            End If
            ' And binds tighter than Or here. The condition is true for company 6, 5 or 9 whatever
            ' the client is, and for company 3 only when the client is not 134, 130, 160 or 170.
            ' In every true case the subclient is reset to "1".
            If idcliente <> "134" And idcliente <> "130" And idcliente <> "160" And idcliente <> "170" And valorEmpresa = "3" Or valorEmpresa = "6" Or valorEmpresa = "5" Or valorEmpresa = "9" Then
                residsubcliente = "1"
            End If

            ' For companies 6, 5 and 9 the subclient comes from cencli. Its cclfax text holds
            ' company (characters 1–3), centre (4–5), client (6–9) and subclient (10–12), and
            ' TRY_CAST makes the query keep only rows where these parts match the service line
            ' numerically. When nothing matches, residsubcliente stays "1".
            If valorEmpresa = "6" Or valorEmpresa = "5" Or valorEmpresa = "9" Then

                Dim sqlvr As String
                sqlvr = "SELECT distinct sliempresa,slicentro,slicliente,cclcentrocliente, cclnombre
                ,SUBSTRING(cclfax, 1, 3)
                ,SUBSTRING(cclfax, 4, 2) 
                ,SUBSTRING(cclfax, 6, 4)   
                ,SUBSTRING(cclfax, 10, 3)
                FROM [no3001].[dbo].[servlineas]
                left join [no3001].[dbo].cencli on sliempresa = cclempresa and cclcentro = slicentro
                and cclcodigo = slicliente and slicencli = cclcentrocliente
                WHERE 
                TRY_CAST(SUBSTRING(cclfax, 1, 3)  AS INT) = sliempresa
                AND TRY_CAST(SUBSTRING(cclfax, 4, 2)  AS INT) = slicentro
                AND TRY_CAST(SUBSTRING(cclfax, 6, 4)  AS INT) = slicliente
                AND TRY_CAST(SUBSTRING(cclfax, 10, 3) AS INT) = slicencli
                and sliempresa = @empresa AND slicentro = @centro AND slicliente = @cliente AND (slilinea < '1000')"
                Dim cmdvr As SqlClient.SqlCommand
                cmdvr = New SqlClient.SqlCommand(sqlvr, cn)
                ' If(x, "") sends an empty string in place of Nothing, so the parameter always has
                ' a value.
                cmdvr.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
                cmdvr.Parameters.AddWithValue("@centro", If(valorCentro, ""))
                cmdvr.Parameters.AddWithValue("@cliente", idcliente)
                Dim dargr As SqlClient.SqlDataAdapter
                Dim dtgrr As System.Data.DataTable

                dargr = New SqlClient.SqlDataAdapter(cmdvr)
                dtgrr = New DataTable
                dargr.Fill(dtgrr)
                If dtgrr.Rows.Count > 0 Then
                    residsubcliente = Convert.ToString(dtgrr.Rows(0).Item("cclcentrocliente"))
                End If

            End If


        End If

cyway:
        Dim cmdr As SqlClient.SqlCommand
        Dim dtratio As System.Data.DataTable

        ' Takes the highest indemnity ratio of unit 705 for the resolved company, centre, client
        ' and subclient. MAX without GROUP BY still returns a single row, with NULL when nothing
        ' matches. For that reason the NULL test below is what triggers the default of 8.
        cmdr = New SqlClient.SqlCommand("SELECT distinct max([utporindemn]) as ratio
			FROM no3001.dbo.ucentr INNER JOIN no3001.dbo.valuni ON ucentr.utunitario = valuni.vucodigo
            WHERE (ucentr.utempresa = @empresa) AND 
            utCENTRO = @centro and utcliente = @cliente 
            and [utcencli] = @subcliente and utunitario = '705'", cn)
        cmdr.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
        cmdr.Parameters.AddWithValue("@centro", If(valorCentro, ""))
        cmdr.Parameters.AddWithValue("@cliente", idcliente)
        cmdr.Parameters.AddWithValue("@subcliente", residsubcliente)

        Dim daratio As SqlClient.SqlDataAdapter
        daratio = New SqlClient.SqlDataAdapter(cmdr)
        dtratio = New DataTable
        daratio.Fill(dtratio)

        If dtratio.Rows.Count = 0 Or dtratio.Rows(0).Item("RATIO") Is DBNull.Value Then
            Label5PREP.Text = "8"
            VarRatio = "8"
        Else
            Label5PREP.Text = Convert.ToString(dtratio.Rows(0).Item("RATIO"))
            VarRatio = Convert.ToString(dtratio.Rows(0).Item("ratio"))
        End If


        Label17PREP.Text = Convert.ToInt16(HorasDia)

        Dim cms As SqlClient.SqlCommand
        Dim dts2 As System.Data.DataTable

        ' SUM without GROUP BY always returns one row. When the request has no PISOS rows every
        ' total is NULL, and the HORASTOTAL test then shows zeros.
        cms = New SqlClient.SqlCommand("Select sum(HABITACIONES) as totalHABITACIONES, sum(horaspisos) as totalhoraspisos
                                    , sum(PESOTOTAL) as PESOTOTAL, sum(HORASTOTAL) as HORASTOTAL
                                    From pisos  Where idpeticion = @id", cn)
        cms.Parameters.AddWithValue("@id", Trim(ResID))

        Dim das As SqlClient.SqlDataAdapter
        das = New SqlClient.SqlDataAdapter(cms)
        dts2 = New DataTable
        das.Fill(dts2)

        Dim TOTALHORAS As String = "0"

        If dts2.Rows.Count > 0 And Not dts2.Rows(0).Item("HORASTOTAL") Is DBNull.Value Then
            Label8PREP.Text = Convert.ToString(dts2.Rows(0).Item("totalHABITACIONES"))
            Label6PREP.Text = Convert.ToString(dts2.Rows(0).Item("totalhoraspisos"))
            Label24PREP.Text = Convert.ToString(dts2.Rows(0).Item("PESOTOTAL"))
            Try
                TOTALHORAS = Convert.ToString(dts2.Rows(0).Item("HORASTOTAL"))
            Catch ex As Exception
                TOTALHORAS = 0
            End Try

        Else
            Label8PREP.Text = "0"
            Label6PREP.Text = "0"
            Label24PREP.Text = "0"
            TOTALHORAS = "0"
        End If

        ' The label shows the raw total. Only s2 below receives the value rounded to a quarter
        ' hour.
        Label12PREP.Text = TOTALHORAS

        Dim hor(2) As String
        Dim decimales As Object
        Dim s2 As Object
        If TOTALHORAS > 0 Then
            Dim ss As String
            ss = TOTALHORAS

            ' The total is split on a comma, the decimal separator its string form uses here.
            ' hor(1) holds the fraction digits, and the Try covers totals that have no fraction
            ' part.
            hor = Split(ss, ",")
            Dim hor1 As String = hor(0)
            Try
                decimales = (hor(1))

            Catch ex As Exception

            End Try

            ' The two-digit fraction is rounded to a quarter: 0–20 become 0, 21–45 become 25,
            ' 46–70 become 50 and 71–91 become 75. For 92–99 the fraction becomes 0 and the hour
            ' goes up by one. For example "7,60" gives "7.50" and "7,95" gives "8.0". 91 ends at
            ' 75 because, after the 71–91 branch sets 75, the next test no longer matches.
            If decimales >= 0 And decimales < 21 Then
                decimales = 0
            End If
            If decimales >= 21 And decimales < 46 Then
                decimales = 25
            End If
            If decimales >= 46 And decimales < 71 Then
                decimales = 50
            End If
            If decimales >= 71 And decimales <= 91 Then
                decimales = 75
            End If
            If decimales >= 91 And decimales <= 99 Then
                decimales = 0
                hor1 = hor1 + 1
            End If
            s2 = hor1 & "." & decimales
        End If


        Dim spsSQL As String

        ' Service lines numbered below 1000 for the resolved codes that are active on the Label18
        ' date. A line is active when it started on or before that date and either has no planned
        ' end or its planned end is on or after the date.
        spsSQL = "SELECT [sliempresa]
      ,[slicentro]
      ,[sliservcontra]
      ,[slilinea]
      ,[slicliente]
      ,[slicencli]
      ,[sliobservaciones]
        FROM [no3001].[dbo].[servlineas]
        where sliempresa = @empresa AND slicentro = @centro AND slicliente = @cliente AND (slilinea < '1000') AND 
        slicencli = @subcliente and ((slifechaini <= @fecha and slifechafinprev is null) or 
        (slifechaini <= @fecha and [slifechafinprev] >= @fecha))"

        Dim cmds2 As SqlClient.SqlCommand
        cmds2 = New SqlClient.SqlCommand(spsSQL, cn)
        cmds2.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
        cmds2.Parameters.AddWithValue("@centro", If(valorCentro, ""))
        cmds2.Parameters.AddWithValue("@cliente", idcliente)
        cmds2.Parameters.AddWithValue("@subcliente", residsubcliente)
        cmds2.Parameters.AddWithValue("@fecha", Label18.Text)

        Dim dts3 As System.Data.DataTable
        Dim das3 As SqlClient.SqlDataAdapter

        dts3 = New DataTable
        das3 = New SqlClient.SqlDataAdapter(cmds2)
        das3.Fill(dts3)

        With ComboBox5PREP
            .DataSource = dts3
            .DisplayMember = "sliobservaciones"
            .ValueMember = "slilinea"
            .Select()

        End With
        ' After binding, the first line is selected, so VarLinea holds that line's number or
        ' Nothing when the list is empty.
        VarLinea = ComboBox5PREP.SelectedValue

        ' Rows(0) throws when no line was found, and the user is then told no associated line
        ' exists.
        Try
            VarContraServ = Convert.ToString(dts3.Rows(0).Item("sliservcontra"))

        Catch ex As Exception
            MsgBox("No se ha encontrado linea asociada, Ponte en contacto con Alberto", MsgBoxStyle.Critical)
        End Try

        Dim spsSQL3 As String

        ' Same active-on-date filter, but for lines numbered 1000 to 1100. When such a line
        ' exists, its combo and button are enabled and the second grid is built from it.
        spsSQL3 = "SELECT [sliempresa]
      ,[slicentro]
      ,[sliservcontra]
      ,[slilinea]
      ,[slicliente]
      ,[slicencli]
      ,[sliobservaciones]
        FROM [no3001].[dbo].[servlineas]
        where sliempresa = @empresa AND slicentro = @centro AND slicliente = @cliente AND (slilinea >= '1000' and slilinea <= '1100') and
        slicencli = @subcliente and ((slifechaini <= @fecha and slifechafinprev is null) or 
        (slifechaini <= @fecha and [slifechafinprev] >= @fecha))
        
        --order by sliobservaciones"

        Dim cmds23 As SqlClient.SqlCommand
        cmds23 = New SqlClient.SqlCommand(spsSQL3, cn)
        cmds23.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
        cmds23.Parameters.AddWithValue("@centro", If(valorCentro, ""))
        cmds23.Parameters.AddWithValue("@cliente", idcliente)
        cmds23.Parameters.AddWithValue("@subcliente", residsubcliente)
        cmds23.Parameters.AddWithValue("@fecha", Label18.Text)

        Dim dts33 As System.Data.DataTable
        Dim das33 As SqlClient.SqlDataAdapter

        dts33 = New DataTable
        das33 = New SqlClient.SqlDataAdapter(cmds23)
        das33.Fill(dts33)

        If dts33.Rows.Count > 0 Then
            ComboBox2PREP.Enabled = True
            PictureBox2PREP.Enabled = True
            With ComboBox2PREP
                .DataSource = dts33
                .DisplayMember = "sliobservaciones"
                .ValueMember = "slilinea"
                .Select()
            End With

            varlinea1000 = ComboBox2PREP.SelectedValue


            Try
                ' This overwrites the VarContraServ value set from the first list. When a
                ' 1000-range line exists, later code sees that line's contract service.
                VarContraServ = Convert.ToString(dts33.Rows(0).Item("sliservcontra"))

            Catch ex As Exception
                MsgBox("No se ha encontrado linea asociada, Ponte en contacto con Alberto", MsgBoxStyle.Critical)
            End Try

            Dim cmdvr As SqlClient.SqlCommand

            ' Priced units with codes 600–699 linked through servpreciosfac to the selected
            ' 1000-range line, for the same company, centre, client and subclient, whose rate has
            ' no end or ends on or after the date. Grouping by unit keeps the highest rate,
            ' indemnity and start date for each unit.
            cmdvr = New SqlClient.SqlCommand("SELECT valuni.vunombre,ucentr.utunitario, valuni.vutipo, max(ucentr.utporinc) as utporinc,max(utporindemn) as utporindemn,max(utfinicio), spflinea
                FROM            [no3001].[dbo].valuni INNER JOIN
                         [no3001].[dbo].ucentr ON valuni.vucodigo = ucentr.utunitario INNER JOIN
                         [no3001].[dbo].servpreciosfac ON ucentr.utempresa = servpreciosfac.spfempresa AND ucentr.utcentro = servpreciosfac.spfcentro AND ucentr.utconcfact = servpreciosfac.spfconcfact INNER JOIN
                         [no3001].[dbo].servlineas ON servpreciosfac.spfempresa = servlineas.sliempresa AND servpreciosfac.spfcentro = servlineas.slicentro AND servpreciosfac.spfservcontra = servlineas.sliservcontra AND 
                         servpreciosfac.spflinea = servlineas.slilinea AND ucentr.utcliente = servlineas.slicliente AND ucentr.utcencli = servlineas.slicencli    

                WHERE (ucentr.utempresa = @empresa) and utcliente = @cliente and ucentr.utcencli =@subcliente and utcentro = @centro           
                and (vucodigo >='600' and vucodigo <='699') and spflinea = @linea  --and utcategoria = @categoria
                and ([utffinal] is null or [utffinal] >= @fecha)
                group by valuni.vunombre,ucentr.utunitario, valuni.vutipo, spflinea
                order by vunombre", cn)
            cmdvr.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
            cmdvr.Parameters.AddWithValue("@cliente", idcliente)
            cmdvr.Parameters.AddWithValue("@subcliente", residsubcliente)
            cmdvr.Parameters.AddWithValue("@centro", If(valorCentro, ""))
            cmdvr.Parameters.AddWithValue("@linea", Convert.ToString(varlinea1000))
            cmdvr.Parameters.AddWithValue("@fecha", Label18.Text)

            Dim dtr2 As System.Data.DataTable
            Dim dar2 As SqlClient.SqlDataAdapter
            dtr2 = New System.Data.DataTable
            dar2 = New SqlClient.SqlDataAdapter(cmdvr)
            dar2.Fill(dtr2)

            colHabita1.Name = "Cantidad"

            colObserva1.Name = "Observaciones"
            colObserva1.Width = 220
            colHabita1.Width = 70

            Me.DataGridView3PREP.DataSource = dtr2

            ' Only the unit name stays visible. Columns 1–6 hold the unit code, type, rates, start
            ' date and line number for other code to read.
            DataGridView3PREP.Columns(0).HeaderText = "Trabajo"
            DataGridView3PREP.Columns(0).Width = 200
            DataGridView3PREP.Columns(1).Visible = False
            DataGridView3PREP.Columns(2).Visible = False
            DataGridView3PREP.Columns(3).Visible = False
            DataGridView3PREP.Columns(4).Visible = False
            DataGridView3PREP.Columns(5).Visible = False
            DataGridView3PREP.Columns(6).Visible = False

            Dim style2 As New DataGridViewCellStyle()
            style2.Font = New Font("Courier", 6.5, FontStyle.Regular)
            Me.DataGridView3PREP.Columns(0).DefaultCellStyle = style2


            ' The unbound Cantidad and Observaciones columns are appended after the bound ones, so
            ' the user can enter a quantity and a note for each unit.
            DataGridView3PREP.Columns.Add(colHabita1)
            DataGridView3PREP.Columns.Add(colObserva1)

            Me.DataGridView3PREP.Columns.Item(0).HeaderCell.Style.BackColor = Color.Orange
            Me.DataGridView3PREP.Columns.Item(1).HeaderCell.Style.BackColor = Color.Orange
            Me.DataGridView3PREP.Columns.Item(2).HeaderCell.Style.BackColor = Color.Orange
            Me.DataGridView3PREP.Columns.Item(3).HeaderCell.Style.BackColor = Color.Orange
            Me.DataGridView3PREP.Columns.Item(4).HeaderCell.Style.BackColor = Color.Orange
            Me.DataGridView3PREP.Columns.Item(5).HeaderCell.Style.BackColor = Color.Orange
        End If
        ' The explicit Close comes before Using disposes the same connection.
        cn.Close()
        End Using
    End Sub
End Class
