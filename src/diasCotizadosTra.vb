' A form for looking up one worker's days on client contracts, year by year from their first
' contract with client 999999, shown in a grid that can be exported to Excel. Typing a name fills
' a pick list from the TRABAJADOR table. Clicking an entry puts the worker code into
' TextBox1VPETTcz, and the search reads that code, the delegate combo and the two check boxes. The
' search then runs one T-SQL batch and formats the bound grid by column position. The export
' copies whatever columns the grid shows at that moment, so it depends on a search having run
' first. The two lookups share the form-level SYDANIA connection, while the search opens a
' connection of its own.
Imports System.Data.SqlClient
Public Class diasCotizadosTra
    Dim dtLimpia As New DataTable
    Dim ConexionPrivavia As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
    ''' <summary>
    ''' Used by both lookups without ever being opened here: SqlDataAdapter.Fill opens a closed
    ''' connection for the call and closes it again afterwards.
    ''' </summary>
    Dim ConexionSYDANIA As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)

    ''' <summary>
    ''' Set on every search from the delegate combo, then pasted into the query's ContratosBase999
    ''' as the ctcentro filter. The Select Case always assigns it before use, so the empty starting
    ''' value never reaches the query.
    ''' </summary>
    Dim valorCentroVPPcz As Object = ""


    Private Sub TextBox2VPETTcz_TextChanged(sender As Object, e As EventArgs) Handles TextBox2VPETTcz.TextChanged
        ' Keeps the form above other windows once typing starts. It is set on each keystroke, and
        ' nothing in this class sets it back.
        Me.TopMost = True

        ' The lookup starts from the fourth character and reruns on every change after that. The
        ' name may match anywhere, and results are limited to company 1, leaving out blocked
        ' workers and 'S' structure records.
        If Len(TextBox2VPETTcz.Text) > 3 Then
            ' The list is shown before the query runs, so it appears even when the query then
            ' fails or returns no rows.
            ListBox1VPETTcz.Visible = True
            Me.Cursor = Cursors.WaitCursor

            Dim sql As New SqlCommand("SELECT TRNOMBRECOMPLETO, TRTRABAJADOR FROM TRABAJADOR WHERE (trestructura <> 'S' or trestructura is null) AND 
            (trTRABAJADOR is NOT null) AND (trbloqueado = 'N' or trbloqueado is null) and 
            (trabajador.trnombrecompleto like N'%' + @nombre + N'%') and trempresa = '1' 
            ORDER BY TRNOMBRECOMPLETO", ConexionSYDANIA)
            ' The length check above uses the untrimmed text but the parameter is trimmed. For
            ' example, "  ab" has length 4 and passes the check, yet the search runs for "ab".
            sql.Parameters.AddWithValue("@nombre", TextBox2VPETTcz.Text.Trim)
            Dim dt As New DataTable
            Dim da As New SqlDataAdapter(sql)

            ' If the fill fails, the list stays visible with its previous contents, because
            ' DataSource is only replaced after a successful fill.
            Try
                da.Fill(dt)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try

            With ListBox1VPETTcz
                ' Binding a new table replaces earlier results. An empty table leaves the list
                ' visible but blank.
                .DataSource = dt
                .DisplayMember = "TRNOMBRECOMPLETO"
                .ValueMember = "TRTRABAJADOR"
                .Text = "Selecciona Trabajador"
            End With
            Me.Cursor = Cursors.Default
        End If
    End Sub
    Private Sub ListBox1VPETTcz_Click(sender As Object, e As EventArgs) Handles ListBox1VPETTcz.Click
        ' SelectedValue is TRTRABAJADOR, through the ValueMember set in the search.
        TextBox1VPETTcz.Text = ListBox1VPETTcz.SelectedValue

        Me.Cursor = Cursors.WaitCursor

        Dim sql As New SqlClient.SqlCommand
        ' Reads the worker again by code so that both text boxes end up holding the values stored
        ' in the database, not the list's display text.
        sql.CommandText = "SELECT TRNUMSS,trtrabajador,TRNOMBRECOMPLETO FROM dbo.Trabajador WHERE TRTRABAJADOR = @trabajador 
        and trEMPRESA = '1'"
        sql.Connection = ConexionSYDANIA
        sql.Parameters.AddWithValue("@trabajador", TextBox1VPETTcz.Text.Trim)

        Dim da As New SqlClient.SqlDataAdapter(sql)
        Dim dt As New DataTable


        Try
            da.Fill(dt)
        Catch ex As Exception
            MsgBox("No se ha podido obtener los datos del trabajador", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' With no match, for example a click on an empty list that leaves the code blank, both
        ' boxes keep their contents and the list stays open.
        If dt.Rows.Count = 0 Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        TextBox2VPETTcz.Text = Convert.ToString(dt.Rows(0).Item("TRNOMBRECOMPLETO"))
        ' Assigning the code last matters: the TextChanged search that the name assignment can
        ' trigger does not touch TextBox1VPETTcz, so the code shown is always the one read here.
        TextBox1VPETTcz.Text = Convert.ToString(dt.Rows(0).Item("trtrabajador"))
        ' Setting TextBox2VPETTcz.Text above fires TextChanged again whenever the name differs
        ' from what was typed. That reruns the search and shows the list, so hiding it here, after
        ' that, is what keeps the list closed.
        ListBox1VPETTcz.Visible = False

        Me.Cursor = Cursors.Default
    End Sub


    Private Sub Buttonbusdias_Click(sender As Object, e As EventArgs) Handles Buttonbusdias.Click
        ' The search needs a worker code, which is normally filled by a click in the list, though
        ' it can also be typed directly.
        If TextBox1VPETTcz.Text.Trim = "" Then
            MsgBox("Falta poner el trabajador")
            Exit Sub
        End If

        ' Limpiar la vista previa y ocultar ListBox
        DataGridViewdiastra.DataSource = Nothing
        ListBox1VPETTcz.Visible = False

        ' Determinar valorCentroVPPcz en función del delegado seleccionado
        Select Case ComboBoxdelcz.Text
            Case "Madrid"
                valorCentroVPPcz = "1"
            Case "Guadalajara"
                valorCentroVPPcz = "19"
            Case "Malaga"
                valorCentroVPPcz = "2"
            Case "Sevilla"
                valorCentroVPPcz = "3"
            Case "Servicios internos"
                valorCentroVPPcz = "99"
            Case "Barcelona"
                valorCentroVPPcz = "8"
            Case "Valencia"
                valorCentroVPPcz = "46"
            Case Else
                valorCentroVPPcz = "1"
        End Select

        Dim fechaf As String
        fechaf = ""
        Dim masDeHoyOno As Integer
        masDeHoyOno = 1
        ' masDeHoyOno becomes @VerHastaHoy. It is 0 only when the active-contract box is ticked,
        ' so with both boxes clear the search counts up to today.
        If CheckBoxactivo.Checked = True Then
            fechaf = "p.fecha_fin_periodo"
            masDeHoyOno = 0
        Else
            fechaf = "'" + Mid(Date.Now, 1, 10) + "'"
        End If

        ' agruparPorCCC becomes @AgruparPorCCC, which chooses between detail rows and one row per
        ' CCC and period.
        Dim agruparPorCCC As Integer = 0
        If CheckBoxCCC.Checked = True Then
            agruparPorCCC = 1
        End If

        Dim ctemplea As String
        Dim ctemplea_and As String
        ctemplea_and = ""
        ctemplea = ""

        If TextBox1VPETTcz.Text.Trim <> "" Then
            ctemplea_and = " and trtrabajador = '" + TextBox1VPETTcz.Text.Trim() + "'"
            ctemplea = ""
        Else
            ctemplea_and = ""
        End If


        Dim clCC_select As String
        Dim clCC_innerjoin As String
        clCC_select = ""
        clCC_innerjoin = ""

        clCC_select = " ,clcodigo, clnombre, cclnumss"

        clCC_innerjoin = " inner join clientes on clempresa = ctempresa and ctcentro = clcentro and clcodigo = ctcliente inner join cencli on cclempresa = ctempresa and ctcentro = cclcentro and cclcodigo = ctcliente"


        Me.Cursor = Cursors.WaitCursor
        ' A separate connection is opened for the search. It is closed in the fill's Catch and
        ' again at the end of the method.
        Dim Conexion As New SqlClient.SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
        Conexion.Open()

        dtLimpia = DataGridViewdiastra.DataSource
        If dtLimpia IsNot Nothing Then
            dtLimpia.Rows.Clear()
        End If
        DataGridViewdiastra.DataSource = Nothing

        ' Construcción de la consulta
        Dim consultavvpeza As Object =
"DECLARE @VerHastaHoy BIT = " & masDeHoyOno & ";   -- 1 = hasta hoy, 0 = hasta fin contrato <> 999999
DECLARE @AgruparPorCCC BIT = " & agruparPorCCC & "; -- 0 = detalle, 1 = agrupar por CCC + TopeDias

DECLARE @FechaTopeGlobal DATE =
    CASE WHEN @VerHastaHoy = 1 THEN CAST(GETDATE() AS DATE)
         ELSE CONVERT(DATE,'31/12/9999',103)
    END;

;WITH ContratosBase999 AS (
    SELECT 
        c.cttrabajador,
        c.ctempresa,
        c.ctcentro,
        c.ctfechaini,
        CASE WHEN c.ctfechafinreal IS NULL 
             THEN CONVERT(date,'31/12/9999',103)
             ELSE c.ctfechafinreal
        END AS ctfechafin_999,
        c.cttipcon,
        c.ctcliente,
        b.fcnombre AS fcnombre,
        ca.canombre AS canombre
    FROM contra c
    INNER JOIN catego ca ON c.ctcatesalario = ca.cacodigo
    LEFT JOIN [no3001].[dbo].[fincon] b ON c.ctcausabaja = b.fccodigo
    WHERE c.ctempresa   = 1
      AND c.ctcliente   = 999999
      AND c.cttipcon   IN (300, 399)
      AND c.ctcentro     = '" & valorCentroVPPcz & "'
      AND c.cttrabajador  = @trabajador    
),
PrimerContratoCliente AS (
    SELECT 
        cb.cttrabajador,
        cb.ctempresa,
        cb.ctcentro,
        MIN(cb.ctfechaini) AS fecha_primer_contrato_999999,
        MAX(t.trnombrecompleto) AS trnombrecompleto
    FROM ContratosBase999 cb
    INNER JOIN no3001.dbo.trabajador t 
        ON cb.cttrabajador = t.trtrabajador 
       AND cb.ctempresa    = t.trempresa
    GROUP BY cb.cttrabajador, cb.ctempresa, cb.ctcentro
),
Periodos AS (
    SELECT 
        pc.cttrabajador,
        pc.ctempresa,
        pc.ctcentro,
        pc.trnombrecompleto,
        pc.fecha_primer_contrato_999999,
        v.n AS numero_periodo,
        DATEADD(YEAR, v.n, pc.fecha_primer_contrato_999999) AS fecha_inicio_periodo,
        DATEADD(DAY, -1, DATEADD(YEAR, v.n + 1, pc.fecha_primer_contrato_999999)) AS fecha_fin_periodo,
        CAST(YEAR(DATEADD(YEAR, v.n, pc.fecha_primer_contrato_999999)) AS VARCHAR(4))
        + '/' +
        CAST(YEAR(DATEADD(YEAR, v.n + 1, pc.fecha_primer_contrato_999999)) AS VARCHAR(4)) AS periodo_nombre
    FROM PrimerContratoCliente pc
    CROSS JOIN (VALUES (0),(1),(2),(3),(4),(5),(6),(7),(8),(9),(10),(11),(12)) AS v(n)
),
VentanasPeriodoContrato999 AS (
    SELECT
        p.cttrabajador,
        p.trnombrecompleto,
        p.ctempresa,
        p.ctcentro,
        p.fecha_primer_contrato_999999,
        p.numero_periodo,
        p.periodo_nombre,
        p.fecha_inicio_periodo,
        p.fecha_fin_periodo,
        cb.ctfechaini     AS fecha_inicio_contrato_999,
        cb.ctfechafin_999 AS fecha_fin_contrato_999,
        cb.fcnombre       AS ctcausabaja_999,
        cb.canombre       AS ctcatesalario_999,
        CASE WHEN cb.ctfechaini > p.fecha_inicio_periodo THEN cb.ctfechaini ELSE p.fecha_inicio_periodo END AS ventana_inicio,
        CASE WHEN cb.ctfechafin_999 < p.fecha_fin_periodo THEN cb.ctfechafin_999 ELSE p.fecha_fin_periodo END AS ventana_fin
    FROM Periodos p
    INNER JOIN ContratosBase999 cb
        ON cb.cttrabajador = p.cttrabajador
       AND cb.ctempresa    = p.ctempresa
       AND cb.ctcentro     = p.ctcentro
    WHERE cb.ctfechafin_999 >= p.fecha_inicio_periodo
      AND cb.ctfechaini     <= p.fecha_fin_periodo
),
VentanasValidas AS (
    SELECT * FROM VentanasPeriodoContrato999
    WHERE ventana_inicio <= ventana_fin
),
DiasUnicos AS (
    SELECT DISTINCT
        v.cttrabajador,
        v.trnombrecompleto,
        v.ctempresa      AS ctempresa_999,
        v.ctcentro       AS ctcentro_999,
        v.fecha_primer_contrato_999999,
        v.numero_periodo,
        v.periodo_nombre,
        v.fecha_inicio_periodo,
        v.fecha_fin_periodo,
        v.fecha_inicio_contrato_999,
        v.fecha_fin_contrato_999,
        v.ctcausabaja_999,
        v.ctcatesalario_999,
        c.ctempresa      AS ctempresa,
        c.ctcentro       AS ctcentro,
        c.ctcliente      AS ctcliente,
        c.ctcencli       AS ctcencli,
        cl.clnombre      AS NombreCliente,
        ccl.cclnombre    AS NombreSubcliente,
        ccl.cclnumss     AS CCC,
        CASE WHEN cf.CFCTOPEDIAS IS NULL OR cf.CFCTOPEDIAS = 0 THEN 270 ELSE cf.CFCTOPEDIAS END AS TopeDias,
        d.fecha_trabajada
    FROM VentanasValidas v
    INNER JOIN contra c
        ON c.cttrabajador = v.cttrabajador
       AND c.ctempresa    = v.ctempresa
       AND c.ctcentro     = v.ctcentro
       AND c.ctcliente   <> 999999
       AND c.cttipcon    IN (300, 399)
       AND ISNULL(c.ctfechafinreal, c.ctfechafinprev) >= v.ventana_inicio
       AND c.ctfechaini <= v.ventana_fin
    INNER JOIN clientes cl 
        ON c.ctcliente = cl.clcodigo 
       AND c.ctempresa = cl.clempresa 
       AND c.ctcentro  = cl.clcentro
    INNER JOIN cencli ccl 
        ON c.ctcliente = ccl.cclcodigo 
       AND c.ctempresa = ccl.cclempresa 
       AND c.ctcentro  = ccl.cclcentro 
       AND c.ctcencli  = ccl.cclcentrocliente
    LEFT JOIN [PRIVAVIA].[dbo].[CONFIGCLIENTEV2] cf
        ON c.ctempresa = cf.CFCEMPRESA 
       AND c.ctcentro  = cf.CFCCENTRO
       AND c.ctcencli  = cf.CFCIDSUBCLIENTE
       AND c.ctcliente = cf.CFCIDCLIENTE
    CROSS APPLY (
        SELECT 
            CASE WHEN c.ctfechaini > v.ventana_inicio THEN c.ctfechaini ELSE v.ventana_inicio END AS fecha_inicio_tramo,
            CASE WHEN ISNULL(c.ctfechafinreal, c.ctfechafinprev) < v.ventana_fin 
                 THEN ISNULL(c.ctfechafinreal, c.ctfechafinprev)
                 ELSE v.ventana_fin 
            END AS fecha_fin_tramo_teorica
    ) rangos
    CROSS APPLY (
        SELECT 
            CASE WHEN @FechaTopeGlobal < rangos.fecha_fin_tramo_teorica
                 THEN @FechaTopeGlobal
                 ELSE rangos.fecha_fin_tramo_teorica
            END AS fecha_fin_tramo
    ) tope
    CROSS APPLY (
        SELECT DATEADD(DAY, n, rangos.fecha_inicio_tramo) AS fecha_trabajada
        FROM (
            SELECT TOP (
                CASE WHEN tope.fecha_fin_tramo < rangos.fecha_inicio_tramo THEN 0
                     ELSE DATEDIFF(DAY, rangos.fecha_inicio_tramo, tope.fecha_fin_tramo) + 1
                END
            ) ROW_NUMBER() OVER (ORDER BY (SELECT NULL)) - 1 AS n
            FROM sys.all_objects
        ) numeros
    ) d
),
DiasPorContratoPeriodo AS (
    SELECT
        cttrabajador,
        trnombrecompleto,
        ctempresa_999,
        ctcentro_999,
        ctempresa,
        ctcentro,
        ctcliente,
        NombreCliente,
        ctcencli,
        NombreSubcliente,
        CCC,
        fecha_primer_contrato_999999,
        numero_periodo,
        periodo_nombre,
        fecha_inicio_periodo,
        fecha_fin_periodo,
        fecha_inicio_contrato_999,
        fecha_fin_contrato_999,
        ctcausabaja_999,
        ctcatesalario_999,
        COUNT(*) AS dias_cotizados_otros_clientes,
        TopeDias
    FROM DiasUnicos
    GROUP BY
        cttrabajador, trnombrecompleto,
        ctempresa_999, ctcentro_999,
        ctempresa, ctcentro, ctcliente, NombreCliente,
        ctcencli, NombreSubcliente, CCC,
        fecha_primer_contrato_999999, numero_periodo, periodo_nombre,
        fecha_inicio_periodo, fecha_fin_periodo,
        fecha_inicio_contrato_999, fecha_fin_contrato_999,
        ctcausabaja_999, ctcatesalario_999, TopeDias
),
FinalBase AS (
    SELECT
        cttrabajador AS SYDANIA,
        trnombrecompleto AS Nombre,
        ctcatesalario_999 AS Categoria,
        CONVERT(char(10), fecha_primer_contrato_999999, 103) AS FechaPrimerContratoFD,
        CONVERT(char(10), fecha_inicio_periodo, 103)      AS FechaInicioPeriodo,
        CONVERT(char(10), fecha_fin_periodo, 103)         AS FechaFinPeriodo,
        CONVERT(char(10), fecha_inicio_contrato_999, 103) AS FechaInicioContratoFD,
        CASE WHEN fecha_fin_contrato_999 = CONVERT(date,'31/12/9999',103) THEN '' 
             ELSE CONVERT(char(10), fecha_fin_contrato_999, 103)
        END AS FechaFinContratoFD,
        CASE WHEN ctcausabaja_999 IS NULL THEN '' ELSE ctcausabaja_999 END AS CausaBajaContratoFD,
        ctempresa as EMP,
        ctcentro as CEN,
        ctcliente AS IDCLI,
        NombreCliente,
        ctcencli as IDSUB,
        NombreSubcliente,
        CCC,
        dias_cotizados_otros_clientes AS DiasCotizados,
        numero_periodo AS PeriodoN,
        periodo_nombre AS PeriodoTexto,
        TopeDias,
        CASE WHEN @VerHastaHoy = 1 THEN 
            SUM(dias_cotizados_otros_clientes) OVER (PARTITION BY cttrabajador, numero_periodo)
        END AS TotalDiasHastaHoy,
        CASE WHEN @VerHastaHoy = 0 THEN 
            SUM(dias_cotizados_otros_clientes) OVER (PARTITION BY cttrabajador, numero_periodo)
        END AS TotalDiasHastaFinContrato,
        (SUM(dias_cotizados_otros_clientes) OVER (PARTITION BY cttrabajador, numero_periodo) - TopeDias) AS DiasSobreTope
    FROM DiasPorContratoPeriodo
    WHERE dias_cotizados_otros_clientes > 0
),AgrupadoCCC AS (
    SELECT
        fb.SYDANIA,
        fb.Nombre,
        fb.Categoria,

        MIN(CONVERT(date, fb.FechaPrimerContratoFD, 103))  AS _minFechaPrimerContrato,
        MIN(CONVERT(date, fb.FechaInicioPeriodo, 103))     AS _minFechaInicioPeriodo,
        MIN(CONVERT(date, fb.FechaFinPeriodo, 103))        AS _minFechaFinPeriodo,
        MIN(CONVERT(date, fb.FechaInicioContratoFD, 103))  AS _minFechaInicioContrato,

        CASE 
            WHEN MAX(CASE WHEN fb.FechaFinContratoFD = '' THEN 1 ELSE 0 END) = 1
                THEN ''
            ELSE CONVERT(char(10), MAX(CONVERT(date, fb.FechaFinContratoFD, 103)), 103)
        END AS FechaFinContratoFD,

        MAX(fb.CausaBajaContratoFD) AS CausaBajaContratoFD,
        MAX(fb.EMP) AS EMP,
        MAX(fb.CEN) AS CEN,

        -- Cliente representativo: el 1º por fecha de inicio (si empata, menor ID)
        cli.IDCLI,
        cli.NombreCliente,

        MAX(CASE WHEN subs.cntSub = 1 THEN CONVERT(varchar(50), subs.onlySubId) ELSE '' END) AS IDSUB,
        MAX(CASE WHEN subs.cntSub = 1 THEN subs.onlySubName ELSE '' END)                     AS NombreSubcliente,

        fb.CCC,
        SUM(fb.DiasCotizados) AS DiasCotizados,
        fb.PeriodoN,
        fb.PeriodoTexto,
        MAX(fb.TopeDias) AS TopeDias
    FROM FinalBase fb
    -- 1) Elegimos el primer cliente del grupo
    CROSS APPLY (
        SELECT TOP (1)
               fb2.IDCLI,
               fb2.NombreCliente
        FROM FinalBase fb2
        WHERE fb2.SYDANIA = fb.SYDANIA
          AND fb2.CCC = fb.CCC
          AND fb2.PeriodoN = fb.PeriodoN
        ORDER BY TRY_CONVERT(date, fb2.FechaInicioContratoFD, 103), fb2.IDCLI
    ) cli
    -- 2) Calculamos cuántos subclientes distintos hay en el grupo
    CROSS APPLY (
        SELECT 
            COUNT(DISTINCT fb3.IDSUB)              AS cntSub,
            MIN(fb3.IDSUB)                         AS onlySubId,     -- válido si cntSub=1
            MIN(fb3.NombreSubcliente)              AS onlySubName    -- válido si cntSub=1
        FROM FinalBase fb3
        WHERE fb3.SYDANIA = fb.SYDANIA
          AND fb3.CCC = fb.CCC
          AND fb3.PeriodoN = fb.PeriodoN
    ) subs
    GROUP BY
        fb.SYDANIA, fb.Nombre, fb.Categoria,
        fb.CCC, fb.PeriodoN, fb.PeriodoTexto,
        cli.IDCLI, cli.NombreCliente
)
,


AgrupadoCCC_conFormatos AS (
    SELECT
        SYDANIA,
        Nombre,
        Categoria,
        CONVERT(char(10), _minFechaPrimerContrato, 103) AS FechaPrimerContratoFD,
        CONVERT(char(10), _minFechaInicioPeriodo, 103)  AS FechaInicioPeriodo,
        CONVERT(char(10), _minFechaFinPeriodo, 103)     AS FechaFinPeriodo,
        CONVERT(char(10), _minFechaInicioContrato, 103) AS FechaInicioContratoFD,
        FechaFinContratoFD,
        CausaBajaContratoFD,
        EMP, CEN,
        IDCLI, NombreCliente, IDSUB, NombreSubcliente,
        CCC,
        DiasCotizados,
        PeriodoN,
        PeriodoTexto,
        TopeDias,
        CASE WHEN @VerHastaHoy = 1 THEN 
            SUM(DiasCotizados) OVER (PARTITION BY SYDANIA, PeriodoN)
        END AS TotalDiasHastaHoy,
        CASE WHEN @VerHastaHoy = 0 THEN 
            SUM(DiasCotizados) OVER (PARTITION BY SYDANIA, PeriodoN)
        END AS TotalDiasHastaFinContrato,
        (SUM(DiasCotizados) OVER (PARTITION BY SYDANIA, PeriodoN) - TopeDias) AS DiasSobreTope
    FROM AgrupadoCCC
)
-- Selección única (sin IF tras CTEs) + columnas auxiliares para ORDER BY
SELECT
    u.*,
    -- columnas de ordenación (solo se rellenan en el modo detalle)
    CASE WHEN @AgruparPorCCC = 0 THEN TRY_CONVERT(date, u.FechaInicioContratoFD, 103) END AS _ord_FechaInicioContrato,
    u.PeriodoN AS _ord_PeriodoN,
    CASE WHEN @AgruparPorCCC = 0 THEN u.EMP END AS _ord_EMP,
    CASE WHEN @AgruparPorCCC = 0 THEN u.CEN END AS _ord_CEN,
    CASE WHEN @AgruparPorCCC = 0 THEN u.IDCLI END AS _ord_IDCLI,
    CASE WHEN @AgruparPorCCC = 0 THEN u.NombreCliente END AS _ord_NombreCliente,
    CASE WHEN @AgruparPorCCC = 0 THEN u.IDSUB END AS _ord_IDSUB
FROM (
    SELECT *
    FROM FinalBase
    WHERE @AgruparPorCCC = 0

    UNION ALL

    SELECT *
    FROM AgrupadoCCC_conFormatos
    WHERE @AgruparPorCCC = 1
) u
ORDER BY
    u.Nombre,
    _ord_FechaInicioContrato,  -- NULL en modo agrupado, no afecta
    _ord_PeriodoN,
    _ord_EMP,
    _ord_CEN,
    u.CCC,
    _ord_IDCLI,
    _ord_NombreCliente,
    _ord_IDSUB;"



        ' Ejecutar la consulta y llenar el DataTable
        Dim comando As New SqlClient.SqlCommand(consultavvpeza, Conexion)
        ' Only the worker code goes in as a parameter (@trabajador, read in ContratosBase999). The
        ' centre code and the two mode flags are pasted into the text, so valorCentroVPPcz must
        ' stay one of the numeric strings set above and each flag must be 0 or 1.
        comando.Parameters.AddWithValue("@trabajador", TextBox1VPETTcz.Text.Trim)
        ' The batch works in stages. ContratosBase999 takes the worker's type 300/399 contracts
        ' with client 999999 at the chosen centre, and a missing real end becomes 31/12/9999.
        ' PrimerContratoCliente keeps the earliest start date. Periodos cuts thirteen yearly
        ' periods from that date (n from 0 to 12). VentanasPeriodoContrato999 and VentanasValidas
        ' then clip each 999999 contract to every period it overlaps.
        Dim adaptador As New SqlClient.SqlDataAdapter(comando)
        ' DiasUnicos expands each other-client contract that overlaps a window into one row per
        ' day. The day list ends at the earliest of three dates: the contract's real or planned
        ' end, the window end, and @FechaTopeGlobal (today in "hasta hoy" mode, 31/12/9999
        ' otherwise). For example, a first contract on 15/03/2020 gives period 0 from 15/03/2020
        ' to 14/03/2021, named 2020/2021. A client contract from 01/04/2020 to 30/04/2020 inside
        ' it then counts 30 days.
        Dim dtConsulta As New DataTable


        Try
            ' In detail mode (@AgruparPorCCC = 0) each row is one other-client contract within one
            ' period. In grouped mode, rows sharing a CCC and period merge: their days are summed,
            ' the client shown is the one that starts first (lowest ID on a tie), and a subclient
            ' is shown only when exactly one appears. In both modes TopeDias falls back to 270
            ' when the client setting is missing or 0, and DiasSobreTope is the period total minus
            ' TopeDias. For example, 300 days against a TopeDias of 270 gives 30.
            adaptador.Fill(dtConsulta)
        Catch ex As Exception
            ' The exception text is appended so the user sees the server's reason. The method
            ' leaves before the grid is bound, so the grid stays empty.
            MsgBox("Error al buscar los dias de los trabajadores" & vbLf & ex.Message, MsgBoxStyle.Critical)
            Conexion.Close()
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try


        ' The loop pairs dtConsulta row i with grid row i, which holds only while the grid is
        ' still unsorted right after binding. Even PeriodoN rows are grey and odd ones white, so
        ' each period stands apart from the next.
        DataGridViewdiastra.DataSource = dtConsulta
        ' Recorremos todas las filas para colorear por periodo y marcar el tope
        For i As Integer = 0 To dtConsulta.Rows.Count - 1
            ' Alternar color según el periodo
            If DataGridViewdiastra.Rows(i).Cells("PeriodoN").Value Mod 2 = 0 Then
                ' PeriodoN runs from 0 to 12, so the first year (period 0) is grey.
                DataGridViewdiastra.Rows(i).DefaultCellStyle.BackColor = ColorTranslator.FromHtml("#D3D3D3") ' Gris claro

            Else
                DataGridViewdiastra.Rows(i).DefaultCellStyle.BackColor = Color.White

            End If


            ' Pintar la celda de DiasSobreTope si es mayor a 0
            If DataGridViewdiastra.Rows(i).Cells("DiasSobreTope").Value > 0 Then
                ' A positive value means the period total is over the cap. Since DiasSobreTope
                ' repeats on every row of the period, all of that period's rows get marked.
                DataGridViewdiastra.Rows(i).Cells("DiasSobreTope").Style.BackColor = Color.MediumVioletRed
            End If

        Next

        ' Mostrar el trabajador
        If DataGridViewdiastra.Rows.Count > 0 Then
            ' Every row belongs to the one worker searched, so the first row supplies the code and
            ' name.
            LabelTabajador.Text = DataGridViewdiastra.Rows(0).Cells("SYDANIA").Value & " - " & DataGridViewdiastra.Rows(0).Cells("Nombre").Value
        End If


        ' Ocultar columnas no deseadas y ajustar anchos
        DataGridViewdiastra.Columns(0).Visible = False ' SYDANIA
        ' Columns are addressed by position 0 to 29: the 23 result columns of FinalBase, followed
        ' by the 7 _ord_ columns. Reordering or adding a column in the query shifts every index
        ' here and in the loops below.
        DataGridViewdiastra.Columns(1).Visible = False ' Nombre
        ' UNION ALL takes its column names from FinalBase, so both modes produce the same 30
        ' columns in the same positions. Even an empty result keeps its schema, so these indexes
        ' still exist.
        DataGridViewdiastra.Columns(2).Visible = False ' Categoría
        DataGridViewdiastra.Columns(3).Visible = False ' FechaPrimerContrato
        DataGridViewdiastra.Columns(4).Visible = False ' FechaInicioPeriodo
        DataGridViewdiastra.Columns(5).Visible = False ' FechaFinPeriodo
        ' Columns 6 to 8 describe the 999999 contract that the row falls under. In grouped mode,
        ' column 6 holds the earliest start in the group, and column 7 is blank if any contract in
        ' the group is still open.
        DataGridViewdiastra.Columns(6).HeaderText = "Ini cont FD"
        DataGridViewdiastra.Columns(6).Width = 70 ' FechaInicioContrato
        DataGridViewdiastra.Columns(7).HeaderText = "Fin cont FD"
        DataGridViewdiastra.Columns(7).Width = 70 ' FechaFinContrato
        DataGridViewdiastra.Columns(8).HeaderText = "Causa baja FD"
        DataGridViewdiastra.Columns(8).Width = 100 ' CausaBajaContrato
        DataGridViewdiastra.Columns(9).Visible = False ' EMP
        DataGridViewdiastra.Columns(10).HeaderText = "CEN"
        DataGridViewdiastra.Columns(10).Width = 30 ' Centro
        DataGridViewdiastra.Columns(11).HeaderText = "CLI"
        DataGridViewdiastra.Columns(11).Width = 35 ' Cliente ID
        DataGridViewdiastra.Columns(12).HeaderText = "Cliente"
        DataGridViewdiastra.Columns(12).Width = 200 ' Nombre del Cliente
        DataGridViewdiastra.Columns(13).HeaderText = "SUB"
        DataGridViewdiastra.Columns(13).Width = 35 ' Subcliente ID
        DataGridViewdiastra.Columns(14).HeaderText = "Subcliente"
        DataGridViewdiastra.Columns(14).Width = 150 ' Nombre del Subcliente
        ' In grouped mode this is the grouping key together with the period, so one row stands for
        ' one CCC within one year.
        DataGridViewdiastra.Columns(15).HeaderText = "CCC"
        DataGridViewdiastra.Columns(15).Width = 80 ' CCC
        ' Days for this row only: one contract in detail mode, or the summed CCC group in grouped
        ' mode. The period-wide comparison is in column 22.
        DataGridViewdiastra.Columns(16).HeaderText = "Dias cot cli"
        DataGridViewdiastra.Columns(16).Width = 50 ' Días Cotizados
        DataGridViewdiastra.Columns(17).Visible = False ' PeriodoN
        DataGridViewdiastra.Columns(18).HeaderText = "Periodo"
        DataGridViewdiastra.Columns(18).Width = 85 ' PeriodoTexto
        DataGridViewdiastra.Columns(19).HeaderText = "Tope dias"
        DataGridViewdiastra.Columns(19).Width = 40 ' TopeDias
        ' Only the one of these two columns that matches @VerHastaHoy is filled; the other is NULL
        ' on every row.
        DataGridViewdiastra.Columns(20).Visible = False ' TotalDiasHastaHoy
        DataGridViewdiastra.Columns(21).Visible = False ' TotalDiasHastaFinContrato
        DataGridViewdiastra.Columns(22).HeaderText = "Sobre tope"
        DataGridViewdiastra.Columns(22).Width = 40 ' DiasSobreTope
        ' The _ord_ columns exist only for the query's ORDER BY. In grouped mode every one except
        ' _ord_PeriodoN is NULL.
        DataGridViewdiastra.Columns(23).Visible = False ' _ord_FechaInicioContrato
        DataGridViewdiastra.Columns(24).Visible = False ' _ord_PeriodoN
        DataGridViewdiastra.Columns(25).Visible = False ' _ord_EMP
        DataGridViewdiastra.Columns(26).Visible = False ' _ord_CEN
        DataGridViewdiastra.Columns(27).Visible = False ' _ord_IDCLI
        DataGridViewdiastra.Columns(28).Visible = False ' _ord_NombreCliente
        DataGridViewdiastra.Columns(29).Visible = False ' _ord_IDSUB


        ' 0 to 22 covers the 23 data columns. The _ord_ columns 23 to 29 are hidden and left
        ' uncoloured.
        For i As Integer = 0 To 22
            DataGridViewdiastra.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next

        ' Dates, short codes, the CCC, the day count and the period text are centred, while the
        ' client and subclient names keep the default alignment.
        DataGridViewdiastra.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewdiastra.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewdiastra.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewdiastra.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewdiastra.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewdiastra.Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewdiastra.Columns(15).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewdiastra.Columns(16).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewdiastra.Columns(18).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' This later setting replaces MiddleCenter on column 16, so the day count ends up
        ' right-aligned.
        DataGridViewdiastra.Columns(16).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' The cap is right-aligned to line up with the day count in column 16.
        DataGridViewdiastra.Columns(19).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Reached only after a successful fill; the error path closes the connection on its own.
        Conexion.Close()
        Me.Cursor = Cursors.Default

    End Sub
    Private Sub PictureBox2expy_Click(sender As Object, e As EventArgs) Handles PictureBox2expy.Click

        ' The export reads the grid as it is displayed, so an empty or never-searched grid gives
        ' headers only.
        Me.Cursor = Cursors.WaitCursor

        ' crear nueva instancia de Excel
        Dim aplicacion As Microsoft.Office.Interop.Excel.Application = New Microsoft.Office.Interop.Excel.Application

        ' Each click starts a new Excel instance with a new workbook.
        Dim libro As Microsoft.Office.Interop.Excel.Workbook = aplicacion.Workbooks.Add

        ' Worksheets.Add inserts a new sheet and makes it active, so the data goes on that new
        ' sheet.
        Dim hoja As Microsoft.Office.Interop.Excel.Worksheet = libro.Worksheets.Add()

        ' crear cabeceras y datos excel
        Dim nColumnas As Integer = DataGridViewdiastra.ColumnCount
        Dim nRows As Integer = DataGridViewdiastra.RowCount
        Dim colExcel As Integer = 1

        ' encabezado
        For i As Integer = 1 To nColumnas
            ' Only visible columns are exported, and in their grid index order.
            If DataGridViewdiastra.Columns(i - 1).Visible = True Then
                ' Headers go to row 7 and data starts at row 8. Each visible grid column gets one
                ' Excel column, so hidden columns leave no gaps. Rows above hold the logo and the
                ' title.
                hoja.Cells.Item(7, colExcel) = DataGridViewdiastra.Columns(i - 1).HeaderText.ToString
                ' poner color del interior de la celda con .Interior, utilizando libreria Drawing
                hoja.Cells.Item(7, colExcel).Interior.Color = System.Drawing.ColorTranslator.ToOle(Color.LightSeaGreen)
                hoja.Cells.Item(7, colExcel).Font.Bold = True ' negrita
                colExcel = colExcel + 1
            End If

        Next
        ' Excel column counter for data rows, advanced once per visible grid column in the same
        ' way as colExcel for the headers.
        Dim aa As Integer = 1
        For j As Integer = 0 To nRows - 1

            For i As Integer = 0 To nColumnas - 1
                If DataGridViewdiastra.Columns(i).Visible = True Then
                    ' Grid row j goes to Excel row j + 8. For example, grid row 0 lands in row 8,
                    ' just under the headers. Date columns arrive as the dd/mm/yyyy strings built
                    ' by the query.
                    hoja.Cells.Item(j + 8, aa) = DataGridViewdiastra.Rows(j).Cells(i).Value
                    aa = aa + 1
                End If

            Next
            ' aa restarts at the first Excel column for each grid row.
            aa = 1
        Next
        ' Reapplies bold to the whole of row 7 and centres it, covering the header cells written
        ' above.
        hoja.Rows.Item(7).Font.Bold = 1
        hoja.Rows.Item(7).HorizontalAlignment = 3 ' 3 = centro

        ' autoajustar las celdas al contenido
        hoja.Columns.AutoFit()

        Dim r As Object = hoja.Cells(1, 1)

        Dim ivbHojaAnchura As Double = r.Offset(0, 1).Left - r.Left
        Dim hojaAnchura As Single = (r.Left + (ivbHojaAnchura / 2)) - 120

        If hojaAnchura < 1 Then hojaAnchura = 1

        Dim ivbHojaAltura As Double = r.Offset(1, 0).Top - r.Top
        Dim hojaAltura As Single = (r.Top + (ivbHojaAltura / 2)) - 77.5
        If hojaAltura < 1 Then hojaAltura = 1

        ' The title sits in cell D3. With wrapping off, the 24-point text runs over the
        ' neighbouring cells instead of widening the column.
        With hoja.Cells(3, 4)
            .Font.Bold = True
            .Font.Size = 24
            .WrapText = False
        End With

        hoja.Cells(3, 4).value = "Días cotizados"

        Dim imagePath As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "logopegatina2.PNG")
        ' AddPicture takes a file path, so on each export the logo resource is written to a file
        ' in the temporary folder, overwriting the previous one.
        My.Resources.logopegatina2.Save(imagePath)
        ' The picture is placed 5 points from the top-left corner at 100 by 50 points, with both
        ' link-to-file and save-with-document set to true.
        hoja.Shapes.AddPicture(imagePath, Microsoft.Office.Core.MsoTriState.msoCTrue, Microsoft.Office.Core.MsoTriState.msoCTrue, 5, 5, 100, 50)

        ' The workbook is shown to the user unsaved; saving it is left to them.
        aplicacion.Application.Visible = True

        ' es necesario liberar los objetos para evitar procesos en memoria
        hoja = Nothing
        ' Only the .NET references are dropped here; the visible Excel instance stays open for the
        ' user.
        libro = Nothing
        aplicacion = Nothing

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub diasCotizadosTra_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Each item text must match a Case label in the search exactly, for example "Malaga"
        ' without an accent. Text that matches no label gives centre "1".
        ComboBoxdelcz.Items.Clear()

        ' Añadir los delegados al ComboBox
        ComboBoxdelcz.Items.Add("Madrid")
        ComboBoxdelcz.Items.Add("Malaga")
        ComboBoxdelcz.Items.Add("Sevilla")
        ComboBoxdelcz.Items.Add("Guadalajara")
        ComboBoxdelcz.Items.Add("Barcelona")
        ComboBoxdelcz.Items.Add("Valencia")
        ComboBoxdelcz.Items.Add("Servicios internos")
    End Sub

    ''' <summary>
    ''' Ticking either date box clears the other, but both may end up clear; the search then works
    ''' as "until today".
    ''' </summary>
    Private Sub CheckBoxactivo_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxactivo.CheckedChanged
        If CheckBoxactivo.Checked = True Then
            ' Unticking the other box fires its handler, but that handler acts only when its box
            ' is ticked, so the two handlers cannot loop. The search reads only CheckBoxactivo, so
            ' ticking CheckBoxhoy gives the same result as leaving both clear.
            CheckBoxhoy.Checked = False
        End If
    End Sub

    Private Sub CheckBoxhoy_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxhoy.CheckedChanged
        ' Mirrors CheckBoxactivo's handler, so at most one of the two boxes is ticked at any time.
        If CheckBoxhoy.Checked = True Then
            CheckBoxactivo.Checked = False
        End If
    End Sub


End Class
