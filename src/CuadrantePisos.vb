' Fills the company and centre drop-downs from the user's access rights, then builds one month's
' roster on demand and shows it in the grid. Load binds the companies and calls CargarCentros
' once, and later company changes call it again through SelectedIndexChanged. All queries share
' the one ConexionPrivavia field, which SqlDataAdapter.Fill opens and closes by itself, so no
' method opens it explicitly. The search builds a PIVOT query with one column per day, sums the
' day columns in code and binds the result. A mouse-up on the grid adds up whatever cells are
' selected and shows the sum in Label6totales.
Imports System.Data.SqlClient

''' <summary>
''' Monthly roster of the floor service (Pisos): one row per worker, client and labour of the
''' chosen company and centre, with a 1 under each day of the month the worker did that labour, in
''' the layout CuadranteAnual gives per month.
''' </summary>
Public Class CuadrantePisos
    Dim ConexionPrivavia As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
    ''' <summary>
    ''' Holds the table the grid is bound to, and each search replaces it whole.
    ''' </summary>
    Dim dtCuadrante As New DataTable
    ''' <summary>
    ''' Setting DataSource on ComboBox1CUPIS raises SelectedIndexChanged, and this flag stops that
    ''' handler from loading centres in the middle of the bind. Load then calls CargarCentros once
    ''' itself.
    ''' </summary>
    Dim cargando As Boolean = False

    Private Sub CuadrantePisos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ComboBox5CUPIS.Text = Year(Date.Now)
        ' SelectedIndex counts from 0, so January is index 0 and the search adds 1 back.
        ComboBox7CUPIS.SelectedIndex = Month(Date.Now) - 1

        ' "N" limits the list to the companies linked to the user in DETALLEEMPLEADOS, as in
        ' CuadranteAnual; codes 2, 7, 8 and 0 are left out.
        Dim consulta As String
        If AsignacionVariables.varAutorizado = "N" Then
            consulta = "SELECT EMPRESA,epnombre FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join no3001.dbo.empres on EMPRESA = epempresa
        where EMPRESA not in (2,7,8,0) and IDEMPLEADO = @IDEMPLEADO 
         group by EMPRESA,epnombre order by EMPRESA desc"
        Else
            consulta = "SELECT epempresa as EMPRESA,epnombre FROM no3001.dbo.empres 
        where epempresa not in (2,7,8,0) 
        group by epempresa,epnombre order by epempresa desc"
        End If
        Dim COMANDOCO As New SqlCommand(consulta, ConexionPrivavia)
        ' The parameter is added in both cases, but only the "N" query uses it.
        COMANDOCO.Parameters.AddWithValue("@IDEMPLEADO", AsignacionVariables.IDEmpleado)
        Dim DATATABLECO As New DataTable
        Try
            Dim DAco As New SqlDataAdapter(COMANDOCO)
            DAco.Fill(DATATABLECO)
        Catch ex As Exception
            MsgBox("No se ha podido ver a que empresas tienes acceso" & vbLf & ex.Message, MsgBoxStyle.Critical)
            ' Leaves both the company and the centre lists unbound.
            Exit Sub
        End Try
        cargando = True
        With ComboBox1CUPIS
            .DataSource = DATATABLECO
            .DisplayMember = "epnombre"
            .ValueMember = "EMPRESA"
        End With
        cargando = False
        CargarCentros()
    End Sub

    Private Sub ComboBox1CUPIS_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1CUPIS.SelectedIndexChanged
        If cargando Then Exit Sub
        CargarCentros()
    End Sub

    ''' <summary>
    ''' Centres of the chosen company, the user's own ones when varAutorizado is "N".
    ''' </summary>
    Private Sub CargarCentros()
        Dim consulta2 As String
        If AsignacionVariables.varAutorizado = "N" Then
            ' @EMPRESA is a single parameter, so "in (@EMPRESA)" matches exactly one company
            ' value.
            consulta2 = "SELECT empresa,CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = CENTRO
        where EMPRESA in (@EMPRESA) and IDEMPLEADO = @IDEMPLEADO 
        group by empresa,CENTRO,ctrcentro order by ctrcentro desc"
        Else
            consulta2 = "SELECT ctrid as CENTRO,ctrcentro FROM  centro 
        inner join DETALLECENTROS ON DETCCENTRO = ctrid
        where DETCEMPRESA in (@EMPRESA) 
        group by ctrid,ctrcentro order by ctrcentro desc"
        End If
        Dim COMANDO As New SqlCommand(consulta2, ConexionPrivavia)
        ' With no company selected, SelectedValue is Nothing and becomes "", which matches no
        ' rows.
        COMANDO.Parameters.AddWithValue("@EMPRESA", Convert.ToString(ComboBox1CUPIS.SelectedValue))
        COMANDO.Parameters.AddWithValue("@IDEMPLEADO", AsignacionVariables.IDEmpleado)
        Dim DATATABLEC As New DataTable
        Try
            Dim DAc2 As New SqlDataAdapter(COMANDO)
            DAc2.Fill(DATATABLEC)
        Catch ex As Exception
            MsgBox("No se ha podido ver a que centros tienes acceso", MsgBoxStyle.Critical)
            ' On failure the centre combo keeps whatever list it had before.
            Exit Sub
        End Try
        With ComboBox2CUPIS
            .DataSource = DATATABLEC
            .DisplayMember = "ctrcentro"
            .ValueMember = "CENTRO"
        End With
    End Sub

    ''' <summary>
    ''' Buscar: rows grouped per worker, client and labour (valuni.vunombre); Dia1 to Dia31 hold 1 on
    ''' the days with that labour and NULL on the others, and total counts the days.
    ''' </summary>
    Private Sub PictureBox1CUPIS_Click(sender As Object, e As EventArgs) Handles PictureBox1CUPIS.Click
        Dim mes As Integer = ComboBox7CUPIS.SelectedIndex + 1
        ' With no month selected, SelectedIndex is -1, so mes is 0. The year must be numeric text.
        If mes = 0 Or Not IsNumeric(ComboBox5CUPIS.Text) Then
            MsgBox("Falta el mes o el año")
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        Dim filtroTrabajador As String = ""
        ' The filter is appended only when the box has text, although @IDTRABAJADOR is always
        ' added below.
        If TextBox1CUPIS.Text <> "" Then filtroTrabajador = " AND IDTRABAJADOR = @IDTRABAJADOR"
        Dim dias As String = ""
        Dim diasPivot As String = ""
        ' Builds both column lists. For d = 1, dias gains ", [1] as Dia1", and diasPivot ends as
        ' "[1], [2], ..., [31]" with no leading comma.
        For d As Integer = 1 To 31
            dias = dias & ", [" & d & "] as Dia" & d
            diasPivot = diasPivot & If(d = 1, "", ", ") & "[" & d & "]"
        Next
        ' The inner query groups by the full FECHAINICIO, so each date gives dias = 1 per worker,
        ' client and labour. PIVOT then sums those ones into the column named by the day number.
        ' ESTADO 'C' and 'F' are dropped, and NULL is kept.
        Dim consulta As String = "SELECT idtrabajador, trabajador, cliente, vunombre, CAST(0 AS INT) as total" & dias & "
 FROM (SELECT idtrabajador, trabajador, cliente, vunombre, datepart(day, FECHAINICIO) as dia, count(distinct FECHAINICIO) as dias
 FROM RESTAURACION INNER JOIN PISOS ON RESTAURACION.ID = PISOS.IDPETICION INNER JOIN
 no3001.dbo.valuni ON pisos.IDLABOR = valuni.vucodigo
 WHERE ((RESTAURACION.ESTADO <> 'C' and ESTADO <> 'F') OR RESTAURACION.ESTADO IS NULL) AND
 TIPOCONTRATO = 'DIARIO DE CONTRATO' AND (RESTAURACION.TRABAJADOR IS NOT NULL) AND YEAR(fechainicio) = @ANNO AND MONTH(fechainicio) = @MES AND
 (RESTAURACION.EMPRESA = @EMPRESA) AND (RESTAURACION.CENTRO = @CENTRO)" & filtroTrabajador & "
 group by idtrabajador, trabajador, cliente, vunombre, FECHAINICIO) s
 PIVOT (sum(dias) for dia in (" & diasPivot & ")) as pvb
 order by trabajador, cliente, vunombre"
        Dim comando As New SqlCommand(consulta, ConexionPrivavia)
        comando.Parameters.AddWithValue("@ANNO", ComboBox5CUPIS.Text)
        comando.Parameters.AddWithValue("@MES", CStr(mes))
        comando.Parameters.AddWithValue("@EMPRESA", Convert.ToString(ComboBox1CUPIS.SelectedValue))
        comando.Parameters.AddWithValue("@CENTRO", Convert.ToString(ComboBox2CUPIS.SelectedValue))
        comando.Parameters.AddWithValue("@IDTRABAJADOR", TextBox1CUPIS.Text)
        Dim tabla As New DataTable
        Try
            Dim da As New SqlDataAdapter(comando)
            da.Fill(tabla)
        Catch ex As Exception
            MsgBox("ERROR AL EJECUTAR LA CONSULTA" & vbNewLine & ex.Message)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' Adds the non-null day columns. For example, 1 in Dia3 and 1 in Dia10 gives total 2.
        For Each fila As DataRow In tabla.Rows
            Dim suma As Integer = 0
            For d As Integer = 1 To 31
                If Not IsDBNull(fila("Dia" & d)) Then suma += fila("Dia" & d)
            Next
            fila("total") = suma
        Next
        dtCuadrante = tabla
        DataGridView1CUPIS.RowsDefaultCellStyle.BackColor = Color.LightGray
        DataGridView1CUPIS.AlternatingRowsDefaultCellStyle.BackColor = Color.White
        DataGridView1CUPIS.DataSource = dtCuadrante
        ' Indexes follow the SELECT order: idtrabajador, trabajador, cliente, vunombre, total,
        ' then Dia1 to Dia31.
        DataGridView1CUPIS.Columns(0).HeaderText = "SYDANIA"
        DataGridView1CUPIS.Columns(0).Width = 50
        DataGridView1CUPIS.Columns(1).HeaderText = "Trabajador"
        DataGridView1CUPIS.Columns(1).Width = 180
        DataGridView1CUPIS.Columns(2).HeaderText = "Cliente"
        DataGridView1CUPIS.Columns(2).Width = 180
        DataGridView1CUPIS.Columns(3).HeaderText = "Labor"
        DataGridView1CUPIS.Columns(3).Width = 150
        DataGridView1CUPIS.Columns(4).HeaderText = "Total"
        DataGridView1CUPIS.Columns(4).Width = 45
        For d As Integer = 1 To 31
            DataGridView1CUPIS.Columns("Dia" & d).HeaderText = d
            DataGridView1CUPIS.Columns("Dia" & d).Width = 30
        Next
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub DataGridView1CUPIS_MouseUp(sender As Object, e As MouseEventArgs) Handles DataGridView1CUPIS.MouseUp
        Try
            Dim total As Double
            For Each celda As DataGridViewCell In DataGridView1CUPIS.SelectedCells
                If Not celda.Value Is DBNull.Value Then
                    total += Convert.ToDouble(celda.Value)
                End If
            Next
            Label6totales.Text = total.ToString
        Catch ex As Exception
            MsgBox("No se puede sumar" & vbNewLine & ex.Message)
        End Try
    End Sub
End Class
