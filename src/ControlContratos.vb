' Runs one of seven reconciliation queries per picture-box click and shows the result in the
' shared grid DataGridPETT1. The queries compare the Privavia RESTAURACION table with contract,
' request and worker tables reached through the SYDANIA connection or by three-part names in the
' no3 databases. Each click handler follows the same path: it writes a caption to Label1 and reads
' the pickers into fechaDesde and fechaHasta as the first ten characters of their text. It binds
' the dates it uses as VarChar parameters, fills a new DataTable, rebinds the grid, puts the row
' count in Label5, then renames, sizes and colours the columns by index. The two ValueChanged
' handlers copy one picker onto the other whenever the start would pass the end. No click handler
' depends on another having run; they share only the two connections, the two date fields and the
' grid.
Imports System.Data.SqlClient

Public Class ControlContratos

    ''' <summary>
    ''' Both connections are created once with the form, from connection strings held in
    ''' AsignacionVariables, and are reused by every click. The connection a handler passes to its
    ''' SqlCommand decides the server and default database that its unqualified table names resolve
    ''' against.
    ''' </summary>
    Private ConexionSYDANIA As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
    Private ConexionPrivavia As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
    ''' <summary>
    ''' fechaHasta and fechaDesde hold the end and start dates as text. Both are rebuilt on every
    ''' click, so no value carries over between reports.
    ''' </summary>
    Private fechaHasta As Object
    ''' <summary>
    ''' Declared As Object, each field holds the String returned by Mid, and that String goes to SQL
    ''' Server as a VarChar parameter. The server converts it implicitly when comparing it with date
    ''' columns, so it relies on the day, month and year layout that the ValueChanged handlers also
    ''' assume.
    ''' </summary>
    Private fechaDesde As Object

    ''' <summary>
    ''' Lists open empresa-1 RESTAURACION rows in force on the start date whose contract, or whose
    ''' CPD, has no no3001 contra row for the same centro that is also in force on that date.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        Label1.Text = "Estamos viendo contratos que estan en SG y no en Net4"

        ' The wait cursor is reset both on success and inside the Catch, so a failed query does
        ' not leave it showing.
        Me.Cursor = Cursors.WaitCursor
        fechaDesde = ""
        ' Value is a Date; Mid converts it to text in the current culture and keeps ten
        ' characters, so text shaped 'dd/MM/yyyy hh:mm:ss' becomes 'dd/MM/yyyy' and the time is
        ' dropped.
        fechaDesde = Mid(DateTimePicker1VPETTc.Value, 1, 10)

        fechaHasta = ""
        fechaHasta = Mid(DateTimePicker2VPETTc.Value, 1, 10)

        ' Both NOT IN subqueries are correlated on ff, so each row is checked only against contra
        ' rows of its own centro. A row is listed when either its contract or its CPD lacks a
        ' match, and a row missing both still appears once. The SQL -- comments end at the line
        ' breaks kept inside this literal, so joining these lines would comment out everything
        ' after them.
        Dim cadenaSQLPE As String = "SELECT IDPETICIONN4,[CPD],[CONTRATO],[IDCLIENTE],cliente,[IDSUBCLIENTE],SUBCLIENTE,IDTRABAJADOR,TRABAJADOR,
        [IDCATEGORIA],CATEGORIA,[FECHAINICIO],[FECHAFIN],[CONTABILIZADOPOR],[RESPONSABLE]
        FROM [PRIVAVIA].[dbo].[RESTAURACION] ff
        where  cliente <> '1000' and CONTRATO is not null and (TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN') 
        and (( ESTADO <> 'C' and ESTADO <> 'F') or estado is null) and 
        (@fecha1 between fechainicio and fechafin ) and
        --(fechainicio >= @fecha1 and fechainicio <= @fecha2) and
        empresa = 1 and
        ((contrato not in (select ctcontrato from PRIVAVIA.DBO.RESTAURACION inner join 
        [no3001].[dbo].[contra] on ff.contrato = ctcontrato and ff.CENTRO = ctcentro
        where  (@fecha1 between ctfechaini and ctfechafinprev) 
        --(ctfechaini >= @fecha1 and ctfechaini <= @fecha2)
        ))
        or
        (cpd not in (select ctcpd from PRIVAVIA.DBO.RESTAURACION inner join 
        [no3001].[dbo].[contra] on ff.CPD = ctcpd and ff.CENTRO = ctcentro
        where   (@fecha1 between ctfechaini and ctfechafinprev) 
        --(ctfechaini >= @fecha1 and ctfechaini <= @fecha2)
        )))
        order by contrato"

        Dim dataAdapterBuscarPE As SqlDataAdapter
        Dim comandoPE As SqlCommand
        ' This report reads through the Privavia connection; contra is reached by its three-part
        ' name in no3001.
        comandoPE = New SqlCommand(cadenaSQLPE, ConexionPrivavia)
        comandoPE.Parameters.Add("@fecha1", SqlDbType.VarChar).Value = fechaDesde
        comandoPE.Parameters.Add("@fecha2", SqlDbType.VarChar).Value = fechaHasta
        dataAdapterBuscarPE = New SqlDataAdapter(comandoPE)
        Dim dataTableBuscarPE = New DataTable
        ' CommandTimeout is in seconds, and this value replaces the 30-second default.
        comandoPE.CommandTimeout = 1000
        Try

            ' Fill opens the connection if it is closed and closes it again when it finishes, so
            ' no explicit Open is needed.
            dataAdapterBuscarPE.Fill(dataTableBuscarPE)

            ' Clearing the columns drops the previous report's headers, widths and colours; with
            ' AutoGenerateColumns left at its default, the grid then builds one column per
            ' DataTable column, in SELECT order.
            DataGridPETT1.Columns.Clear()
            DataGridPETT1.DataSource = dataTableBuscarPE


            ' An empty result still carries its column schema, so the header code below also runs
            ' when the count shown is 0.
            Label5.Text = dataTableBuscarPE.Rows.Count

            ' Headers are set by position and follow the fifteen SELECT columns: index 0 is
            ' IDPETICIONN4, 7 is IDTRABAJADOR, 13 is CONTABILIZADOPOR and 14 is RESPONSABLE.
            ' Reordering the SELECT changes which header lands on which data.
            DataGridPETT1.Columns(0).HeaderText = "PetSG"
            DataGridPETT1.Columns(0).Width = 65
            DataGridPETT1.Columns(1).HeaderText = "CPD"
            DataGridPETT1.Columns(1).Width = 65
            DataGridPETT1.Columns(2).HeaderText = "Contrato"
            DataGridPETT1.Columns(2).Width = 60

            DataGridPETT1.Columns(3).HeaderText = "ID"
            DataGridPETT1.Columns(3).Width = 30
            DataGridPETT1.Columns(4).HeaderText = "Cliente"
            DataGridPETT1.Columns(4).Width = 180

            DataGridPETT1.Columns(5).HeaderText = "ID"
            DataGridPETT1.Columns(5).Width = 30
            DataGridPETT1.Columns(6).HeaderText = "Subcliente"
            DataGridPETT1.Columns(6).Width = 180

            DataGridPETT1.Columns(7).HeaderText = "SYDANIA"
            DataGridPETT1.Columns(7).Width = 40
            DataGridPETT1.Columns(8).HeaderText = "Trabajador"
            DataGridPETT1.Columns(8).Width = 150

            DataGridPETT1.Columns(9).HeaderText = "ID"
            DataGridPETT1.Columns(9).Width = 30
            DataGridPETT1.Columns(10).HeaderText = "Categoría"
            DataGridPETT1.Columns(10).Width = 100

            DataGridPETT1.Columns(11).HeaderText = "Inicio"
            DataGridPETT1.Columns(11).Width = 75
            DataGridPETT1.Columns(12).HeaderText = "Fin"
            DataGridPETT1.Columns(12).Width = 75
            DataGridPETT1.Columns(13).HeaderText = "Hecho"
            DataGridPETT1.Columns(13).Width = 100

            DataGridPETT1.Columns(14).HeaderText = "Pedido"
            DataGridPETT1.Columns(14).Width = 100


            ' The stop value must equal the last column index, because Columns(i) past the end
            ' throws and the Catch then reports the whole query as failed.
            Dim i = 0
            Do
                DataGridPETT1.Columns(i).HeaderCell.Style.BackColor = Color.Orange
                i += 1
            Loop Until i > 14
        Catch ex As Exception
            ' Any exception from the query or from the column setup lands here, and Exit Sub skips
            ' the rest of the handler.
            MsgBox("No se ha podido obtener los clientes disponibles" & vbNewLine & ex.Message)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ConexionPrivavia.Close()
        Me.Cursor = Cursors.Default

    End Sub


    ''' <summary>
    ''' Reverse of the first report: lists SYDANIA contra rows starting inside the range that have
    ''' no RESTAURACION counterpart in the same range, matched by contract number or by CPD.
    ''' </summary>
    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        Label1.Text = "Estamos viendo contratos que estan en Net4 y no en SG"

        Me.Cursor = Cursors.WaitCursor
        fechaDesde = ""
        fechaDesde = Mid(DateTimePicker1VPETTc.Value, 1, 10)

        fechaHasta = ""
        fechaHasta = Mid(DateTimePicker2VPETTc.Value, 1, 10)

        ' The CTE gathers RESTAURACION rows that start in the range and whose contract exists in
        ' no3001 contra. The LEFT JOIN keeps every contra row, and rd.contrato IS NULL then keeps
        ' only those that matched no CTE row, which makes it an anti-join. Clients '1000' and
        ' '999999' and category '999999' are excluded. The constant '0' AS pet fills the first
        ' column so the layout lines up with the PetSG column of the other reports.
        Dim cadenaSQLPE As String = "WITH RestauracionData AS (
    SELECT 
        contrato, 
        cpd, 
        centro, 
        empresa
    FROM 
        PRIVAVIA.DBO.RESTAURACION r
    INNER JOIN 
        [no3001].[dbo].[contra] c ON r.contrato = c.ctcontrato
    WHERE 
        (TIPOCONTRATO <> 'DIARIO DE CONTRATO' AND TIPOCONTRATO <> 'PRESENCIA SIN')
        AND (FECHAINICIO >= @fecha1 AND FECHAINICIO <= @fecha2)
        AND ((ESTADO <> 'C' AND ESTADO <> 'F') OR ESTADO IS NULL)
)

SELECT 
    '0' AS pet,
    ff.ctcpd, 
    ff.ctcontrato, 
    ff.ctcliente, 
    cl.clnombre, 
    ff.ctcencli, 
    cc.cclnombre, 
    ff.cttrabajador, 
    tr.trnombrecompleto, 
    ff.ctcatepuesto, 
    cat.canombre, 
    ff.ctfechaini, 
    ff.ctfechafinprev, 
    ff.ctfechafinreal
FROM 
    trabajador tr
INNER JOIN 
    contra ff ON tr.trempresa = ff.ctempresa AND tr.trtrabajador = ff.cttrabajador
INNER JOIN 
    catego cat ON cat.cacodigo = ff.ctcatepuesto
INNER JOIN 
    cencli cc ON ff.ctempresa = cc.cclempresa AND ff.ctcentro = cc.cclcentro 
        AND ff.ctcliente = cc.cclcodigo AND ff.ctcencli = cc.cclcentrocliente
INNER JOIN 
    clientes cl ON ff.ctempresa = cl.clempresa AND ff.ctcentro = cl.clcentro 
        AND ff.ctcliente = cl.clcodigo
LEFT JOIN 
    RestauracionData rd ON rd.contrato = ff.ctcontrato OR rd.cpd = ff.ctcpd
WHERE 
    (ff.ctcliente <> '1000' AND ff.ctcliente <> '999999')
    AND (ff.ctfechaini >= @fecha1 AND ff.ctfechaini <= @fecha2)
    AND ff.ctcatepuesto <> '999999'
    AND ff.ctempresa = 1 
    AND ff.ctcpd < '99999999'
    AND rd.contrato IS NULL
ORDER BY 
    ff.ctcontrato"


        Dim dataAdapterBuscarPE As SqlDataAdapter
        Dim comandoPE As SqlCommand
        ' Unlike the first report, this one runs on the SYDANIA connection, where the unqualified
        ' trabajador, contra, catego, cencli and clientes tables resolve.
        comandoPE = New SqlCommand(cadenaSQLPE, ConexionSYDANIA)
        comandoPE.Parameters.Add("@fecha1", SqlDbType.VarChar).Value = fechaDesde
        comandoPE.Parameters.Add("@fecha2", SqlDbType.VarChar).Value = fechaHasta
        dataAdapterBuscarPE = New SqlDataAdapter(comandoPE)
        Dim dataTableBuscarPE = New DataTable
        comandoPE.CommandTimeout = 1000
        Try

            dataAdapterBuscarPE.Fill(dataTableBuscarPE)

            DataGridPETT1.Columns.Clear()
            DataGridPETT1.DataSource = dataTableBuscarPE

            Label5.Text = dataTableBuscarPE.Rows.Count

            ' This result has fourteen columns, so the layout ends at index 13 and has no Pedido
            ' header.
            DataGridPETT1.Columns(0).HeaderText = "PetSG"
            DataGridPETT1.Columns(0).Width = 65
            DataGridPETT1.Columns(1).HeaderText = "CPD"
            DataGridPETT1.Columns(1).Width = 65
            DataGridPETT1.Columns(2).HeaderText = "Contrato"
            DataGridPETT1.Columns(2).Width = 60

            DataGridPETT1.Columns(3).HeaderText = "ID"
            DataGridPETT1.Columns(3).Width = 30
            DataGridPETT1.Columns(4).HeaderText = "Cliente"
            DataGridPETT1.Columns(4).Width = 180


            DataGridPETT1.Columns(5).HeaderText = "ID"
            DataGridPETT1.Columns(5).Width = 30
            DataGridPETT1.Columns(6).HeaderText = "Subcliente"
            DataGridPETT1.Columns(6).Width = 180

            DataGridPETT1.Columns(7).HeaderText = "SYDANIA"
            DataGridPETT1.Columns(7).Width = 40
            DataGridPETT1.Columns(8).HeaderText = "Trabajador"
            DataGridPETT1.Columns(8).Width = 150

            DataGridPETT1.Columns(9).HeaderText = "ID"
            DataGridPETT1.Columns(9).Width = 30
            DataGridPETT1.Columns(10).HeaderText = "Categoría"
            DataGridPETT1.Columns(10).Width = 100

            DataGridPETT1.Columns(11).HeaderText = "Inicio"
            DataGridPETT1.Columns(11).Width = 75
            DataGridPETT1.Columns(12).HeaderText = "Fin"
            DataGridPETT1.Columns(12).Width = 75
            DataGridPETT1.Columns(13).HeaderText = "Hecho"
            DataGridPETT1.Columns(13).Width = 100


            ' Stops after index 13 to match the fourteen-column result; a stop value of 14 would
            ' throw and send a successful query into the Catch.
            Dim i = 0
            Do
                DataGridPETT1.Columns(i).HeaderCell.Style.BackColor = Color.Orange
                i += 1
            Loop Until i > 13
        Catch ex As Exception
            MsgBox("No se ha podido obtener los clientes disponibles" & vbNewLine & ex.Message)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ConexionPrivavia.Close()
        Me.Cursor = Cursors.Default

    End Sub


    ''' <summary>
    ''' Lists RESTAURACION rows that start in the range and have a positive IDPETICIONN4 with no
    ''' matching ptccodigo in the peticion table.
    ''' </summary>
    Private Sub PictureBox4_Click(sender As Object, e As EventArgs) Handles PictureBox4.Click
        Label1.Text = "Estamos viendo peticiones que estan en SG y no en Net4"

        Me.Cursor = Cursors.WaitCursor
        fechaDesde = ""
        fechaDesde = Mid(DateTimePicker1VPETTc.Value, 1, 10)

        fechaHasta = ""
        fechaHasta = Mid(DateTimePicker2VPETTc.Value, 1, 10)


        ' Both database names are built by concatenation: ModoSG2 is appended to PRIVAVIA and
        ' ModoSG to no3, so the AsignacionVariables values choose which pair of databases is
        ' compared. The dates still travel as parameters.
        Dim cadenaSQLSG As String = "SELECT IDPETICIONN4, [CPD],[CONTRATO],[IDCLIENTE],cliente,[IDSUBCLIENTE],SUBCLIENTE,IDTRABAJADOR,TRABAJADOR,
[IDCATEGORIA],CATEGORIA,[FECHAINICIO],[FECHAFIN],[CONTABILIZADOPOR],[RESPONSABLE]
  FROM [PRIVAVIA" & AsignacionVariables.ModoSG2 & "].[dbo].[RESTAURACION] ff
  where  ( tipocontrato <> 'DIARIO DE CONTRATO' AND tipocontrato <> 'PRESENCIA SIN') and (( ESTADO <> 'C' and ESTADO <> 'F') or estado is null) 
  and (fechainicio >= @fecha1 and fechainicio <= @fecha2) and IDPETICIONN4 > 0
  and IDPETICIONN4 not in (select ptccodigo from  [no3" & AsignacionVariables.ModoSG & "].[dbo].peticion )
  order by IDPETICIONN4"


        Dim comandoSG As SqlCommand
        ' Runs on the Privavia connection; peticion is reached only through the concatenated
        ' three-part name.
        comandoSG = New SqlCommand(cadenaSQLSG, ConexionPrivavia)
        comandoSG.Parameters.Add("@fecha1", SqlDbType.VarChar).Value = fechaDesde
        comandoSG.Parameters.Add("@fecha2", SqlDbType.VarChar).Value = fechaHasta
        Dim dataAdapterBuscarSG As SqlDataAdapter

        dataAdapterBuscarSG = New SqlDataAdapter(comandoSG)
        Dim dataTableBuscarSG = New DataTable

        comandoSG.CommandTimeout = 1000
        Try

            dataAdapterBuscarSG.Fill(dataTableBuscarSG)

            DataGridPETT1.Columns.Clear()
            DataGridPETT1.DataSource = dataTableBuscarSG


            Label5.Text = dataTableBuscarSG.Rows.Count

            ' The SELECT list repeats the first report's fifteen columns in the same order, so the
            ' same headers and widths apply.
            DataGridPETT1.Columns(0).HeaderText = "PetSG"
            DataGridPETT1.Columns(0).Width = 65
            DataGridPETT1.Columns(1).HeaderText = "CPD"
            DataGridPETT1.Columns(1).Width = 65
            DataGridPETT1.Columns(2).HeaderText = "Contrato"
            DataGridPETT1.Columns(2).Width = 60

            DataGridPETT1.Columns(3).HeaderText = "ID"
            DataGridPETT1.Columns(3).Width = 30
            DataGridPETT1.Columns(4).HeaderText = "Cliente"
            DataGridPETT1.Columns(4).Width = 180

            DataGridPETT1.Columns(5).HeaderText = "ID"
            DataGridPETT1.Columns(5).Width = 30
            DataGridPETT1.Columns(6).HeaderText = "Subcliente"
            DataGridPETT1.Columns(6).Width = 180

            DataGridPETT1.Columns(7).HeaderText = "SYDANIA"
            DataGridPETT1.Columns(7).Width = 40
            DataGridPETT1.Columns(8).HeaderText = "Trabajador"
            DataGridPETT1.Columns(8).Width = 150

            DataGridPETT1.Columns(9).HeaderText = "ID"
            DataGridPETT1.Columns(9).Width = 30
            DataGridPETT1.Columns(10).HeaderText = "Categoría"
            DataGridPETT1.Columns(10).Width = 100

            DataGridPETT1.Columns(11).HeaderText = "Inicio"
            DataGridPETT1.Columns(11).Width = 75
            DataGridPETT1.Columns(12).HeaderText = "Fin"
            DataGridPETT1.Columns(12).Width = 75
            DataGridPETT1.Columns(13).HeaderText = "Hecho"
            DataGridPETT1.Columns(13).Width = 100

            DataGridPETT1.Columns(14).HeaderText = "Pedido"
            DataGridPETT1.Columns(14).Width = 100

            Dim i = 0
            Do
                DataGridPETT1.Columns(i).HeaderCell.Style.BackColor = Color.Orange
                i += 1
            Loop Until i > 14
        Catch ex As Exception
            MsgBox("No se ha podido obtener los clientes disponibles" & vbNewLine & ex.Message)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ConexionPrivavia.Close()
        Me.Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Reverse of the previous report: lists empresa-1 peticion rows starting in the range whose
    ''' code is absent from the IDPETICIONN4 values of RESTAURACION rows with the same empresa,
    ''' range and accepted contract types.
    ''' </summary>
    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3.Click
        Label1.Text = "Estamos viendo peticiones que estan en Net4 y no en SG"

        Me.Cursor = Cursors.WaitCursor
        fechaDesde = ""
        fechaDesde = Mid(DateTimePicker1VPETTc.Value, 1, 10)

        fechaHasta = ""
        fechaHasta = Mid(DateTimePicker2VPETTc.Value, 1, 10)


        ' The inner joins list a request only when it has client, subclient, assignment, worker
        ' and cpd rows. DISTINCT drops identical rows that the joins repeat, but a request with
        ' two assigned workers still yields two rows. The constants fill CONTRATO, CATEGORIA,
        ' CONTABILIZADOPOR and RESPONSABLE, keeping the fifteen-column shape that the header code
        ' indexes up to 14.
        Dim cadenaSQLSG As String = "SELECT distinct ptccodigo, cpdcodigo,'0' as [CONTRATO],ptccliente,clnombre,ptccencli,cclnombre,asgtrabajador,trnombrecompleto,
ptccatepuesto,'' as CATEGORIA,ptcfechaini,ptcfechafinprev,'' as [CONTABILIZADOPOR],'' as [RESPONSABLE]
  FROM peticion 
  inner join clientes on clempresa = ptcempresa and clcodigo = ptccliente and clcentro = ptccentro
  inner join cencli on cclempresa = ptcempresa and cclcodigo = ptccliente and cclcentrocliente = ptccencli and cclcentro = ptccentro
  inner join asignaciones on asgpeticion = ptccodigo
  inner join trabajador on trempresa = ptcempresa and TRtrabajador = asgtrabajador
  inner join cpd ON cpdempresa = ptcempresa and ptccodigo = cpdpeticion AND cpdcentro = ptccentro
  where   ptcempresa = '1' and (ptcfechaini >= @fecha1 and ptcfechaini <= @fecha2) 
  and ptccodigo not in (select IDPETICIONN4 from  PRIVAVIA.[dbo].RESTAURACION
  where EMPRESA = '1' and (fechainicio >= @fecha1 and fechainicio <= @fecha2) 
and (TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN')
AND (IDPETICIONN4 IS not NULL AND IDPETICIONN4 > '0' )) order by ptccodigo"


        Dim comandoSG As SqlCommand
        ' SYDANIA connection; peticion, clientes, cencli, asignaciones, trabajador and cpd resolve
        ' in its default database.
        comandoSG = New SqlCommand(cadenaSQLSG, ConexionSYDANIA)
        comandoSG.Parameters.Add("@fecha1", SqlDbType.VarChar).Value = fechaDesde
        comandoSG.Parameters.Add("@fecha2", SqlDbType.VarChar).Value = fechaHasta
        Dim dataAdapterBuscarSG As SqlDataAdapter

        dataAdapterBuscarSG = New SqlDataAdapter(comandoSG)
        Dim dataTableBuscarSG = New DataTable

        comandoSG.CommandTimeout = 1000
        Try

            dataAdapterBuscarSG.Fill(dataTableBuscarSG)

            DataGridPETT1.Columns.Clear()
            DataGridPETT1.DataSource = dataTableBuscarSG

            Label5.Text = dataTableBuscarSG.Rows.Count

            ' Here index 1 shows cpdcodigo and index 9 shows ptccatepuesto, under the same headers
            ' as the RESTAURACION reports.
            DataGridPETT1.Columns(0).HeaderText = "PetSG"
            DataGridPETT1.Columns(0).Width = 65
            DataGridPETT1.Columns(1).HeaderText = "CPD"
            DataGridPETT1.Columns(1).Width = 65
            DataGridPETT1.Columns(2).HeaderText = "Contrato"
            DataGridPETT1.Columns(2).Width = 60

            DataGridPETT1.Columns(3).HeaderText = "ID"
            DataGridPETT1.Columns(3).Width = 30
            DataGridPETT1.Columns(4).HeaderText = "Cliente"
            DataGridPETT1.Columns(4).Width = 180

            DataGridPETT1.Columns(5).HeaderText = "ID"
            DataGridPETT1.Columns(5).Width = 30
            DataGridPETT1.Columns(6).HeaderText = "Subcliente"
            DataGridPETT1.Columns(6).Width = 180

            DataGridPETT1.Columns(7).HeaderText = "SYDANIA"
            DataGridPETT1.Columns(7).Width = 40
            DataGridPETT1.Columns(8).HeaderText = "Trabajador"
            DataGridPETT1.Columns(8).Width = 150

            DataGridPETT1.Columns(9).HeaderText = "ID"
            DataGridPETT1.Columns(9).Width = 30
            DataGridPETT1.Columns(10).HeaderText = "Categoría"
            DataGridPETT1.Columns(10).Width = 100

            DataGridPETT1.Columns(11).HeaderText = "Inicio"
            DataGridPETT1.Columns(11).Width = 75
            DataGridPETT1.Columns(12).HeaderText = "Fin"
            DataGridPETT1.Columns(12).Width = 75
            DataGridPETT1.Columns(13).HeaderText = "Hecho"
            DataGridPETT1.Columns(13).Width = 100

            DataGridPETT1.Columns(14).HeaderText = "Pedido"
            DataGridPETT1.Columns(14).Width = 100

            Dim i = 0
            Do
                DataGridPETT1.Columns(i).HeaderCell.Style.BackColor = Color.Orange
                i += 1
            Loop Until i > 14
        Catch ex As Exception
            MsgBox("No se ha podido obtener los clientes disponibles" & vbNewLine & ex.Message)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ConexionPrivavia.Close()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Lists requests starting in the range that have an open RESTAURACION row with neither
    ''' CONTRATO nor cpd filled, and that have no empresa-1 cpd table row starting in the range.
    ''' </summary>
    Private Sub PictureBox5_Click(sender As Object, e As EventArgs) Handles PictureBox5.Click
        Label1.Text = "Si petición en net4 y no contrato en net4"

        Me.Cursor = Cursors.WaitCursor
        fechaDesde = ""
        fechaDesde = Mid(DateTimePicker1VPETTc.Value, 1, 10)

        fechaHasta = ""
        fechaHasta = Mid(DateTimePicker2VPETTc.Value, 1, 10)


        ' RESTAURACION is joined by IDPETICIONN4 = ptccodigo, and its database name takes the
        ' ModoSG2 suffix. Because the WHERE requires CONTRATO to be null, the Contrato column of
        ' this result is always empty.
        Dim cadenaSQLSG As String = "SELECT distinct ptccodigo, cpd,[CONTRATO],ptccliente,clnombre,ptccencli,cclnombre,asgtrabajador,trnombrecompleto,
ptccatepuesto,'' as CATEGORIA,ptcfechaini,ptcfechafinprev,'' as [CONTABILIZADOPOR],'' as [RESPONSABLE]
  FROM peticion 
  inner join clientes on clempresa = ptcempresa and clcodigo = ptccliente and clcentro = ptccentro
  inner join cencli on cclempresa = ptcempresa and cclcodigo = ptccliente and cclcentrocliente = ptccencli and cclcentro = ptccentro
  inner join asignaciones on asgpeticion = ptccodigo
  inner join trabajador on trempresa = ptcempresa and TRtrabajador = asgtrabajador
    inner join PRIVAVIA" & AsignacionVariables.ModoSG2 & ".DBO.RESTAURACION on idpeticionn4 = ptccodigo
    where   ptcempresa = '1' and (ptcfechaini >= @fecha1 and ptcfechaini <= @fecha2) 
    AND ( ESTADO is null or ( ESTADO <> 'C' and ESTADO <> 'F' )) and CONTRATO is null and cpd is null
  and ptccodigo not in (select cpdpeticion from  cpd
  where (cpdfechaini >= @fecha1 AND cpdfechaini <= @fecha2)
   and cpdempresa = '1' and cpdpeticion is not null) order by ptccodigo"

        Dim comandoSG As SqlCommand
        ' SYDANIA connection, as in the other peticion-based reports.
        comandoSG = New SqlCommand(cadenaSQLSG, ConexionSYDANIA)
        comandoSG.Parameters.Add("@fecha1", SqlDbType.VarChar).Value = fechaDesde
        comandoSG.Parameters.Add("@fecha2", SqlDbType.VarChar).Value = fechaHasta
        Dim dataAdapterBuscarSG As SqlDataAdapter

        dataAdapterBuscarSG = New SqlDataAdapter(comandoSG)
        Dim dataTableBuscarSG = New DataTable

        comandoSG.CommandTimeout = 1000
        Try

            dataAdapterBuscarSG.Fill(dataTableBuscarSG)

            DataGridPETT1.Columns.Clear()
            DataGridPETT1.DataSource = dataTableBuscarSG

            Label5.Text = dataTableBuscarSG.Rows.Count

            DataGridPETT1.Columns(0).HeaderText = "PetSG"
            DataGridPETT1.Columns(0).Width = 65
            DataGridPETT1.Columns(1).HeaderText = "CPD"
            DataGridPETT1.Columns(1).Width = 65
            DataGridPETT1.Columns(2).HeaderText = "Contrato"
            DataGridPETT1.Columns(2).Width = 60

            DataGridPETT1.Columns(3).HeaderText = "ID"
            DataGridPETT1.Columns(3).Width = 30
            DataGridPETT1.Columns(4).HeaderText = "Cliente"
            DataGridPETT1.Columns(4).Width = 180

            DataGridPETT1.Columns(5).HeaderText = "ID"
            DataGridPETT1.Columns(5).Width = 30
            DataGridPETT1.Columns(6).HeaderText = "Subcliente"
            DataGridPETT1.Columns(6).Width = 180

            DataGridPETT1.Columns(7).HeaderText = "SYDANIA"
            DataGridPETT1.Columns(7).Width = 40
            DataGridPETT1.Columns(8).HeaderText = "Trabajador"
            DataGridPETT1.Columns(8).Width = 150

            DataGridPETT1.Columns(9).HeaderText = "ID"
            DataGridPETT1.Columns(9).Width = 30
            DataGridPETT1.Columns(10).HeaderText = "Categoría"
            DataGridPETT1.Columns(10).Width = 100

            DataGridPETT1.Columns(11).HeaderText = "Inicio"
            DataGridPETT1.Columns(11).Width = 75
            DataGridPETT1.Columns(12).HeaderText = "Fin"
            DataGridPETT1.Columns(12).Width = 75
            DataGridPETT1.Columns(13).HeaderText = "Hecho"
            DataGridPETT1.Columns(13).Width = 100

            DataGridPETT1.Columns(14).HeaderText = "Pedido"
            DataGridPETT1.Columns(14).Width = 100

            ' Fifteen columns again, matching the SELECT list, so the loop ends at index 14.
            Dim i = 0
            Do
                DataGridPETT1.Columns(i).HeaderCell.Style.BackColor = Color.Orange
                i += 1
            Loop Until i > 14
        Catch ex As Exception
            MsgBox("No se ha podido obtener los clientes disponibles" & vbNewLine & ex.Message)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ConexionPrivavia.Close()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Lists each worker and request where the worker is assigned to an empresa-1 request in force
    ''' on the start date but has no contra row in force on that date for a client other than
    ''' '999999'.
    ''' </summary>
    Private Sub PictureBox6_Click(sender As Object, e As EventArgs) Handles PictureBox6.Click
        Label1.Text = "Estamos viendo trabajadores que no tienen contrato y si petición"

        Me.Cursor = Cursors.WaitCursor
        fechaDesde = ""
        fechaDesde = Mid(DateTimePicker1VPETTc.Value, 1, 10)

        fechaHasta = ""
        fechaHasta = Mid(DateTimePicker2VPETTc.Value, 1, 10)

        ' Only @fecha1 appears, so both the request and the contract are tested against the single
        ' start date. The NOT IN subquery has no empresa filter, so a contract in any empresa
        ' keeps the worker off the list.
        Dim cadenaSQLSG As String = "select distinct asgtrabajador, ptccodigo from asignaciones
        inner join peticion on ptcempresa = asgempresa and ptccodigo = asgpeticion
        where asgtrabajador not in (select cttrabajador from contra 
        where (@fecha1 BETWEEN ctfechaini AND ctfechafinprev ) AND  CTCLIENTE <> '999999'  )
        and  (@fecha1 BETWEEN ptcfechaini AND ptcfechafinprev)
        and ptcempresa = '1' order by asgtrabajador"
        Dim comandoSG As SqlCommand
        comandoSG = New SqlCommand(cadenaSQLSG, ConexionSYDANIA)
        ' Only the start date is bound, because this query references no other parameter.
        comandoSG.Parameters.Add("@fecha1", SqlDbType.VarChar).Value = fechaDesde
        Dim dataAdapterBuscarSG As SqlDataAdapter
        dataAdapterBuscarSG = New SqlDataAdapter(comandoSG)
        Dim dataTableBuscarSG = New DataTable
        comandoSG.CommandTimeout = 1000
        Try

            dataAdapterBuscarSG.Fill(dataTableBuscarSG)

            DataGridPETT1.Columns.Clear()
            DataGridPETT1.DataSource = dataTableBuscarSG

            Label5.Text = dataTableBuscarSG.Rows.Count

            ' The result has two columns: the worker code and the request code.
            DataGridPETT1.Columns(0).HeaderText = "Tra"
            DataGridPETT1.Columns(0).Width = 65
            DataGridPETT1.Columns(1).HeaderText = "PetN4"
            DataGridPETT1.Columns(1).Width = 65


            ' Stops after index 1, the second and last column.
            Dim i = 0
            Do
                DataGridPETT1.Columns(i).HeaderCell.Style.BackColor = Color.Orange
                i += 1
            Loop Until i > 1
        Catch ex As Exception
            MsgBox("No se ha podido obtener los trabajadores sin contrato" & vbNewLine & ex.Message)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ConexionPrivavia.Close()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Keeps the start no later than the end: when the start moves past the end, the end is set to
    ''' the start.
    ''' </summary>
    Private Sub DateTimePicker1VPETTc_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1VPETTc.ValueChanged
        ' Mid on these Date values expects day, month and year at positions 1, 4 and 7, as in
        ' dd/MM/yyyy text; a culture with another layout would mix up the pieces.
        Dim dia1 = Mid(DateTimePicker1VPETTc.Value, 1, 2)
        Dim dia2 = Mid(DateTimePicker2VPETTc.Value, 1, 2)

        Dim mes1 = Mid(DateTimePicker1VPETTc.Value, 4, 2)
        Dim mes2 = Mid(DateTimePicker2VPETTc.Value, 4, 2)

        Dim anho1 = Mid(DateTimePicker1VPETTc.Value, 7, 4)
        Dim anho2 = Mid(DateTimePicker2VPETTc.Value, 7, 4)

        ' Reordering to yyyyMMdd makes string order match date order. For example, dd=31 and mm=01
        ' give yyyy0131, which sorts below yyyy0201 from dd=01 and mm=02, even though '31' > '01'.
        Dim fecha1temp = anho1 + mes1 + dia1
        Dim fecha2temp = anho2 + mes2 + dia2

        If fecha1temp > fecha2temp Then
            fecha1temp = dia1 + "/" + mes1 + "/" + anho1
            ' Assigning the String converts it back to a Date in the current culture. This raises
            ' the end picker's ValueChanged, where the dates are now equal, so nothing changes and
            ' the handlers do not loop.
            DateTimePicker2VPETTc.Value = fecha1temp
        End If


    End Sub


    ''' <summary>
    ''' Mirror of the start handler: when the end moves before the start, the start is set to the
    ''' end.
    ''' </summary>
    Private Sub DateTimePicker2VPETTc_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2VPETTc.ValueChanged
        Dim dia1 = Mid(DateTimePicker1VPETTc.Value, 1, 2)
        Dim dia2 = Mid(DateTimePicker2VPETTc.Value, 1, 2)

        Dim mes1 = Mid(DateTimePicker1VPETTc.Value, 4, 2)
        Dim mes2 = Mid(DateTimePicker2VPETTc.Value, 4, 2)

        Dim anho1 = Mid(DateTimePicker1VPETTc.Value, 7, 4)
        Dim anho2 = Mid(DateTimePicker2VPETTc.Value, 7, 4)

        Dim fecha1temp = anho1 + mes1 + dia1
        Dim fecha2temp = anho2 + mes2 + dia2

        If fecha2temp < fecha1temp Then
            fecha2temp = dia2 + "/" + mes2 + "/" + anho2
            ' This raises the start picker's handler, which finds the two dates equal and stops.
            DateTimePicker1VPETTc.Value = fecha2temp
        End If

    End Sub

    ''' <summary>
    ''' Lists open RESTAURACION rows with a contract that start exactly on the start date. A row is
    ''' kept only when neither its contract nor any in-force contract of the same worker has an
    ''' a22red row with araccion 'MA'.
    ''' </summary>
    Private Sub PictureBox7_Click(sender As Object, e As EventArgs) Handles PictureBox7.Click
        Label1.Text = "Estamos viendo trabajadores que no tienen MA"

        Me.Cursor = Cursors.WaitCursor
        fechaDesde = ""
        ' Only the start date is read; this report does not use the end picker.
        fechaDesde = Mid(DateTimePicker1VPETTc.Value, 1, 10)


        ' The first NOT IN looks up the contract itself in a22red for the same empresa and centro.
        ' The second checks every no3001 contra row of the worker that covers the date, using
        ' ctfechafinreal when present and ctfechafinprev otherwise. ESTADO 'P' is excluded here as
        ' well as 'F' and 'C'. RESTAURACION resolves in the Privavia connection's default
        ' database.
        Dim cadenaSQLMA As String = "select CPD,CONTRATO,IDTRABAJADOR,TRABAJADOR,FECHAINICIO,FECHAFIN from RESTAURACION
                    where FECHAINICIO = @fecha1
                    AND ((ESTADO <> 'F' and ESTADO <> 'C' and ESTADO <> 'P')  OR ESTADO IS NULL)
                    and CONTRATO is not null
                    and (TIPOCONTRATO <> 'DIARIO DE CONTRATO' AND TIPOCONTRATO <> 'PRESENCIA SIN')
                    AND CONTRATO NOT IN (Select arcontrato from no3001.dbo.a22red 
                    WHERE arempresa = EMPRESA and arcentro = CENTRO and arcontrato = contrato AND araccion = 'MA' )
                    AND IDTRABAJADOR NOT IN (Select cttrabajador from no3001.dbo.contra 
                    INNER JOIN no3001.dbo.a22red ON ctempresa = arempresa and arcentro = ctcentro and arcontrato = ctcontrato
                    WHERE (@fecha1 BETWEEN ctfechaini AND isnull(ctfechafinreal,ctfechafinprev)) and arcentro = CENTRO AND cttrabajador = IDTRABAJADOR 
                    AND  arempresa = EMPRESA AND araccion = 'MA')"


        Dim comandoMA As SqlCommand
        comandoMA = New SqlCommand(cadenaSQLMA, ConexionPrivavia)
        comandoMA.Parameters.Add("@fecha1", SqlDbType.VarChar).Value = fechaDesde
        Dim dataAdapterBuscarMA As SqlDataAdapter

        dataAdapterBuscarMA = New SqlDataAdapter(comandoMA)
        Dim dataTableBuscarMA = New DataTable

        comandoMA.CommandTimeout = 1000
        Try

            dataAdapterBuscarMA.Fill(dataTableBuscarMA)

            DataGridPETT1.Columns.Clear()
            DataGridPETT1.DataSource = dataTableBuscarMA


            Label5.Text = dataTableBuscarMA.Rows.Count

            ' The six columns arrive in SELECT order: CPD, CONTRATO, IDTRABAJADOR, TRABAJADOR,
            ' FECHAINICIO and FECHAFIN.
            DataGridPETT1.Columns(0).HeaderText = "CPD"
            DataGridPETT1.Columns(0).Width = 65
            DataGridPETT1.Columns(1).HeaderText = "Contrato"
            DataGridPETT1.Columns(1).Width = 65

            DataGridPETT1.Columns(2).HeaderText = "ID"
            DataGridPETT1.Columns(2).Width = 60
            DataGridPETT1.Columns(3).HeaderText = "Trabajador"
            DataGridPETT1.Columns(3).Width = 200

            DataGridPETT1.Columns(4).HeaderText = "Inicio"
            DataGridPETT1.Columns(4).Width = 80
            DataGridPETT1.Columns(5).HeaderText = "Fin"
            DataGridPETT1.Columns(5).Width = 80


            ' Stops after index 5, the last of the six columns.
            Dim i = 0
            Do
                DataGridPETT1.Columns(i).HeaderCell.Style.BackColor = Color.Orange
                i += 1
            Loop Until i > 5
        Catch ex As Exception
            MsgBox("No se ha podido obtener los clientes disponibles" & vbNewLine & ex.Message)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ConexionPrivavia.Close()
        Me.Cursor = Cursors.Default

    End Sub
End Class
