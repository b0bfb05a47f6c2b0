' Shows in a grid every contract of the worker whose social security number is in
' AsignacionVariables.NumSS, across all companies, newest start date first. The Load handler opens
' a connection and runs one parameterised query that joins worker, contract, client, client centre
' and category rows. It fills a DataTable from that query, binds it to DataGridView1, then hides
' and labels columns by their position. NumSS must be assigned before the form loads, because Load
' reads it once and the grid is not queried again.
Imports System.Data.SqlClient

Public Class ContratosALD
    Private Sub ContratosALD_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The wait cursor is set back only at the end of the Using block, after the grid is bound
        ' and configured.
        Me.Cursor = Cursors.WaitCursor
        ':::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        ':::::: APERTURA CONEXION CONTRATOS DEL TRABAJADOR ::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        ':::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        Using cnContratos As New SqlConnection(CadenaConexionSYDANIA)
        cnContratos.Open()
        ' Unlike the other contract forms, this query has no company filter and joins trabajador
        ' on worker code and company, so a contract is listed only with the worker row of its own
        ' company. It also returns contra.ctempresa as the second column, which moves every later
        ' column one index higher than in those forms. Because every join is an INNER JOIN, a
        ' contract with no matching client, client centre or category row is left out.
        Dim cmContratos As New SqlCommand("SELECT       contra.cttrabajador,contra.ctempresa,  contra.ctcontrato, contra.ctfechaini, contra.ctfechafinprev, contra.ctfechafinreal, catego.canombre, clientes.clnombre, cencli.cclnombre, 
contra.ctdurcontra, trabajador.trnumss, contra.cthorassemana,                   
contra.cthorasdia, contra.ctgrutar, contra.ctcpd                 
FROM            trabajador 
INNER JOIN                           contra ON 
  trabajador.trtrabajador = contra.cttrabajador and trabajador.trempresa = contra.ctempresa
INNER JOIN                           clientes ON contra.ctcliente = clientes.clcodigo AND contra.ctempresa = clientes.clempresa AND contra.ctcentro = clientes.clcentro

INNER JOIN                           cencli ON contra.ctcencli = cencli.cclcentrocliente AND cencli.cclcodigo = clientes.clcodigo AND       
cencli.cclempresa = contra.ctempresa AND cencli.cclcentro = contra.ctcentro
INNER JOIN                           catego ON catego.cacodigo = contra.ctcatepuesto
    
WHERE (trabajador.trnumss = @NumSS)          
               
ORDER BY contra.ctfechaini DESC", cnContratos)
        ' Concatenating with an empty string always sends the value as text, and a Nothing NumSS
        ' becomes an empty string rather than a null parameter.
        cmContratos.Parameters.AddWithValue("@NumSS", "" & AsignacionVariables.NumSS)

        Dim dataadapterContratos As New SqlDataAdapter(cmContratos)
        Dim tablaContratos As New DataTable()
        ' Fill creates the columns in SELECT order, fifteen here, and creates them even when no
        ' rows match, so the index-based setup below still finds them for a worker with no
        ' contracts.
        dataadapterContratos.Fill(tablaContratos)

        DataGridView1.DataSource = tablaContratos

        ' Columns are addressed by position and must follow the SELECT list: 0 is the worker code,
        ' 4 the planned end date, 9 the contract duration and 10 the social security number.
        ' Hidden columns stay in the DataTable but are not shown.
        DataGridView1.Columns(0).Visible = False
        DataGridView1.Columns(1).HeaderText = "EMP"
        DataGridView1.Columns(1).Width = 40
        DataGridView1.Columns(2).HeaderText = "Contrato"
        DataGridView1.Columns(2).Width = 80
        DataGridView1.Columns(3).HeaderText = "Fecha Inicio"
        DataGridView1.Columns(3).Width = 80
        DataGridView1.Columns(4).Visible = False
        DataGridView1.Columns(5).HeaderText = "Fecha fin real"
        DataGridView1.Columns(5).Width = 80
        DataGridView1.Columns(6).HeaderText = "Categoria"
        DataGridView1.Columns(6).Width = 150
        DataGridView1.Columns(7).Width = 220
        DataGridView1.Columns(7).HeaderText = "Cliente"
        DataGridView1.Columns(8).Width = 220
        DataGridView1.Columns(8).HeaderText = "SubCliente"
        DataGridView1.Columns(9).Visible = False
        DataGridView1.Columns(10).Visible = False
        DataGridView1.Columns(11).Width = 80
        DataGridView1.Columns(11).HeaderText = "Horas Semana"
        DataGridView1.Columns(12).Width = 80
        DataGridView1.Columns(12).HeaderText = "Horas dia"
        DataGridView1.Columns(13).Width = 50
        DataGridView1.Columns(13).HeaderText = "Cotización"
        DataGridView1.Columns(14).Width = 100
        DataGridView1.Columns(14).HeaderText = "CPD"
        ' Each contract form uses its own grid colour, Honeydew here, to tell them apart.
        DataGridView1.DefaultCellStyle.BackColor = Color.Honeydew

        Me.Cursor = Cursors.Default
        ':::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        ':::::: CIERRE CONEXION CONTRATOS DEL TRABAJADOR :::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        ':::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::

        End Using
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs)
        ContratosOUT1.Close()
        ContratosETT1.Close()
        ContratosRIA.Close()
        Me.Close()
    End Sub

End Class
