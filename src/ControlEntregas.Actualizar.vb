' Reloads the two grids on the uniform screen when Button1 is clicked, using the same two queries
' the form runs at load and after deleting handovers. One connection is opened and both queries
' run on it in turn. The first query loads the pending uniform requests (type 14, not yet
' delivered) into DataGridViewLisUnfd. The second loads the active handovers dated today or later
' into DataGridViewentu. Each result is bound to its grid and then formatted by column position,
' so each SELECT list and its formatting block must change together. If the first query fails,
' both grids are left untouched; if the second fails, only the first grid is refreshed.
Imports System.Data.SqlClient

Partial Public Class ControlEntregas
    Inherits System.Windows.Forms.Form

#Region "Lista Unfd"

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim sSql As String
        Dim sc As New SqlConnection(CadenaConexionPrivavia)
        sc.Open()
        If sc.State = ConnectionState.Open Then
        Else
            MsgBox("No se ha podido conectar al servidor", vbCritical)
            Exit Sub
        End If
        ' DISTINCT is needed because the left join to contra yields one row per contract, and no
        ' contra column is selected. Without it, a worker with three contracts would list each
        ' garment three times.
        sSql = "SELECT  DISTINCT  AG2EMPRESA, AG2IDTRABAJADOR,trnombrecompleto,AG2PRENDA, 
        AG2SEXO, AG2TALLA, AG2CANTPRENDA, '' as coste, CASE
        WHEN AG2SINCOSTE = 1 THEN 0   -- si no tiene coste, fuerza el precio a 0
        ELSE precio                  -- en caso contrario, mantén el precio original
        END AS precio ,EMPLEADO.Nombre, AG2FECHA
        ,isnull((SELECT sum(DATEDIFF(day, ctfechaini, isnull(ctfechafinprev,ctfechafinreal))) from no3001.dbo.contra
        where cttrabajador = AG2IDTRABAJADOR and ctempresa = AG2EMPRESA 
        and (ctfechaini >= DATEADD(year, -1, @hoy) or isnull(ctfechafinprev,ctfechafinreal) >= DATEADD(year, -1, @hoy))),0) as dias,AG2ID
        , AG2CODALMACEN, AG2SINCOSTE ,[AG2IDPRENDA],[AG2IDTALLA],[AG2IDSEXO],AG2NUEVO,AG2ESCURSO,ag2centro,ag2idmarca
        FROM AGENDA2
        INNER JOIN EMPLEADO ON AG2IDEMPLEADO = EMPLEADO.ID
        INNER JOIN NO3001.DBO.trabajador ON AG2IDTRABAJADOR = trtrabajador AND trempresa = AG2EMPRESA
        left JOIN NO3001.DBO.contra ON AG2IDTRABAJADOR = cttrabajador AND ctempresa = AG2EMPRESA
        INNER JOIN PRENDAS ON PRENDA = AG2PRENDA
        WHERE AG2IDTIPO = 14 AND AG2ENTREGADO = 0"
        ' In "dias", a contract that started before the one-year window but ends inside it counts
        ' its whole length, not just the days inside the window, so two contracts of 30 and 45
        ' days give 75. A contract with neither end date gives a null DATEDIFF, which SUM skips.
        Dim sqlCmd As New SqlCommand(sSql, sc)
        ' Date.Today has no time part, so the one-year window starts at midnight.
        sqlCmd.Parameters.Add("@hoy", SqlDbType.DateTime).Value = Date.Today
        Dim sqlDat As New SqlDataAdapter(sqlCmd)
        Dim dtbAlm As New DataTable
        Try
            ' The connection is already open, so Fill leaves it open for the second query.
            sqlDat.Fill(dtbAlm)
        Catch ex As Exception
            ' The grid is assigned only after a successful fill, so on failure it keeps whatever
            ' it showed before.
            MsgBox("No se ha podido obtener los datos de uniformes" & vbLf & ex.Message, vbCritical)
            Cursor = Cursors.Default
            sc.Close()
            Exit Sub
        End Try
        ' The index-based settings below need the grid to create one column per table column on
        ' binding; the 22 selected fields give indexes 0 to 21.
        DataGridViewLisUnfd.DataSource = dtbAlm

        ' Column indexes follow the SELECT order, so adding or moving a selected column shifts
        ' every header, width and hidden flag below.
        DataGridViewLisUnfd.Columns(0).HeaderText = "Emp"
        DataGridViewLisUnfd.Columns(0).Width = 35
        DataGridViewLisUnfd.Columns(1).HeaderText = "SYDANIA"
        DataGridViewLisUnfd.Columns(1).Width = 60
        DataGridViewLisUnfd.Columns(2).HeaderText = "Trabajador"
        DataGridViewLisUnfd.Columns(2).Width = 220
        DataGridViewLisUnfd.Columns(3).HeaderText = "Prenda"
        DataGridViewLisUnfd.Columns(3).Width = 250
        DataGridViewLisUnfd.Columns(4).HeaderText = "Sexo"
        DataGridViewLisUnfd.Columns(4).Width = 80
        DataGridViewLisUnfd.Columns(5).HeaderText = "Talla"
        DataGridViewLisUnfd.Columns(5).Width = 50
        DataGridViewLisUnfd.Columns(6).HeaderText = "Cant"
        DataGridViewLisUnfd.Columns(6).Width = 40
        ' "Cobrar" sits over the '' AS coste field, which is empty in every row.
        DataGridViewLisUnfd.Columns(7).HeaderText = "Cobrar"
        DataGridViewLisUnfd.Columns(7).Width = 80
        ' Precio shows 0 for requests flagged AG2SINCOSTE = 1, otherwise the garment's price from
        ' PRENDAS.
        DataGridViewLisUnfd.Columns(8).HeaderText = "Precio"
        DataGridViewLisUnfd.Columns(8).Width = 80
        DataGridViewLisUnfd.Columns(9).HeaderText = "Pedido por"
        DataGridViewLisUnfd.Columns(9).Width = 100
        DataGridViewLisUnfd.Columns(10).HeaderText = "Fecha"
        DataGridViewLisUnfd.Columns(10).Width = 80
        ' "dias cont" shows the contract-day total, which is 0 when the worker has no matching
        ' contract.
        DataGridViewLisUnfd.Columns(11).HeaderText = "dias cont"
        DataGridViewLisUnfd.Columns(11).Width = 80
        ' Columns 12 to 21, from AG2ID through ag2idmarca, stay in the bound table but are hidden
        ' from the user.
        DataGridViewLisUnfd.Columns(12).Visible = False
        DataGridViewLisUnfd.Columns(13).Visible = False
        DataGridViewLisUnfd.Columns(14).Visible = False
        DataGridViewLisUnfd.Columns(15).Visible = False
        DataGridViewLisUnfd.Columns(16).Visible = False
        DataGridViewLisUnfd.Columns(17).Visible = False
        DataGridViewLisUnfd.Columns(18).Visible = False
        DataGridViewLisUnfd.Columns(19).Visible = False
        DataGridViewLisUnfd.Columns(20).Visible = False
        DataGridViewLisUnfd.Columns(21).Visible = False

        ' Columns not given an alignment here keep the grid's default cell style.
        DataGridViewLisUnfd.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewLisUnfd.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewLisUnfd.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewLisUnfd.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewLisUnfd.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' Talla is the only right-aligned column in this grid.
        DataGridViewLisUnfd.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        ' This lists deliveries with CEESTADO = 1 dated today or later, newest first.
        sSql = "SELECT CEEMPRESA,CETTI,CETRABAJADOR,CEFECHA,CEPRENDA,CESEXO,CETALLA,CEMARCA,CEPRECIO,CEENTREGADOA,CECANTIDAD,CEEMPLEADO,CECODIGOALMACEN,ceid
        FROM PRIVAVIA.dbo.CONTROLUNIFORMES WHERE CEESTADO = 1 and CEFECHA >= @hoy order by CEFECHA desc"
        ' This reuses the connection still open from the first query.
        sqlCmd = New SqlCommand(sSql, sc)
        ' A parameter belongs to its own SqlCommand, so the new command needs @hoy added again.
        sqlCmd.Parameters.Add("@hoy", SqlDbType.DateTime).Value = Date.Today
        sqlDat = New SqlDataAdapter(sqlCmd)
        Dim dtbDvo As New DataTable
        ' This allows 100 seconds instead of the default 30.
        sqlCmd.CommandTimeout = 100
        ' This fill is guarded as well. On failure the first grid keeps its new data and the
        ' connection is closed before leaving.
        Try
            ' Only this command gets the longer limit; the first query keeps the default timeout.
            sqlDat.Fill(dtbDvo)
        Catch ex As Exception
            MsgBox("No se ha podido obtener los datos de tallas" & vbLf & ex.Message, vbCritical)
            Cursor = Cursors.Default
            sc.Close()
            Exit Sub
        End Try
        DataGridViewentu.DataSource = dtbDvo

        ' Indexes follow this SELECT; CEEMPLEADO, CECODIGOALMACEN and ceid end up hidden.
        DataGridViewentu.Columns(0).HeaderText = "Emp"
        ' Widths in this grid are set separately and differ from the first grid, even for columns
        ' with the same header.
        DataGridViewentu.Columns(0).Width = 80
        DataGridViewentu.Columns(1).HeaderText = "SYDANIA"
        DataGridViewentu.Columns(1).Width = 150
        DataGridViewentu.Columns(2).HeaderText = "Trabajador"
        DataGridViewentu.Columns(2).Width = 80
        DataGridViewentu.Columns(3).HeaderText = "Fecha"
        DataGridViewentu.Columns(3).Width = 50
        DataGridViewentu.Columns(4).HeaderText = "Prenda"
        DataGridViewentu.Columns(4).Width = 120
        DataGridViewentu.Columns(5).HeaderText = "Sexo"
        DataGridViewentu.Columns(5).Width = 120
        DataGridViewentu.Columns(6).HeaderText = "Talla"
        DataGridViewentu.Columns(6).Width = 50
        DataGridViewentu.Columns(7).HeaderText = "Marca"
        DataGridViewentu.Columns(7).Width = 80
        DataGridViewentu.Columns(8).HeaderText = "Precio"
        DataGridViewentu.Columns(8).Width = 50
        DataGridViewentu.Columns(9).HeaderText = "Pedido por"
        DataGridViewentu.Columns(9).Width = 120
        DataGridViewentu.Columns(10).HeaderText = "Cant"
        DataGridViewentu.Columns(10).Width = 120
        ' ceid stays in this table, hidden, because the delete handler reads each selected row's
        ' id from it.
        DataGridViewentu.Columns(11).Visible = False
        DataGridViewentu.Columns(12).Visible = False
        DataGridViewentu.Columns(13).Visible = False


        DataGridViewentu.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewentu.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewentu.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewentu.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridViewentu.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' This is reached only when both fills succeed; each failure path above closes the
        ' connection itself.
        sc.Close()
    End Sub

#End Region

End Class
