' On form load, fills two grids and two combo boxes from SQL Server, running four queries one
' after another on a single connection. The first grid lists uniform requests of type 14 that are
' not yet delivered, along with each worker's contract days. The second lists active
' CONTROLUNIFORMES records. The combos offer garments that have stock rows and all sizes, and
' IDPRENDAX and IDTALLAX are seeded from them. Grid columns are set up by index, so the SELECT
' column order and the index code must change together.
Imports System.Data.SqlClient


Partial Public Class ControlEntregas
    Inherits System.Windows.Forms.Form

    Private Sub ControlEntregas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' One connection serves all four queries below. It is closed at the end of the
        ' method, or before leaving when a query fails.
        Dim cn As New SqlConnection(CadenaConexionPrivavia)

        cn.Open()
        If cn.State = ConnectionState.Open Then

        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If

        Dim consulD As String
        ' The LEFT JOIN to contra repeats a request once per contract, and DISTINCT folds those
        ' rows back into one. "dias" adds up the days of each contract that starts, or ends
        ' (planned end first, else real end), within the year before today. It is 0 when the
        ' worker has no contracts. "coste" is always empty and only fills the "Cobrar" column.
        ' @hoy is today's date, without the time, sent as a date rather than as text.
        consulD = "SELECT  DISTINCT  AG2EMPRESA, AG2IDTRABAJADOR,trnombrecompleto,AG2PRENDA, 
        AG2SEXO, AG2TALLA, AG2CANTPRENDA, '' as coste,         CASE
        WHEN AG2SINCOSTE = 1 THEN 0   -- si no tiene coste, fuerza el precio a 0
        ELSE precio                  -- en caso contrario, mantén el precio original
        END AS precio ,EMPLEADO.Nombre, AG2FECHA
        ,isnull((SELECT sum(DATEDIFF(day, ctfechaini, isnull(ctfechafinprev,ctfechafinreal))) from no3001.dbo.contra
        where cttrabajador = AG2IDTRABAJADOR and ctempresa = AG2EMPRESA 
        and (ctfechaini >= DATEADD(year, -1, @hoy) or isnull(ctfechafinprev,ctfechafinreal) >= DATEADD(year, -1, @hoy))),0) as dias,AG2ID, AG2CODALMACEN, AG2SINCOSTE
         ,[AG2IDPRENDA],[AG2IDTALLA],[AG2IDSEXO],AG2NUEVO,AG2ESCURSO,ag2centro,ag2idmarca
        FROM AGENDA2
        INNER JOIN EMPLEADO ON AG2IDEMPLEADO = EMPLEADO.ID
        INNER JOIN NO3001.DBO.trabajador ON AG2IDTRABAJADOR = trtrabajador AND trempresa = AG2EMPRESA
        left JOIN NO3001.DBO.contra ON AG2IDTRABAJADOR = cttrabajador AND ctempresa = AG2EMPRESA
        INNER JOIN PRENDAS ON PRENDA = AG2PRENDA
        WHERE AG2IDTIPO = 14 AND AG2ENTREGADO = 0"

        ' The subquery sums each matching contract's full length, not just the part inside the
        ' year. A contract that started 400 days ago and ended 30 days ago qualifies by its end
        ' date and adds 370 days.
        Dim cmD As New SqlCommand(consulD, cn)
        cmD.Parameters.Add("@hoy", SqlDbType.DateTime).Value = Date.Today
        Dim daD As New SqlDataAdapter(cmD)
        Dim dtD As New DataTable
        ' If this first fill fails, the connection is closed and the exception is rethrown to the
        ' Load caller. The later queries instead show a message and return quietly.
        Try
            daD.Fill(dtD)
        Catch
            cn.Close()
            Throw
        End Try

        ' Binding builds the columns in SELECT order, so index 0 is AG2EMPRESA, 11 is dias, and 12
        ' to 21 run from AG2ID to ag2idmarca. Adding or moving a column in consulD shifts every
        ' index below.
        DataGridViewLisUnfd.DataSource = dtD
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

        DataGridViewLisUnfd.Columns(7).HeaderText = "Cobrar"
        DataGridViewLisUnfd.Columns(7).Width = 80

        DataGridViewLisUnfd.Columns(8).HeaderText = "Precio"
        DataGridViewLisUnfd.Columns(8).Width = 80

        DataGridViewLisUnfd.Columns(9).HeaderText = "Pedido por"
        DataGridViewLisUnfd.Columns(9).Width = 100

        DataGridViewLisUnfd.Columns(10).HeaderText = "Fecha"
        DataGridViewLisUnfd.Columns(10).Width = 80

        DataGridViewLisUnfd.Columns(11).HeaderText = "dias cont"
        DataGridViewLisUnfd.Columns(11).Width = 80


        ' These ten columns hold ids, the warehouse code and the flag columns. They stay in the
        ' bound DataTable and the grid rows, but the user does not see them.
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

        DataGridViewLisUnfd.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewLisUnfd.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewLisUnfd.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewLisUnfd.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewLisUnfd.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' Talla is right-aligned while the other text columns are centred. Columns not listed keep
        ' the grid's default alignment.
        DataGridViewLisUnfd.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        '-------------------------------------------------------------------------------------------------

        Dim consu As String

        ' CEFECHA >= today's date limits the list to records dated today or later, newest first.
        consu = "SELECT CEEMPRESA,CETTI,CETRABAJADOR,CEFECHA,CEPRENDA,CESEXO,CETALLA,CEMARCA,CEPRECIO,CEENTREGADOA,CECANTIDAD,CEEMPLEADO,CECODIGOALMACEN,ceid
        FROM PRIVAVIA.dbo.CONTROLUNIFORMES WHERE CEESTADO = 1 and CEFECHA >= @hoy order by CEFECHA desc"

        ' This is a separate command on the same open connection. Parameters belong to a command,
        ' so @hoy is added again here.
        Dim cm As New SqlCommand(consu, cn)
        cm.Parameters.Add("@hoy", SqlDbType.DateTime).Value = Date.Today
        Dim da As New SqlDataAdapter(cm)
        Dim dt As New DataTable
        ' The 100-second timeout applies only to this query. The garment and size queries keep the
        ' default timeout.
        cm.CommandTimeout = 100
        Try
            da.Fill(dt)
        Catch ex As Exception
            MsgBox("No se ha podido obtener los datos de tallas" & vbLf & ex.Message, MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            cn.Close()
            Return
        End Try

        DataGridViewentu.DataSource = dt
        ' Indexes follow consu: 1 is CETTI, shown as "SYDANIA", and 11 to 13 are CEEMPLEADO,
        ' CECODIGOALMACEN and ceid, which are hidden below.
        DataGridViewentu.Columns(0).HeaderText = "Emp"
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

        DataGridViewentu.Columns(11).Visible = False
        DataGridViewentu.Columns(12).Visible = False
        DataGridViewentu.Columns(13).Visible = False


        DataGridViewentu.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewentu.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewentu.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewentu.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridViewentu.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' Only garments whose IDPRENDA appears as skidproducto in STOCKROPA are offered, sorted by
        ' name. PRECIO is loaded into the table but is neither the display member nor the value
        ' member.
        Dim cmF As New SqlCommand("SELECT [IDPRENDA],[PRENDA],[PRECIO] FROM [PRIVAVIA].[dbo].[PRENDAS] 
            where IDPRENDA in (select skidproducto from STOCKROPA)
            order by prenda ", cn)
        Dim daF As New SqlDataAdapter(cmF)
        Dim dtF As New DataTable
        Try
            daF.Fill(dtF)
        Catch ex As Exception
            MsgBox("No se ha podido ENCONTRAR LAS PRENDASr")
            Me.Cursor = Cursors.Default
            cn.Close()
            Return
        End Try
        ' DataSource is set before DisplayMember and ValueMember, then the visible text is cleared
        ' so no garment appears chosen when the form opens.
        With ComboBoxgtprenda
            .DataSource = dtF
            .DisplayMember = "PRENDA"
            .ValueMember = "IDPRENDA"
            .Text = ""
            .Select()
        End With
        ' IDPRENDAX takes whatever SelectedValue the combo reports after binding. With no garment
        ' rows it is Nothing.
        IDPRENDAX = ComboBoxgtprenda.SelectedValue

        ' Every size is loaded with no ORDER BY, so the combo shows them in whatever order the
        ' server returns.
        Dim cmT As New SqlCommand("SELECT IDTALLA,talla FROM tallas", cn)
        Dim daT As New SqlDataAdapter(cmT)
        Dim dtT As New DataTable
        Try
            daT.Fill(dtT)
        Catch ex As Exception
            MsgBox("No se ha podido ENCONTRAR LAS TALLAS")
            Me.Cursor = Cursors.Default
            cn.Close()
            Return
        End Try
        With ComboBoxuftalla
            .DataSource = dtT
            .DisplayMember = "talla"
            .ValueMember = "IDTALLA"
            .Text = ""
            .Select()
        End With
        ' IDTALLAX takes the size combo's SelectedValue in the same way, and it is Nothing when
        ' the tallas table is empty.
        IDTALLAX = ComboBoxuftalla.SelectedValue

        ' This resets the entry fields to a blank starting state. Quantity and price start as "0"
        ' rather than empty. ComboBoxufsexo is not bound in this method and only has its text
        ' cleared.
        ComboBoxgtprenda.Text = ""
        ComboBoxufsexo.Text = ""
        ComboBoxuftalla.Text = ""
        TextBoxufcant.Text = "0"
        TextBoxeuprecio.Text = "0"
        TextBoxtxtmarca.Text = ""
        ' On the success path the connection is closed only here, after all four queries have
        ' filled their tables.
        cn.Close()
    End Sub


End Class
