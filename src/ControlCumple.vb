' Lists the workers of one company whose birthday matches a chosen day and who hold a contract
' covering that date. Load fills the company combo, with a per-user or a full query. The button
' then reads that combo's SelectedValue and the date picker, and queries no3001 trabajador with an
' EXISTS over contra. It binds the result to the grid, styles its six columns and shows the row
' count. Each handler opens its own connection from CadenaConexionPrivavia, and
' SqlDataAdapter.Fill opens and closes it.
Imports System.Data.SqlClient

''' <summary>
''' Menu Maestro > Control Cumpleaños: the workers of a company, with a contract running on the
''' chosen day, whose birthday (trfechanac) falls on that day.
''' </summary>
Public Class ControlCumple

    ''' <summary>
    ''' Starting at today makes the first search show today's birthdays.
    ''' </summary>
    Private Sub ControlCumple_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        DateTimePicker1.Value = Date.Today

        ' Users with varAutorizado "N" see only their own companies, everyone else all of them.
        Dim sentencia As String
        If varAutorizado = "N" Then
            ' GROUP BY collapses the repeats when the user has several DETALLEEMPLEADOS rows for
            ' the same company.
            sentencia = "SELECT EMPRESA,epnombre FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join no3001.dbo.empres on EMPRESA = epempresa
        where EMPRESA not in (2,7,8,0) and IDEMPLEADO = @idempleado 
        group by EMPRESA,epnombre order by EMPRESA desc"
        Else
            ' The alias keeps the column named EMPRESA in both queries, which ValueMember below
            ' relies on.
            sentencia = "SELECT epempresa as EMPRESA,epnombre FROM no3001.dbo.empres 
        where epempresa not in (2,7,8,0) 
        group by epempresa,epnombre order by epempresa desc"
        End If
        Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
        Dim comando As New SqlCommand(sentencia, ConexionPrivavia)
        ' The parameter is added in both branches, and the full-list query simply does not
        ' reference it.
        comando.Parameters.AddWithValue("@idempleado", IDEmpleado)
        Dim da As New SqlDataAdapter(comando)
        Dim dt As New DataTable
        Try
            da.Fill(dt)
        Catch ex As Exception
            MsgBox("No se ha podido ver a que empresas tienes acceso" & vbLf & ex.Message, MsgBoxStyle.Critical)
            ' On failure the combo stays unbound, so SelectedValue is Nothing and the search
            ' button stops at its first check.
            Exit Sub
        End Try
        With ComboBox1
            .DataSource = dt
            .DisplayMember = "epnombre"
            .ValueMember = "EMPRESA"
        End With
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If ComboBox1.SelectedValue Is Nothing Then
            MsgBox("Selecciona una empresa")
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
        ' Day and month are matched separately, so the birth year is ignored: someone born
        ' 15/03/1990 appears on any 15 March. The contract must be in the same company and centre,
        ' start on or before the date, and have no real end or end on or after it.
        Dim comando As New SqlCommand("SELECT trtrabajador, trnombrecompleto, trfechanac, trtelefmovil, tremail, trcentro
            FROM no3001.dbo.trabajador
            where trempresa = @empresa and day(trfechanac) = @dia and month(trfechanac) = @mes
            and exists (select ctcontrato from no3001.dbo.contra where cttrabajador = trtrabajador and ctempresa = trempresa
            and ctcentro = trcentro and ctfechaini <= @fecha and (ctfechafinreal is null or ctfechafinreal >= @fecha))
            order by trnombrecompleto", ConexionPrivavia)
        comando.Parameters.AddWithValue("@empresa", Convert.ToString(ComboBox1.SelectedValue))
        comando.Parameters.AddWithValue("@dia", DateTimePicker1.Value.Day)
        comando.Parameters.AddWithValue("@mes", DateTimePicker1.Value.Month)
        ' Value can carry the current time; .Date passes midnight, so a contract whose real end is
        ' that same day still counts.
        comando.Parameters.AddWithValue("@fecha", DateTimePicker1.Value.Date)
        Dim da As New SqlDataAdapter(comando)
        Dim dt As New DataTable
        Try
            da.Fill(dt)
        Catch ex As Exception
            MsgBox("No se han podido buscar los cumpleaños" & vbLf & ex.Message, MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        DataGridView1.DataSource = dt
        ' Column indexes follow the SELECT order, so reordering the SELECT list moves these
        ' headers and widths.
        DataGridView1.Columns(0).HeaderText = "SYDANIA"
        DataGridView1.Columns(0).Width = 70
        DataGridView1.Columns(1).HeaderText = "Trabajador"
        DataGridView1.Columns(1).Width = 300
        DataGridView1.Columns(2).HeaderText = "Nacimiento"
        DataGridView1.Columns(2).Width = 100
        DataGridView1.Columns(3).HeaderText = "Móvil"
        DataGridView1.Columns(3).Width = 100
        DataGridView1.Columns(4).HeaderText = "Correo"
        DataGridView1.Columns(4).Width = 200
        DataGridView1.Columns(5).HeaderText = "Centro"
        DataGridView1.Columns(5).Width = 60
        For index = 0 To 5
            DataGridView1.Columns.Item(index).HeaderCell.Style.BackColor = Color.Orange
        Next
        Label4.Text = dt.Rows.Count
        Me.Cursor = Cursors.Default
    End Sub
End Class
