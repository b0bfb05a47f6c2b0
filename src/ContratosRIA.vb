' Shows a worker's contract history when the form loads. The load handler selects the contracts of
' the worker whose social security number is in NumSS, with category, client and client-centre
' names, for company '6' only, newest start date first. The rows are filled into a DataTable bound
' to DataGridView1. Columns are then hidden, titled and sized by position. The wait cursor set at
' the start is put back only at the end.
Imports System.Data.SqlClient
Public Class ContratosRIA
    Private Sub ContratosRIA_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Cursor = Cursors.WaitCursor
        Using cnContratos As New SqlConnection(CadenaConexionSYDANIA)
        cnContratos.Open()
        'Cargo la conexión con la tabla de condiciones laborales de GALVONOR mediante el numss del trabajador.
        Dim cmContratos As New SqlClient.SqlCommand _
           ("SELECT        contra.cttrabajador, contra.ctcontrato, contra.ctfechaini, contra.ctfechafinprev, contra.ctfechafinreal, catego.canombre, clientes.clnombre, cencli.cclnombre, contra.ctdurcontra, trabajador.trnumss, contra.cthorassemana, 
                         contra.cthorasdia, contra.ctgrutar, contra.ctcpd
                         FROM            trabajador INNER JOIN
                         catego INNER JOIN
                         cencli INNER JOIN
                         contra INNER JOIN
                         clientes ON contra.ctcliente = clientes.clcodigo AND contra.ctempresa = clientes.clempresa AND contra.ctcentro = clientes.clcentro ON contra.ctcencli = cencli.cclcentrocliente AND cencli.cclcodigo = clientes.clcodigo AND 
                         cencli.cclempresa = contra.ctempresa AND cencli.cclcentro = contra.ctcentro ON catego.cacodigo = contra.ctcatepuesto ON trabajador.trtrabajador = contra.cttrabajador
                                    WHERE (trabajador.trnumss = @NumSS) AND (contra.ctempresa = '6') and dbo.trabajador.trempresa = '6'
                                    ORDER BY contra.ctfechaini DESC", cnContratos)
        ' A Nothing NumSS is sent as an empty string, so the parameter always carries a value.
        cmContratos.Parameters.Add("@NumSS", SqlDbType.NVarChar).Value = If(NumSS, String.Empty)
        Dim dataadapterContratos As New SqlClient.SqlDataAdapter(cmContratos)
        Dim tablaContratos As New DataTable
        ' Fill loads every matching row into the DataTable. The table stays usable after End Using
        ' closes the connection, which is why the column setup can run after it.
        dataadapterContratos.Fill(tablaContratos)
        DataGridView1.DataSource = tablaContratos
        End Using
        ' Column indexes follow the SELECT list order. Index 0 is cttrabajador, 3 the planned end
        ' date, 8 the duration and 9 the NumSS, and all four are hidden. Adding or reordering
        ' selected columns shifts every index that follows.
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
        ' Index 12 is ctgrutar.
        DataGridView1.Columns(12).HeaderText = "Cotización"

        DataGridView1.Columns(13).Width = 100
        DataGridView1.Columns(13).HeaderText = "CPD"
        DataGridView1.DefaultCellStyle.BackColor = Color.Honeydew
        Me.Cursor = Cursors.Default
    End Sub
End Class
