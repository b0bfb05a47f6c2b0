' Lists the contracts of the worker whose social security number is held in
' AsignacionVariables.NumSS, restricted to company code '3', sorted by start date descending. Load
' queries worker, category, client centre, contract and client rows with one parameterised
' command, fills a DataTable and binds it to DataGridView1. It then configures the columns by
' index. NumSS is read once at load, so it has to be assigned before the form opens.
Imports System.Data.SqlClient
Public Class ContratosOUT1
    Private Sub ContratosOUT1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Cursor.Default is set only at the end of the Using block, once the grid is configured.
        Me.Cursor = Cursors.WaitCursor
        ':::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        ':::::: APERTURA CONEXION CONTRATOS DEL TRABAJADOR ::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        ':::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        Using cnContratos As New SqlConnection(CadenaConexionSYDANIA)
        cnContratos.Open()
        ' The query has the same join shape as ContratosETT1: the ON clauses bind inside out, from
        ' contra with clientes outward to trabajador. Only the WHERE company code differs, '3' for
        ' both the worker and the client. Since clientes also matches contra.ctempresa, only
        ' contracts of that company appear. Any contract missing its client, client centre or
        ' category row is dropped by the inner joins.
        Dim cmContratos As New SqlCommand("SELECT        contra.cttrabajador, contra.ctcontrato, contra.ctfechaini, contra.ctfechafinprev, contra.ctfechafinreal, catego.canombre, clientes.clnombre, cencli.cclnombre, contra.ctdurcontra, trabajador.trnumss, contra.cthorassemana, 
                         contra.cthorasdia, contra.ctgrutar, contra.ctcpd
FROM            trabajador INNER JOIN
                         catego INNER JOIN
                         cencli INNER JOIN
                         contra INNER JOIN
                         clientes ON contra.ctcliente = clientes.clcodigo AND contra.ctempresa = clientes.clempresa AND contra.ctcentro = clientes.clcentro ON contra.ctcencli = cencli.cclcentrocliente AND cencli.cclcodigo = clientes.clcodigo AND 
                         cencli.cclempresa = contra.ctempresa AND cencli.cclcentro = contra.ctcentro ON catego.cacodigo = contra.ctcatepuesto ON trabajador.trtrabajador = contra.cttrabajador
                         WHERE dbo.trabajador.trnumss = @NumSS and dbo.trabajador.trempresa = '3' AND clientes.clempresa = '3'
                         ORDER BY dbo.contra.ctfechaini desc", cnContratos)
        ' NumSS travels as a string parameter; a Nothing value turns into an empty string through
        ' the concatenation.
        cmContratos.Parameters.AddWithValue("@NumSS", "" & AsignacionVariables.NumSS)

        Dim dataadapterContratos As New SqlDataAdapter(cmContratos)
        Dim tablaContratos As New DataTable()
        ' Fill adds fourteen columns in SELECT order, whether or not any rows come back, so the
        ' column setup below can use fixed indexes.
        dataadapterContratos.Fill(tablaContratos)

        DataGridView1.DataSource = tablaContratos

        ' Index 0 is the worker code, 3 the planned end date, 8 the contract duration and 9 the
        ' social security number. These are hidden from the grid, and adding or reordering SELECT
        ' columns would shift every index below.
        DataGridView1.Columns(0).Visible = False
        DataGridView1.Columns(1).HeaderText = "Contrato"
        DataGridView1.Columns(1).Width = 80
        DataGridView1.Columns(2).HeaderText = "Fecha Inicio"
        DataGridView1.Columns(2).Width = 80
        DataGridView1.Columns(3).Visible = False
        DataGridView1.Columns(4).HeaderText = "Fecha fin real"
        DataGridView1.Columns(4).Width = 80
        DataGridView1.Columns(5).HeaderText = "Categoria"
        DataGridView1.Columns(5).Width = 150
        DataGridView1.Columns(6).Width = 220
        DataGridView1.Columns(6).HeaderText = "Cliente"
        DataGridView1.Columns(7).Width = 220
        DataGridView1.Columns(7).HeaderText = "SubCliente"
        DataGridView1.Columns(8).Visible = False
        DataGridView1.Columns(9).Visible = False
        DataGridView1.Columns(10).Width = 80
        DataGridView1.Columns(10).HeaderText = "Horas Semana"
        DataGridView1.Columns(11).Width = 80
        DataGridView1.Columns(11).HeaderText = "Horas dia"
        DataGridView1.Columns(12).Width = 50
        DataGridView1.Columns(12).HeaderText = "Cotización"
        DataGridView1.Columns(13).Width = 100
        DataGridView1.Columns(13).HeaderText = "CPD"
        ' LightSteelBlue is this form's grid colour, distinct from the other contract forms.
        DataGridView1.DefaultCellStyle.BackColor = Color.LightSteelBlue

        Me.Cursor = Cursors.Default
        ':::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        ':::::: CIERRE CONEXION CONTRATOS DEL TRABAJADOR :::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        ':::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::

        End Using
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs)
        ContratosETT1.Close()
        ContratosALD.Close()
        ContratosRIA.Close()
        Me.Close()
    End Sub

End Class
