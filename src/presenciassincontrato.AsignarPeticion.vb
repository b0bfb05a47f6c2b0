' Handles clicks on the grid of unassigned presence requests, the Restauracion rows whose
' tipocontrato is 'PRESENCIA SIN'. Ticking the checkbox column reserves or releases a row, the
' delete button column cancels one, and the confirm button column assigns a worker to every ticked
' row and opens a message to that worker. Each click first copies the clicked row's cells into
' form-level variables that the later blocks read. Reservations live in the database: BBDD '1' is
' free and '2' is held, with USUARIORESERVA naming the holder, and the reload query lists only
' free rows and rows the current user holds. After a cancel or an assignment the grid is rebuilt
' with the same filtered, grouped query, its columns are laid out by index, and the covered and
' uncovered totals are counted again.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports Microsoft.Reporting.WinForms
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.ApplicationServices
Imports Newtonsoft.Json
Imports System.Text.RegularExpressions
Partial Public Class presenciassincontrato
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs for every cell click on DataGridView1VPETTSC. Column indexes 0, 1 and 2 are the
    ''' checkbox, confirm and delete columns inserted at runtime ahead of the data columns, and each
    ''' index selects one of the three blocks below. A click on any other column only refreshes the
    ''' copied variables and resets the cursor.
    ''' </summary>
    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1VPETTSC.CellClick

        Me.Cursor = Cursors.WaitCursor
        ' Copies the current row into form-level variables before anything else, so every block
        ' below reads the clicked row's values. Several cells are copied twice into different
        ' variables; FECHAINICIO, for example, fills both Resfechaini and llfechainicio. If
        ' anything fails here, such as CurrentRow being Nothing or a column name missing from the
        ' bound table, the message is shown and the handler ends with the cursor reset.
        Try
            ResID = ""
            ResID = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("id").Value))
            ' ResTraPeticion holds the worker name of the clicked row. The confirm block tests it
            ' to decide whether it is replacing a worker who is already on the request.
            ResTraPeticion = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("TRABAJADOR").Value))
            Resfechaini = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("FECHAINICIO").Value))
            Resfechafin = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("FECHAFIN").Value))
            Reshoraini = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("HORAENTRADA").Value))
            Reshorafin = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("HORASALIDA").Value))
            Ressubcliente = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("SUBCLIENTE").Value))
            ResSalon = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("SALON").Value))
            Resobservaciones = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("OBSERVACIONES").Value))
            HorasDia = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("horas").Value))
            PedidoPor = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("PEDIDOPOR").Value))
            Rescategoria = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("CATEGORIA").Value))
            ClienteRes = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("CLIENTE").Value))
            ' valorEmpresaPS and valorCentroPS come from the clicked row here. Both reload blocks
            ' then overwrite valorCentroPS from ComboBox2VPETTSC before they query.
            valorEmpresaPS = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("empresa").Value))
            valorCentroPS = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("centro").Value))
            residsubcliente = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("idsubcliente").Value))
            ' CLI2 starts as the row's idsubcliente. Both reload blocks replace it with
            ' ComboBox3VPETTSC.SelectedValue whenever that combo has text, because @idsubcliente
            ' is bound from CLI2.
            CLI2 = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("idsubcliente").Value))
            Cli = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("idcliente").Value))
            ResIdTraPeticion = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("IDTRABAJADOR").Value))
            categoRes = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("idCATEGORIA").Value))
            ' ResTipoContrato gates the delete column: only rows whose trimmed tipocontrato is
            ' 'PRESENCIA SIN' can be cancelled.
            ResTipoContrato = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("tipocontrato").Value))
            VarIDMULTIPLE = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("IDMULTIPLE").Value))
            v2iddpto = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("IDDPTO").Value))
            llfechainicio = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("FECHAINICIO").Value))
            llfechafin = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("FECHAFIN").Value))
            llcliente = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("CLIENTE").Value))
            llsubcliente = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("SUBCLIENTE").Value))
            llhoraentrada = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("HORAENTRADA").Value))
            llhorafin = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("HORASALIDA").Value))
            llcategoria = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("CATEGORIA").Value))
            LLAMADO2 = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("OBSERVACIONPEDAL").Value))
        Catch ex As Exception
            MsgBox("Error a la hora de asignar las variables", vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        'FECHAS MULTIPLES
        If e.ColumnIndex = 0 AndAlso e.RowIndex >= 0 Then
            Dim rown As Integer
            Dim Varfila2 As String
            Dim selectca As Boolean
            Dim finiTra As Object
            Dim horaiTra As Object
            rown = DataGridView1VPETTSC.CurrentRow.Index

            Varfila2 = ""
            ' EditedFormattedValue gives the checkbox state the grid holds during this click. The
            ' code treats False as the box being ticked now, so the row is reserved, and True as
            ' it being unticked, so the row is released. It reads the value the same way again for
            ' the reservation step.
            selectca = DataGridView1VPETTSC.CurrentCell.EditedFormattedValue
            If selectca = False Then
                ' finiTra and horaiTra take the start date and entry hour of the row being ticked.
                ' When the box is being unticked they are left unset.
                finiTra = Trim(DataGridView1VPETTSC.Rows(rown).Cells("fechainicio").Value)
                horaiTra = Trim(DataGridView1VPETTSC.Rows(rown).Cells("horaentrada").Value)
            End If


            Dim ca As Object
            Dim hh As Object
            'CUANDO HAN PULSADO ALGUNA COMPROBAMOS QUE NO HAYAN 
            'SELECCIONAO LA MISMA FECHA-HORA
            For Each fila As DataGridViewRow In DataGridView1VPETTSC.Rows
                Dim valores As Boolean
                valores = fila.Cells("Selpc").Value
                If valores = True Then
                    hh = Trim(fila.Cells("fechainicio").Value)
                    ca = Trim(fila.Cells("horaentrada").Value)

                    If hh = finiTra And ca = horaiTra Then

                        MsgBox("Ya has seleccionada una peticion igual", vbCritical)

                        Button1PRESC.Select()

                        VarDeVuelta = 0
                        Exit Sub
                    End If
                End If
            Next
            Dim rowp As Integer
            Dim Varfila As String
            Dim selecta As Boolean
            rowp = DataGridView1VPETTSC.CurrentRow.Index
            Varfila = ""

            selecta = DataGridView1VPETTSC.CurrentCell.EditedFormattedValue
            If selecta = False Then
                'BOTON SELECCIONAR UNA SOLA
                Varfila = Trim(DataGridView1VPETTSC.Rows(rowp).Cells("ID").Value)


                ' Reads BBDD from the database rather than from the grid, so a reservation another
                ' user made after this grid was loaded is seen here.
                Dim cmd = New SqlCommand(" SELECT BBDD FROM RESTAURACION WHERE ID = @id",
                                ConexionPrivavia)
                cmd.Parameters.AddWithValue("@id", Varfila)


                Dim da As New SqlDataAdapter(cmd)
                Dim dt4 As New DataTable
                da.Fill(dt4)
                Dim Comproppv As String
                Comproppv = Convert.ToString(dt4.Rows(0)("BBDD"))

                ' BBDD '1' means the row is free. It becomes '2' with USUARIORESERVA set to the
                ' trimmed NOMBREACCESO, which keeps the row in this user's reload and drops it
                ' from the reload of any user with another NOMBREACCESO. Any other value refuses
                ' the tick with a message.
                If Comproppv = "1" Then
                    Try
                        Dim cmd2 As New SqlCommand(" update RESTAURACION set BBDD = '2', USUARIORESERVA = @usuario  
                        FROM RESTAURACION where ID = @id", ConexionPrivavia)
                        cmd2.Parameters.AddWithValue("@usuario", Trim(NOMBREACCESO))
                        cmd2.Parameters.AddWithValue("@id", Varfila)
                        ' The UPDATE runs through SqlDataAdapter.Fill. It returns no result set,
                        ' so dt2 stays empty and only the side effect counts. Every UPDATE in this
                        ' handler is run the same way.
                        Dim da2 As New SqlDataAdapter(cmd2)
                        Dim dt2 As New DataTable
                        da2.Fill(dt2)
                    Catch ex As Exception
                        MsgBox("Error a la hora de reservar la presencia", vbCritical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try
                Else
                    MsgBox("Esa presencia ya la esta utilizando otra persona", vbCritical)
                    Button1PRESC.Select()
                    Me.Cursor = Cursors.Default
                    Exit Sub

                End If

            Else

                ' Untick path. It looks up the same ID again to read its current BBDD.
                Varfila = Trim(DataGridView1VPETTSC.Rows(rowp).Cells("ID").Value)


                Dim cmd = New SqlCommand(" SELECT BBDD FROM RESTAURACION WHERE ID = @id",
                                ConexionPrivavia)
                cmd.Parameters.AddWithValue("@id", Varfila)


                Dim da As New SqlDataAdapter(cmd)
                Dim dt4 As New DataTable
                da.Fill(dt4)
                Dim Comproppv As String
                Comproppv = Convert.ToString(dt4.Rows(0)("BBDD"))
                ' Releases only when BBDD is '2'. The extra USUARIORESERVA = @usuario condition
                ' makes the UPDATE change nothing when someone else holds the row, so one user
                ' cannot free another user's reservation. No message is shown in that case.
                If Comproppv = "2" Then
                    Try
                        Dim cmd2 As New SqlCommand(" update RESTAURACION set BBDD = '1' , USUARIORESERVA = null 
                        FROM RESTAURACION where ID = @id 
                        and USUARIORESERVA = @usuario", ConexionPrivavia)
                        cmd2.Parameters.AddWithValue("@id", Varfila)
                        cmd2.Parameters.AddWithValue("@usuario", Trim(NOMBREACCESO))
                        Dim da2 As New SqlDataAdapter(cmd2)
                        Dim dt2 As New DataTable
                        da2.Fill(dt2)
                    Catch ex As Exception
                        MsgBox("Error a la hora de liberar la presencia", vbCritical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try

                End If

            End If
            ' The checkbox block ends here with the cursor reset. The data columns and the
            ' database reservation have already changed, and no reload follows in this block.
            Me.Cursor = Cursors.Default

        End If

        ' Delete button column. The confirmation and the cancellation apply only to 'PRESENCIA
        ' SIN' rows. Whether or not anything is cancelled, the grid is then reloaded with the
        ' current filters.
        If e.ColumnIndex = 2 Then

            If Trim(ResTipoContrato) = "PRESENCIA SIN" Then
                Dim msg1 As Object
                ' The prompt names ResID, the highest id of the clicked grid line.
                msg1 = "Estas seguro de eliminar la peticion nº " + ResID + "?"
                Dim mesge As MsgBoxResult = MsgBox(msg1, MsgBoxStyle.YesNo)
                If mesge = MsgBoxResult.Yes Then
                    ' Removes rows from the grid through CurrentRow, once for each row counted
                    ' before the loop starts. The bound table is then cleared and refilled by the
                    ' reload that follows.
                    If DataGridView1VPETTSC.RowCount >= 1 Then
                        For j = 0 To DataGridView1VPETTSC.RowCount - 1
                            DataGridView1VPETTSC.Rows.Remove(DataGridView1VPETTSC.CurrentRow)

                        Next
                    End If
                    ' Logs the cancellation through GuardaTraza before the database change. It
                    ' passes the request id, the worker id and the row's company and centre along
                    ' with the current time and IDEmpleado.
                    GuardaTraza("4", "2", "Presencia eliminada " + ResID, Date.Now, IDEmpleado,
                                ResIdTraPeticion, ResID, "0", valorEmpresaPS, valorCentroPS)
                    ' Cancels by setting estado to 'C'. The reload query keeps only rows whose
                    ' ESTADO is NULL or neither 'F' nor 'C', so the cancelled request drops out of
                    ' the grid, but the row itself stays in Restauracion.
                    Dim cmdx As New SqlCommand("update restauracion set estado = 'C'  
                    where id = @id", ConexionPrivavia)
                    cmdx.Parameters.AddWithValue("@id", ResID)
                    Dim dax As New SqlDataAdapter(cmdx)
                    Dim dtx As New DataTable
                    dax.Fill(dtx)
                End If
            End If
            ' Start of the reload. valorCentroPS is taken from ComboBox2VPETTSC, so the grid
            ' follows the centre chosen on the form rather than the centre of the clicked row.
            valorCentroPS = ComboBox2VPETTSC.SelectedValue
            ' After the first load the grid's DataSource is dt8p4, the table Fill writes into
            ' below. Fill adds rows to any rows already present, so the table is cleared first to
            ' keep each reload from stacking on the previous result.
            dtLimpia = DataGridView1VPETTSC.DataSource
            If dtLimpia IsNot Nothing Then
                dtLimpia.Rows.Clear()

            End If




            USUARIOTXT = ""
            ' The picker values are turned into text and cut to their first ten characters, which
            ' keeps the date part when the current culture writes a date in ten characters. The
            ' two strings bound the fechainicio range as quoted literals in the query text.
            USUARIOTXT = Mid(DateTimePicker1VPETTSC.Value, 1, 10)
            USUARIOTXT2 = ""
            USUARIOTXT2 = Mid(DateTimePicker2VPETTSC.Value, 1, 10)

            ' Cadena1 always starts with the contract-type filter, so each optional filter below
            ' is appended to it. Every filter added here that names a parameter has a matching
            ' AddWithValue after the query, guarded by the same text-box or combo test. Changing
            ' one without the other leaves the query referring to a parameter that is never
            ' supplied.
            Cadena1 = " and tipocontrato = 'PRESENCIA SIN'"
            cadenita3 = ""



            If TextBox1VPETTSC.Text <> "" Then
                ' TTIALD keeps the worker filter text. Only the parameter added after the query is
                ' used by the query itself.
                TTIALD = TextBox1VPETTSC.Text
                If Cadena1 = "" Then
                    Cadena1 = " and idtrabajador = @idtrabajador"
                Else
                    Cadena1 = Cadena1 + " and idtrabajador = @idtrabajador"
                End If

            End If

            Dim cade234 As String
            cade234 = ""

            If TextBox11VPETTSC.Text <> "" Then
                If Cadena1 = "" Then
                    Cadena1 = " and  Restauracion.idcliente = @idcliente"
                Else
                    Cadena1 = Cadena1 + " and  Restauracion.idcliente = @idcliente"
                End If

            End If

            ' The subclient filter binds CLI2, refreshed here from the combo's SelectedValue, so
            ' the value copied from the clicked row at the top is replaced.
            If ComboBox3VPETTSC.Text <> "" Then
                CLI2 = ComboBox3VPETTSC.SelectedValue
                If Cadena1 = "" Then

                    Cadena1 = " and  Restauracion.idsubcliente = @idsubcliente "
                Else
                    Cadena1 = Cadena1 + " and  Restauracion.idsubcliente = @idsubcliente "
                End If
            End If

            Dim cade234asdas As String
            cade234asdas = ""
            ' Adds a department filter unless CheckBoxcatVPETTp is checked. Sala, Cocina and Pisos
            ' map to iddpto 1, 2 and 3, Otros takes everything above 3, and any other combo text
            ' adds no filter.
            If CheckBoxcatVPETTp.Checked = False Then
                Select Case ComboBoxcatVPETTp.Text
                    Case "Sala"
                        cade234asdas = " and iddpto = '1'"
                    Case "Cocina"
                        cade234asdas = " and iddpto = '2'"
                    Case "Pisos"
                        cade234asdas = " and iddpto = '3'"
                    Case "Otros"
                        cade234asdas = " and iddpto > '3'"
                    Case Else
                        cade234asdas = ""
                End Select
            Else
                cade234asdas = ""
            End If

            Dim cadepadre As String
            Dim de As Object
            cadepadre = ""
            ' With CheckBoxAgrup checked, de puts idpadre2 first in the ORDER BY, so rows sharing
            ' an idpadre2 sit together. The colouring loop after the load relies on that order to
            ' mark where each idpadre2 run starts; with the box unchecked the order starts at
            ' FECHAINICIO.
            If CheckBoxAgrup.Checked = True Then
                de = "idpadre2,"
                cadepadre = "GROUP BY  idpadre2,cliente, 
        subcliente,CATEGORIA, IDTRABAJADOR, TRABAJADOR,FECHAINICIO,FECHAFIN, 
         HORAENTRADA, HORASALIDA,horas,
        SALON, GRUPO,PROYECTO,  OBSERVACIONES,PEDIDOPOR , departamento,empresa,centro,
          Restauracion.idcliente, Restauracion.idsubcliente,IDCATEGORIA,IDMULTIPLE,IDDPTO, OBSERVACIONPEDAL ,tipocontrato,
        IDPETICIONCLIENTE,USUARIORESERVA,BBDD,ESTADODOCUMENTO,codigoorden,LINEA,CONTRASERV,zona,zona2 "
            Else
                de = ""
                cadepadre = " GROUP BY  cliente, 
            subcliente,CATEGORIA, IDTRABAJADOR, TRABAJADOR,FECHAINICIO,FECHAFIN, 
             HORAENTRADA, HORASALIDA,horas,
            SALON, GRUPO,PROYECTO,  OBSERVACIONES,PEDIDOPOR , departamento,empresa,centro,
              Restauracion.idcliente, Restauracion.idsubcliente,IDCATEGORIA,IDMULTIPLE,IDDPTO, OBSERVACIONPEDAL ,tipocontrato,IDPETICIONCLIENTE,USUARIORESERVA,BBDD,ESTADODOCUMENTO,codigoorden,LINEA,CONTRASERV,zona,zona2 "
            End If

            Dim cadenaresport As String
            cadenaresport = ""
            Dim cadenaresport2 As String
            cadenaresport2 = ""
            ' Narrows the rows for users whose VarAcceso is not '10' and whose varAutorizado is
            ' 'N'. With CheckBoxguardia checked, they see the clients and subclients linked
            ' through DETALLEEMPLEADOS to employees filtered on DPTO against VarIDDPTOUsuario and
            ' on NivelAcceso. With it unchecked, the join is limited to links of their own
            ' IDEmpleado and the DPTO and NivelAcceso filter is dropped.
            If VarAcceso <> "10" And varAutorizado = "N" Then
                cadenaresport = "inner join PRIVAVIA.dbo.DETALLEEMPLEADOS on DETALLEEMPLEADOS.empresa = Restauracion.EMPRESA and DETALLEEMPLEADOS.centro = Restauracion.CENTRO and DETALLEEMPLEADOS.idcliente = Restauracion.IDCLIENTE and Restauracion.IDSUBCLIENTE = DETALLEEMPLEADOS.idsubcliente
                                     inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO"
                cadenaresport2 = " and DPTO = '" + Trim(VarIDDPTOUsuario) + "' AND (NivelAcceso <> 700 AND NivelAcceso <> 7)"

                If CheckBoxguardia.Checked = False Then
                    cadenaresport = "inner join PRIVAVIA.dbo.DETALLEEMPLEADOS on DETALLEEMPLEADOS.empresa = Restauracion.EMPRESA and DETALLEEMPLEADOS.centro = Restauracion.CENTRO and DETALLEEMPLEADOS.idcliente = Restauracion.IDCLIENTE
                and Restauracion.IDSUBCLIENTE = DETALLEEMPLEADOS.idsubcliente and DETALLEEMPLEADOS.IDEMPLEADO = '" & IDEmpleado & "'"
                    cadenaresport2 = ""
                End If
            End If
            ' Clears the highlight of the current cell before the grid is rebound to the new
            ' result.
            If DataGridView1VPETTSC.CurrentCell IsNot Nothing Then DataGridView1VPETTSC.CurrentCell.Selected = False

            ' Groups on two levels. The inner query returns one row per Restauracion.ID that
            ' passes the filters, and the outer query groups those by every descriptive column
            ' except the id, so identical requests collapse into one grid line. FALTAN is the
            ' number of rows collapsed and ID is the highest of their ids. Example: three free
            ' rows with the same client, category, dates, hours and no worker show as one line
            ' with FALTAN 3, and reserving, cancelling or confirming that line acts on the highest
            ' id only.
            Dim cmd3c As New SqlCommand("SELECT distinct ESTADODOCUMENTO,max(a.id) as ID,cast(a.idcliente as NVARCHAR) + ' ' + CLIENTE as cliente, 
        cast(a.idsubcliente as NVARCHAR) + ' ' + subCLIENTE as subcliente,COUNT(*) AS FALTAN,CATEGORIA, IDTRABAJADOR, TRABAJADOR,
		FECHAINICIO,FECHAFIN, 
        rtrim(HORAENTRADA) as HORAENTRADA,rtrim(HORASALIDA) as HORASALIDA,horas,
        SALON, GRUPO,PROYECTO,  OBSERVACIONES,PEDIDOPOR , departamento,empresa,centro,
         a.idcliente,a.idsubcliente,IDCATEGORIA,IDMULTIPLE,IDDPTO, OBSERVACIONPEDAL ,CLIENTE as cliente2,
		 SUBCLIENTE as SUBcliente2,tipocontrato,IDPETICIONCLIENTE,USUARIORESERVA,BBDD,idpadre2,codigoorden,LINEA,CONTRASERV,zona,zona2
        FROM (SELECT distinct ESTADODOCUMENTO,max(Restauracion.id) as ID,CLIENTE, SUBCLIENTE,CATEGORIA, IDTRABAJADOR, TRABAJADOR,FECHAINICIO,FECHAFIN, 
		HORAENTRADA,HORASALIDA,horas,
		 SALON, GRUPO,PROYECTO, PEDIDOPOR , OBSERVACIONES,  departamento, Restauracion.empresa,Restauracion.centro,
         Restauracion.idcliente,Restauracion.idsubcliente, IDCATEGORIA,IDMULTIPLE,IDDPTO,OBSERVACIONPEDAL,CLIENTE as cliente2,SUBCLIENTE as SUBcliente2,
		 tipocontrato,IDPETICIONCLIENTE,USUARIORESERVA,BBDD,idpadre2,codigoorden,LINEA,CONTRASERV,zona,zona2
		 FROM Restauracion " + cadenaresport + " 
         WHERE  (fechainicio >= '" + USUARIOTXT + "' and  (bbdd = '1' or (bbdd = '2' and USUARIORESERVA = '" + Trim(NOMBREACCESO) + "')) " + cade234 + " and
         fechainicio <= '" + USUARIOTXT2 + "') AND (Restauracion.EMPRESA = '" & valorEmpresaPS & "' AND Restauracion.CENTRO = '" & valorCentroPS & "') " & Cadena1 & " " & cade234asdas & " 
         AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) " & cadenaresport2 & " 
         GROUP BY  idpadre2,cliente, Restauracion.ID,
        subcliente,CATEGORIA, IDTRABAJADOR, TRABAJADOR,FECHAINICIO,FECHAFIN, 
         HORAENTRADA, HORASALIDA,horas,
        SALON, GRUPO,PROYECTO,  OBSERVACIONES,PEDIDOPOR , departamento,Restauracion.empresa,Restauracion.centro,
         Restauracion.idcliente,Restauracion.idsubcliente,IDCATEGORIA,IDMULTIPLE,IDDPTO, OBSERVACIONPEDAL ,tipocontrato,
        IDPETICIONCLIENTE,USUARIORESERVA,BBDD,ESTADODOCUMENTO,codigoorden,LINEA,CONTRASERV,zona,zona2) a 
		GROUP BY  idpadre2,cliente,
        subcliente,CATEGORIA, IDTRABAJADOR, TRABAJADOR,FECHAINICIO,FECHAFIN, 
         HORAENTRADA, HORASALIDA,horas,
        SALON, GRUPO,PROYECTO,  OBSERVACIONES,PEDIDOPOR , departamento,empresa,centro,
         a.idcliente,a.idsubcliente,IDCATEGORIA,IDMULTIPLE,IDDPTO, OBSERVACIONPEDAL ,tipocontrato,
        IDPETICIONCLIENTE,USUARIORESERVA,BBDD,ESTADODOCUMENTO,codigoorden,LINEA,CONTRASERV,zona,zona2
         order by " & de & "FECHAINICIO,HORAENTRADA,HORASALIDA,cliente,subcliente,CATEGORIA", ConexionPrivavia)

            ' Supplies exactly the parameters that the filters appended to Cadena1, under the same
            ' three conditions. Whether CLI2 is bound depends on the text of ComboBox3VPETTSC, not
            ' on whether CLI2 has a value.
            If TextBox1VPETTSC.Text <> "" Then
                cmd3c.Parameters.AddWithValue("@idtrabajador", TextBox1VPETTSC.Text)
            End If
            If TextBox11VPETTSC.Text <> "" Then
                cmd3c.Parameters.AddWithValue("@idcliente", TextBox11VPETTSC.Text)
            End If
            If ComboBox3VPETTSC.Text <> "" Then
                cmd3c.Parameters.AddWithValue("@idsubcliente", CLI2)
            End If

            Dim dac As New SqlDataAdapter(cmd3c)
            ' Fill loads the result into the form-level dt8p4, and the grid is bound to that table
            ' right after. The alternating grey and white row colours are set before binding.
            dac.Fill(dt8p4)

            DataGridView1VPETTSC.RowsDefaultCellStyle.BackColor = Color.LightGray
            DataGridView1VPETTSC.AlternatingRowsDefaultCellStyle.BackColor = Color.White
            Dim cuentapp As Integer
            cuentapp = dt8p4.Rows.Count
            DataGridView1VPETTSC.DataSource = dt8p4

            ' contaCOM2 lets the checkbox, confirm and delete columns be inserted only on the
            ' first load. Because they take indexes 0 to 2, each data column's index is its
            ' position in the SELECT list plus three. The ColumnIndex tests at the top of the
            ' handler rely on this layout.
            If contaCOM2 = 0 Then
                'botones en tiempo de ejecucion

                DataGridView1VPETTSC.Columns.Insert(0, celdapc)
                DataGridView1VPETTSC.Columns.Insert(1, BotConfirma)
                DataGridView1VPETTSC.Columns.Insert(2, BotELIMINAR)
                contaCOM2 = 1
            End If
            ' Index layout: 3 is ESTADODOCUMENTO, 4 ID, 5 cliente, 6 subcliente, 7 FALTAN, 8
            ' CATEGORIA, 9 IDTRABAJADOR, 10 TRABAJADOR, 11 and 12 the start and end dates, 13 and
            ' 14 the entry and exit hours, 15 horas, and so on up to 21, departamento. Adding,
            ' removing or reordering a column in the SELECT shifts these indexes and the hidden
            ' range below.
            DataGridView1VPETTSC.Columns(3).HeaderText = "EST"
            DataGridView1VPETTSC.Columns(3).Width = 30
            DataGridView1VPETTSC.Columns(4).HeaderText = "Nº"
            DataGridView1VPETTSC.Columns(4).Width = 60
            DataGridView1VPETTSC.Columns(5).HeaderText = "Cliente"
            DataGridView1VPETTSC.Columns(5).Width = 170
            DataGridView1VPETTSC.Columns(6).HeaderText = "Subcliente"
            DataGridView1VPETTSC.Columns(6).Width = 120
            DataGridView1VPETTSC.Columns(7).HeaderText = "F"
            DataGridView1VPETTSC.Columns(7).Width = 35
            DataGridView1VPETTSC.Columns(8).HeaderText = "Categoria"
            DataGridView1VPETTSC.Columns(8).Width = 145
            DataGridView1VPETTSC.Columns(9).HeaderText = "SYDANIA"
            DataGridView1VPETTSC.Columns(9).Width = 40
            DataGridView1VPETTSC.Columns(10).HeaderText = "Trabajador"
            DataGridView1VPETTSC.Columns(10).Width = 200
            DataGridView1VPETTSC.Columns(11).HeaderText = "Inicio"
            DataGridView1VPETTSC.Columns(11).Width = 70
            DataGridView1VPETTSC.Columns(12).HeaderText = "Fin"
            DataGridView1VPETTSC.Columns(12).Width = 70
            DataGridView1VPETTSC.Columns(13).HeaderText = "Entrada"
            DataGridView1VPETTSC.Columns(13).Width = 45
            DataGridView1VPETTSC.Columns(14).HeaderText = "Salida"
            DataGridView1VPETTSC.Columns(14).Width = 45
            DataGridView1VPETTSC.Columns(15).HeaderText = "H"
            DataGridView1VPETTSC.Columns(15).Width = 40
            DataGridView1VPETTSC.Columns(16).HeaderText = "Salon"
            DataGridView1VPETTSC.Columns(16).Width = 100
            DataGridView1VPETTSC.Columns(17).HeaderText = "Grupo"
            DataGridView1VPETTSC.Columns(17).Width = 100
            DataGridView1VPETTSC.Columns(18).HeaderText = "Proyecto"
            DataGridView1VPETTSC.Columns(18).Width = 100
            DataGridView1VPETTSC.Columns(19).HeaderText = "Observaciones"
            DataGridView1VPETTSC.Columns(19).Width = 100
            DataGridView1VPETTSC.Columns(20).HeaderText = "Pedido"
            DataGridView1VPETTSC.Columns(20).Width = 75
            DataGridView1VPETTSC.Columns(21).HeaderText = "Dpto."
            DataGridView1VPETTSC.Columns(21).Width = 80
            ' Columns 22 to 41, empresa through zona2, stay bound but hidden. The handler still
            ' reads several of them by name, such as idcliente, idcategoria, iddpto, BBDD,
            ' USUARIORESERVA and idpadre2.
            DataGridView1VPETTSC.Columns(22).Visible = False
            DataGridView1VPETTSC.Columns(23).Visible = False
            DataGridView1VPETTSC.Columns(24).Visible = False
            DataGridView1VPETTSC.Columns(25).Visible = False
            DataGridView1VPETTSC.Columns(26).Visible = False
            DataGridView1VPETTSC.Columns(27).Visible = False
            DataGridView1VPETTSC.Columns(28).Visible = False
            DataGridView1VPETTSC.Columns(29).Visible = False
            DataGridView1VPETTSC.Columns(30).Visible = False
            DataGridView1VPETTSC.Columns(31).Visible = False
            DataGridView1VPETTSC.Columns(32).Visible = False
            DataGridView1VPETTSC.Columns(33).Visible = False
            DataGridView1VPETTSC.Columns(34).Visible = False
            DataGridView1VPETTSC.Columns(35).Visible = False
            DataGridView1VPETTSC.Columns(36).Visible = False
            DataGridView1VPETTSC.Columns(37).Visible = False
            DataGridView1VPETTSC.Columns(38).Visible = False
            DataGridView1VPETTSC.Columns(39).Visible = False
            DataGridView1VPETTSC.Columns(40).Visible = False
            DataGridView1VPETTSC.Columns(41).Visible = False

            For cc = 0 To 35
                DataGridView1VPETTSC.Columns(cc).HeaderCell.Style.BackColor = Color.Orange
            Next

            ' Centres EST, F, Inicio, Fin and Entrada, the short status, count, date and hour
            ' columns.
            DataGridView1VPETTSC.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridView1VPETTSC.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridView1VPETTSC.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridView1VPETTSC.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridView1VPETTSC.Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            SUMA = 0
            SUMA2 = 0


            ' ResTraPeticion is cleared after the reload, and the next click copies it again from
            ' its own row before any block reads it.
            ResTraPeticion = ""

            ' DNI is reset to "0" after each reload. This is the value the next confirm writes to
            ' the DNI column unless DNI is assigned again before that UPDATE.
            DNI = "0"

            Dim plazasTotal As Integer
            plazasTotal = 0
            Dim plazasCubiertas As Integer
            plazasCubiertas = 0
            Dim finiTratx As String
            finiTratx = ""
            ' Computes the figures for the three labels. plazasTotal adds up FALTAN over
            ' 'PRESENCIA SIN' rows, while plazasCubiertas adds one for each such row with a
            ' non-empty TRABAJADOR, whatever its FALTAN. Example: row A with FALTAN 3 and no
            ' worker, plus row B with FALTAN 1 and a worker, give a total of 4, 1 covered and 4 -
            ' 1 = 3 uncovered, and Label11VPETTSC shows 1 + 3 = 4. A row with a NULL TIPOCONTRATO
            ' counts in neither figure.
            For Each fila5 As DataGridViewRow In DataGridView1VPETTSC.Rows
                If fila5.Cells("TIPOCONTRATO").Value IsNot DBNull.Value Then
                    If Trim(fila5.Cells("TIPOCONTRATO").Value) = "PRESENCIA SIN" Then
                        plazasTotal = plazasTotal + Trim(fila5.Cells("faltan").Value)
                    End If
                    If fila5.Cells("TRABAJADOR").Value IsNot DBNull.Value Then
                        If Trim(fila5.Cells("TIPOCONTRATO").Value) = "PRESENCIA SIN" And
                            Trim(fila5.Cells("TRABAJADOR").Value) <> "" Then
                            plazasCubiertas = plazasCubiertas + 1
                        End If
                    End If
                End If

                ' Marks the first row of each run in six key cells. LightCoral marks a new
                ' idpadre2 when grouping is on, and LightSalmon marks a new start date when
                ' grouping is off. finiTratx holds the previous run's key, and the ORDER BY keeps
                ' equal keys together, so each run is marked once.
                If CheckBoxAgrup.Checked = True Then
                    If Trim(fila5.Cells("idpadre2").Value) <> finiTratx Then
                        fila5.Cells("cliente").Style.BackColor = Color.LightCoral
                        fila5.Cells("subcliente").Style.BackColor = Color.LightCoral
                        fila5.Cells("faltan").Style.BackColor = Color.LightCoral
                        fila5.Cells("categoria").Style.BackColor = Color.LightCoral
                        fila5.Cells("IDTRABAJADOR").Style.BackColor = Color.LightCoral
                        fila5.Cells("TRABAJADOR").Style.BackColor = Color.LightCoral

                        finiTratx = Trim(fila5.Cells("idpadre2").Value)
                    End If
                Else
                    If Trim(fila5.Cells("FECHAINICIO").Value) <> finiTratx Then
                        fila5.Cells("cliente").Style.BackColor = Color.LightSalmon
                        fila5.Cells("subcliente").Style.BackColor = Color.LightSalmon
                        fila5.Cells("faltan").Style.BackColor = Color.LightSalmon
                        fila5.Cells("categoria").Style.BackColor = Color.LightSalmon
                        fila5.Cells("IDTRABAJADOR").Style.BackColor = Color.LightSalmon
                        fila5.Cells("TRABAJADOR").Style.BackColor = Color.LightSalmon

                        finiTratx = Trim(fila5.Cells("FECHAINICIO").Value)
                    End If

                End If

                ' Ticks again the rows this user still holds, those with BBDD '2' and
                ' USUARIORESERVA equal to NOMBREACCESO. Reservations made before the reload then
                ' show as selected, and the confirm block picks them up. Both cells are tested for
                ' NULL before they are trimmed.
                If fila5.Cells("BBDD").Value IsNot DBNull.Value And fila5.Cells("USUARIORESERVA").Value IsNot DBNull.Value Then
                    If Trim(fila5.Cells("BBDD").Value) = "2" And
                                Trim(fila5.Cells("USUARIORESERVA").Value) = Trim(NOMBREACCESO) Then
                        fila5.Cells("selpc").Value = True
                    End If
                End If

                ' ESTADODOCUMENTO is rewritten for display in the bound table only, with H shown
                ' as R and F shown as A; no command here writes the value back. The colour tests
                ' run after the rewrite, so an H row turns red and an F row green, while E is
                ' yellow.
                If fila5.Cells("ESTADODOCUMENTO").Value IsNot DBNull.Value Then

                    If Trim(fila5.Cells("ESTADODOCUMENTO").Value) = "H" Then
                        fila5.Cells("ESTADODOCUMENTO").Value = "R"
                    End If
                    If Trim(fila5.Cells("ESTADODOCUMENTO").Value) = "F" Then
                        fila5.Cells("ESTADODOCUMENTO").Value = "A"
                    End If
                    If Trim(fila5.Cells("ESTADODOCUMENTO").Value) = "R" Then
                        fila5.Cells("ESTADODOCUMENTO").Style.BackColor = Color.Red
                        fila5.Cells("ESTADODOCUMENTO").Style.ForeColor = Color.White
                    End If
                    If Trim(fila5.Cells("ESTADODOCUMENTO").Value) = "A" Then
                        fila5.Cells("ESTADODOCUMENTO").Style.BackColor = Color.Green
                        fila5.Cells("ESTADODOCUMENTO").Style.ForeColor = Color.White
                    End If

                    If Trim(fila5.Cells("ESTADODOCUMENTO").Value) = "E" Then
                        fila5.Cells("ESTADODOCUMENTO").Style.BackColor = Color.Yellow
                        fila5.Cells("ESTADODOCUMENTO").Style.ForeColor = Color.Black
                    End If

                End If

            Next
            Dim plazasSinCubrir As Integer
            ' Uncovered is the total minus the covered count, so Label11VPETTSC shows plazasTotal
            ' again.
            plazasSinCubrir = plazasTotal - plazasCubiertas
            Label13VPETTSC.Text = plazasCubiertas
            Label15VPETTSC.Text = plazasSinCubrir
            Label11VPETTSC.Text = plazasCubiertas + plazasSinCubrir

            Me.Cursor = Cursors.Default
        End If

        'si se pulsa en la columna del boton Confirmar Peticion
        If e.ColumnIndex = 1 Then
            'COMPROBAMOS QUE AUN NO LO HAYA ACEPTADO OTRO

            Dim seleccionadas As Integer
            ' Confirm button column. It assigns the worker to every ticked row, not only the
            ' clicked one. Each pass below walks all grid rows and acts only where Selpc is True.
            Dim fechaFinSel As String
            Dim fechaIni As Object
            Dim horaAnt As Object
            Dim fechaAct As Object
            Dim horaAct As Object
            Dim idCli As Object
            Dim idCat As Object
            fechaFinSel = ""
            seleccionadas = 0
            ' Counts the ticked rows. With none ticked, the click ends after the message and no
            ' dialog or update runs.
            For Each fila As DataGridViewRow In DataGridView1VPETTSC.Rows
                Dim valore1s As Boolean
                valore1s = fila.Cells("Selpc").Value
                If valore1s = True Then
                    seleccionadas = seleccionadas + 1
                End If
            Next

            If seleccionadas = 0 Then
                MsgBox("No has seleccionada una peticion", vbCritical)
                VarDeVuelta = 0
                Exit Sub
            End If
            ' Rejects two ticked rows that share a start date and entry hour. Only each ticked row
            ' and the ticked row before it are compared, because fechaIni and horaAnt carry the
            ' previous one. With grouping off, the ORDER BY on FECHAINICIO and HORAENTRADA places
            ' equal pairs next to each other.
            For Each fila As DataGridViewRow In DataGridView1VPETTSC.Rows
                Dim valores As Boolean
                valores = fila.Cells("Selpc").Value
                If valores = True Then
                    fechaAct = Trim(fila.Cells("fechainicio").Value)
                    horaAct = Trim(fila.Cells("horaentrada").Value)


                    If fechaIni = fechaAct And horaAnt = horaAct Then

                        MsgBox("Ya has seleccionada una peticion igual", vbCritical)
                        VarDeVuelta = 0
                        Exit Sub
                    End If
                    horaAnt = horaAct
                    fechaIni = fechaAct
                End If

            Next

            ' fechaIni leaves the previous loop holding the last ticked row's start date, and the
            ' span pass below starts from that value.
            finiTraMensual = 0

            ' Works out the date span for the dialog. fechaIni drops whenever a ticked row starts
            ' earlier, and a later start is written to fechaFinSel; when fechaIni drops, its old
            ' value moves to fechaFinSel if it is larger. The values are trimmed cell text, so
            ' these are string comparisons. idCli and idCat end as the ids of the last ticked row.
            For Each fila As DataGridViewRow In DataGridView1VPETTSC.Rows
                Dim valores As Boolean
                valores = fila.Cells("Selpc").Value
                If valores = True Then
                    fechaAct = Trim(fila.Cells("fechainicio").Value)
                    idCli = Trim(fila.Cells("idcliente").Value)
                    idCat = Trim(fila.Cells("idcategoria").Value)
                    If fechaIni <> fechaAct Then
                        If fechaIni < fechaAct Then
                            fechaFinSel = fechaAct
                        End If
                        If fechaIni > fechaAct Then
                            If fechaFinSel < fechaIni Then
                                fechaFinSel = fechaIni
                            End If
                            fechaIni = fechaAct
                        End If
                    End If
                End If
            Next
            ' When every ticked row has the same start date, fechaFinSel is still empty, and the
            ' span becomes that single day.
            If fechaFinSel = "" Then
                fechaFinSel = fechaIni
            End If
            ' The span and ids are kept in the TraMensual variables. The branches below copy them
            ' into the st variables before PonTrabajadorMensual is shown.
            finiTraMensual = fechaIni
            ffinTraMensual = fechaFinSel
            CliTraMensual = idCli
            CatTraMensual = idCat

            ' Blanks the entries from the previous confirm, index 0 through the old
            ' cuentalasfechas. It then refills lasfechaspc with the id and lashoras with the entry
            ' hour of each ticked row, and cuentalasfechas ends as the number of ticked rows.
            ' Writing past the arrays' bounds would throw, so they need a slot for every ticked
            ' row.
            For ilasasd = 0 To cuentalasfechas
                lasfechaspc(ilasasd) = ""
                lashoras(ilasasd) = ""
            Next
            cuentalasfechas = 0
            For Each fila As DataGridViewRow In DataGridView1VPETTSC.Rows
                Dim valores As Boolean
                valores = fila.Cells("Selpc").Value
                If valores = True Then
                    CliTraMensual = Trim(fila.Cells("idcliente").Value)
                    SubTraMensual = Trim(fila.Cells("idsubcliente").Value)
                    CatTraMensual = Trim(fila.Cells("idcategoria").Value)
                    lasfechaspc(cuentalasfechas) = Trim(fila.Cells("id").Value)
                    lashoras(cuentalasfechas) = Trim(fila.Cells("horaentrada").Value)
                    cuentalasfechas = cuentalasfechas + 1
                End If
            Next

            ' Builds the shift text in mensajeContratptx, which is reset here, and in Turnos,
            ' which this handler only appends to. Each ticked row adds its start date (first ten
            ' characters), its entry and exit hours and its horas. stiddpto ends as the department
            ' of the last ticked row.
            mensajeContratptx = ""

            For Each fila As DataGridViewRow In DataGridView1VPETTSC.Rows
                Dim valores As Boolean
                valores = fila.Cells("Selpc").Value
                If valores = True Then
                    Dim mensajeccont1 As String
                    Dim mensajeccont2 As String
                    Dim mensajeccohi As String
                    Dim mensajeccohf As String
                    Dim mensajeccoht As String
                    mensajeccont1 = Mid(Trim(fila.Cells("fechainicio").Value), 1, 10)
                    mensajeccont2 = Mid(Trim(fila.Cells("fechafin").Value), 1, 10)
                    mensajeccohi = Trim(fila.Cells("horaentrada").Value)
                    mensajeccohf = Trim(fila.Cells("horasalida").Value)
                    mensajeccoht = Trim(fila.Cells("horas").Value)

                    stiddpto = Trim(fila.Cells("iddpto").Value)
                    mensajeContratptx = mensajeContratptx & " -*- " & mensajeccont1 & " de " & mensajeccohi & " hasta las " & mensajeccohf & " de " & mensajeccoht & " horas. -*- "
                    Turnos = Turnos & " dia " & mensajeccont1 & " de " & mensajeccohi & " hasta las " & mensajeccohf & " de " & mensajeccoht & " horas. " & vbLf


                End If
            Next

            ' A non-empty worker name on the clicked row means the request already has a worker,
            ' so the user confirms the change first. Answering No ends the click with nothing
            ' written.
            If ResTraPeticion <> "" Then
                Dim psmessbox1 As MsgBoxResult = MsgBox("VAS A CAMBIAR EL TRABAJADOR A ESTA PETICION", MsgBoxStyle.YesNo, "¿ESTA SEGURO?")
                If psmessbox1 = MsgBoxResult.Yes Then
                    stfechainicio = finiTraMensual
                    stfechafin = ffinTraMensual

                    stidcliente = CliTraMensual
                    stidsubcliente = SubTraMensual

                    ' PonTrabajadorMensual is shown modally after stfechainicio, stfechafin,
                    ' stidcliente and stidsubcliente are set. If ResIdTraPeticion is empty once it
                    ' closes, the jump to tacahtml skips the updates and the message and only
                    ' reloads the grid.
                    PonTrabajadorMensual.ShowDialog()
                    If ResIdTraPeticion = "" Then
                        GoTo tacahtml
                    End If

                Else
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

            Else
                ' For a request without a worker the same span and client are set, but the
                ' subclient goes to SubCliTraMensual instead of stidsubcliente. After the dialog
                ' the assignment continues with whatever ResIdTraPeticion then holds.
                stfechainicio = finiTraMensual
                stfechafin = ffinTraMensual

                stidcliente = CliTraMensual
                SubCliTraMensual = SubTraMensual
                PonTrabajadorMensual.ShowDialog()

            End If

            Dim llamaradmin As String
            Dim residcliente As String
            Dim categoriaTxt As Object
            llamaradmin = ""
            mensajeContrat = ""
            residcliente = ""
            ' Writes the worker into each ticked row with one UPDATE per row. Besides the worker
            ' fields it sets resuelta 'N', confirmado 'S' and cantidad '1', and it puts BBDD back
            ' to '1' with USUARIORESERVA NULL, which ends this user's reservation of the row. The
            ' ESTADODOCUMENTO assignment sits inside an SQL comment, so that column is not
            ' changed.
            For Each fila As DataGridViewRow In DataGridView1VPETTSC.Rows
                Dim valores As Boolean
                valores = fila.Cells("Selpc").Value
                If valores = True Then
                    Dim IDpc As Object
                    Dim numOrden0 As Integer
                    IDpc = Trim(fila.Cells("ID").Value)
                    Try
                        ' VarNumOrden must convert to an Int32. If it does not, or if the UPDATE
                        ' fails, the message shows the error and the click ends. Rows updated in
                        ' earlier passes keep their new values, because each UPDATE runs on its
                        ' own.
                        numOrden0 = Convert.ToInt32(VarNumOrden)

                        Dim cmd5 = New SqlCommand("update Restauracion
                                                    set trabajador = @trabajador, 
                                                    idtrabajador = @idtrabajador, 
                                                    resuelta='N', confirmado='S', 
                                                    cantidad = '1',  DNI = @dni
                                                    ,BBDD = '1' , USUARIORESERVA = null,NUMORDEN = @param1
                                                    ,ANTIGUEDAD = @antiguedad, CODIGOORDEN = @codigoorden, CODIGONFC = @codigonfc
                                                    --,ESTADODOCUMENTO = null
                                                    from Restauracion
                                                    where id = @id ", ConexionPrivavia)
                        Dim da5 As New SqlDataAdapter(cmd5)
                        Dim dt5 As New DataTable
                        cmd5.Parameters.AddWithValue("@trabajador", ResTraPeticion)
                        cmd5.Parameters.AddWithValue("@idtrabajador", ResIdTraPeticion)
                        ' A DNI of Nothing is written as an empty string. DNI is written as it
                        ' stands at this point; the worker's trnif is read into DNI only after
                        ' this loop.
                        cmd5.Parameters.AddWithValue("@dni", If(DNI, ""))
                        cmd5.Parameters.AddWithValue("@antiguedad", VarAntiguedad)
                        cmd5.Parameters.AddWithValue("@codigoorden", Varcodigonum)
                        cmd5.Parameters.AddWithValue("@codigonfc", stcodigoNFC)
                        cmd5.Parameters.AddWithValue("@id", Convert.ToString(IDpc))
                        cmd5.Parameters.AddWithValue("@param1", numOrden0)
                        da5.Fill(dt5)

                    Catch ex As Exception
                        MsgBox("Error al asignar el trabajador a la peticion" & vbNewLine & ex.Message, vbCritical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try

                    Dim mensajeccont1 As String
                    Dim mensajeccont2 As String
                    Dim mensajeccohi As String
                    Dim mensajeccohf As String
                    Dim mensajeccoht As Decimal
                    Dim resempresa As String
                    Dim rescentro As String
                    Dim ressubcliente As String
                    mensajeccont1 = Mid(Trim(fila.Cells("fechainicio").Value), 1, 10)
                    mensajeccont2 = Mid(Trim(fila.Cells("fechafin").Value), 1, 10)
                    mensajeccohi = Trim(fila.Cells("horaentrada").Value)
                    mensajeccohf = Trim(fila.Cells("horasalida").Value)
                    mensajeccoht = Trim(fila.Cells("horas").Value)
                    categoriaTxt = Trim(fila.Cells("categoria").Value)
                    residcliente = Trim(fila.Cells("cliente2").Value)

                    resempresa = Trim(fila.Cells("empresa").Value)
                    rescentro = Trim(fila.Cells("centro").Value)
                    ressubcliente = Trim(fila.Cells("subcliente").Value)
                    ' Checks whether the client, centre and company appear in CONSUBCLIENTE. When
                    ' they do, the subclient name is added to residcliente for the message. A
                    ' failed lookup shows its error and carries on with no subclient added.
                    Dim cmd3 As New SqlCommand("SELECT CSEMPRESA,CSIDCLIENTE,CSCENTRO FROM PRIVAVIA.dbo.CONSUBCLIENTE
                    where CSIDCLIENTE = @idcliente and CSCENTRO = @centro and CSEMPRESA = @empresa",
                                 ConexionPrivavia)
                    cmd3.Parameters.AddWithValue("@idcliente", CliTraMensual)
                    cmd3.Parameters.AddWithValue("@centro", rescentro)
                    cmd3.Parameters.AddWithValue("@empresa", resempresa)
                    Dim da3 As New SqlDataAdapter(cmd3)
                    Dim dt3 As New DataTable
                    Try
                        da3.Fill(dt3)
                    Catch ex As Exception
                        MsgBox("Error al buscar si usa subcliente" & vbNewLine & ex.Message, vbCritical)
                        Me.Cursor = Cursors.Default
                    End Try
                    If dt3.Rows.Count > 0 Then
                        ' ressubcliente is the grid's subcliente text: the id, a space and the
                        ' name. Mid from character 3 drops the first two characters before
                        ' trimming. Example: '7 Terraza' gives 'Terraza', and '12 Terraza' gives '
                        ' Terraza', which trims to 'Terraza'.
                        residcliente = Trim(residcliente) + " - " + Trim(Mid(ressubcliente, 3, 100))
                    End If

                    Dim resdia1 As Integer
                    ' With its default first day, Weekday numbers Sunday as 1 through Saturday as
                    ' 7, and the cases map those numbers to Spanish day names. mensajeccont1 is
                    ' date text, parsed under the current culture.
                    resdia1 = Weekday(mensajeccont1)
                    Dim diatxt As Object
                    Select Case resdia1
                        Case 2
                            diatxt = "Lunes"
                        Case 3
                            diatxt = "Martes"
                        Case 4
                            diatxt = "Miercoles"
                        Case 5
                            diatxt = "Jueves"
                        Case 6
                            diatxt = "Viernes"
                        Case 7
                            diatxt = "Sabado"
                        Case 1
                            diatxt = "Domingo"
                    End Select

                    ' llamaradmin collects one line per ticked row and feeds both mensajeContrat
                    ' and the worker's message. residcliente and categoriaTxt end with the values
                    ' of the last ticked row.
                    llamaradmin = llamaradmin + " -*- " & diatxt & " " & mensajeccont1 & " de " & mensajeccohi & " hasta las " & mensajeccohf & " de " & mensajeccoht & " horas. -*- " & vbLf
                End If
            Next

            ' mensajeContrat wraps the shift lines in a greeting for the last ticked row's client
            ' and a closing request for confirmation. Nothing later in this handler reads it.
            mensajeContrat = "Hola, turnos para " + residcliente + " : "
            mensajeContrat = mensajeContrat & llamaradmin
            mensajeContrat = mensajeContrat & ". ¿ok? Confirmame lo antes posible"

            ' Looks up the worker by ResIdTraPeticion and the company in the trabajador table on
            ' the second connection. With a match it takes the nif into DNI and uses the mobile
            ' number and the name for the message. Without a match numerootrazpapt becomes "0" and
            ' no message is opened.
            Dim cmd3X1 As New SqlCommand("select trtelefmovil,trnombre,trnif from trabajador
                                                    where trtrabajador = @trabajador and trempresa = @empresa",
                                 ConexionSYDANIA)
            cmd3X1.Parameters.AddWithValue("@trabajador", ResIdTraPeticion)
            cmd3X1.Parameters.AddWithValue("@empresa", valorEmpresaPS)
            Dim da3X1 As New SqlDataAdapter(cmd3X1)
            Dim dt3X1 As New DataTable
            da3X1.Fill(dt3X1)
            Dim numerootrazpapt As Object
            If dt3X1.Rows.Count > 0 Then
                DNI = Convert.ToString(dt3X1.Rows(0)("trnif"))
                numerootrazpapt = dt3X1.Rows(0)("trtelefmovil")
                Dim mensajark As Object
                ' Builds the worker's message: the order code, a greeting by name, the client and
                ' category, the shift lines, download text for two phone platforms, and two
                ' closing notices.
                mensajark = "Código de orden: " & Varcodigonum & vbLf
                mensajark = mensajark & "         Buenas " & Trim(dt3X1.Rows(0)("trnombre")) & vbLf & " Te envío el llamamiento para que te incorpores en el " & Trim(residcliente) & ", con la categoría de " & Trim(categoriaTxt) & "." & vbLf & vbLf & llamaradmin & vbLf & vbLf
                mensajark = mensajark & "         Pincha en el siguiente enlace para confirmar.       " & vbLf
                mensajark = mensajark & "         Android: " & "https://play.google.com/store/apps/details?id=com.example.trabajador  " & vbLf
                mensajark = mensajark & "         Iphone: " & "https://apps.apple.com/es/app/example-trabajador/id0000000000  " & vbLf
                mensajark = mensajark & "         En caso de no recibir respuesta según el contrato firmado, proseguiremos a llamar al siguiente trabajador.       "
                mensajark = mensajark & "         Comunicado leido y entendido.       "

                ' Process.Start hands the WhatsApp send address to the system's default handler.
                ' The mobile number follows a fixed prefix, and the message goes in the text
                ' parameter.
                System.Diagnostics.Process.Start("https://api.whatsapp.com/send?phone=34" + Trim(numerootrazpapt) + "&text=" & mensajark & "")

            Else
                numerootrazpapt = "0"
            End If
' This reload is reached after an assignment, or through the jump when the dialog leaves
' ResIdTraPeticion empty. It repeats the reload of the delete column with the same filters, query,
' column layout and counts, so a change to one needs the same change in the other to keep both
' views equal.
tacahtml:
            valorCentroPS = ComboBox2VPETTSC.SelectedValue

            dtLimpia = DataGridView1VPETTSC.DataSource
            If dtLimpia IsNot Nothing Then
                dtLimpia.Rows.Clear()

            End If

            USUARIOTXT = ""
            USUARIOTXT = Mid(DateTimePicker1VPETTSC.Value, 1, 10)
            USUARIOTXT2 = ""
            USUARIOTXT2 = Mid(DateTimePicker2VPETTSC.Value, 1, 10)

            Cadena1 = " and tipocontrato = 'PRESENCIA SIN'"
            cadenita3 = ""



            If TextBox1VPETTSC.Text <> "" Then
                TTIALD = TextBox1VPETTSC.Text
                If Cadena1 = "" Then
                    ' Unlike the delete-column reload, this copy qualifies the worker filter as
                    ' Restauracion.idtrabajador.
                    Cadena1 = " and  Restauracion.idtrabajador = @idtrabajador"
                Else
                    Cadena1 = Cadena1 + " and  Restauracion.idtrabajador = @idtrabajador"
                End If

            End If

            Dim cade234 As String
            cade234 = ""

            If TextBox11VPETTSC.Text <> "" Then
                If Cadena1 = "" Then
                    Cadena1 = " and  Restauracion.idcliente = @idcliente"
                Else
                    Cadena1 = Cadena1 + " and  Restauracion.idcliente = @idcliente"
                End If

            End If

            If ComboBox3VPETTSC.Text <> "" Then
                CLI2 = ComboBox3VPETTSC.SelectedValue
                If Cadena1 = "" Then

                    Cadena1 = " and  Restauracion.idsubcliente = @idsubcliente "
                Else
                    Cadena1 = Cadena1 + " and  Restauracion.idsubcliente = @idsubcliente "
                End If
            End If

            Dim cade234asdas As String
            cade234asdas = ""
            If CheckBoxcatVPETTp.Checked = False Then
                Select Case ComboBoxcatVPETTp.Text
                    Case "Sala"
                        cade234asdas = " and iddpto = '1'"
                    Case "Cocina"
                        cade234asdas = " and iddpto = '2'"
                    Case "Pisos"
                        cade234asdas = " and iddpto = '3'"
                    Case "Otros"
                        cade234asdas = " and iddpto > '3'"
                    Case Else
                        cade234asdas = ""
                End Select
            Else
                cade234asdas = ""
            End If

            Dim cadepadre As String
            Dim de As Object
            cadepadre = ""
            If CheckBoxAgrup.Checked = True Then
                de = "idpadre2,"
                cadepadre = "GROUP BY  idpadre2,cliente, 
        subcliente,CATEGORIA, IDTRABAJADOR, TRABAJADOR,FECHAINICIO,FECHAFIN, 
         HORAENTRADA, HORASALIDA,horas,
        SALON, GRUPO,PROYECTO,  OBSERVACIONES,PEDIDOPOR , departamento,empresa,centro,
          Restauracion.idcliente, Restauracion.idsubcliente,IDCATEGORIA,IDMULTIPLE,IDDPTO, OBSERVACIONPEDAL ,tipocontrato,
        IDPETICIONCLIENTE,USUARIORESERVA,BBDD,ESTADODOCUMENTO,codigoorden,LINEA,CONTRASERV,zona "
            Else
                de = ""
                cadepadre = " GROUP BY  cliente, 
            subcliente,CATEGORIA, IDTRABAJADOR, TRABAJADOR,FECHAINICIO,FECHAFIN, 
             HORAENTRADA, HORASALIDA,horas,
            SALON, GRUPO,PROYECTO,  OBSERVACIONES,PEDIDOPOR , departamento,empresa,centro,
              Restauracion.idcliente, Restauracion.idsubcliente,IDCATEGORIA,IDMULTIPLE,IDDPTO, OBSERVACIONPEDAL ,tipocontrato,IDPETICIONCLIENTE,USUARIORESERVA,BBDD,ESTADODOCUMENTO,codigoorden,LINEA,CONTRASERV,zona,zona2 "
            End If

            Dim cadenaresport As String
            cadenaresport = ""
            Dim cadenaresport2 As String
            cadenaresport2 = ""
            If VarAcceso <> "10" And varAutorizado = "N" Then
                cadenaresport = "inner join PRIVAVIA.dbo.DETALLEEMPLEADOS on DETALLEEMPLEADOS.empresa = Restauracion.EMPRESA and DETALLEEMPLEADOS.centro = Restauracion.CENTRO and DETALLEEMPLEADOS.idcliente = Restauracion.IDCLIENTE and Restauracion.IDSUBCLIENTE = DETALLEEMPLEADOS.idsubcliente
                                     inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO"
                cadenaresport2 = " and DPTO = '" + Trim(VarIDDPTOUsuario) + "' AND (NivelAcceso <> 700 AND NivelAcceso <> 7)"

                If CheckBoxguardia.Checked = False Then
                    cadenaresport = "inner join PRIVAVIA.dbo.DETALLEEMPLEADOS on DETALLEEMPLEADOS.empresa = Restauracion.EMPRESA and DETALLEEMPLEADOS.centro = Restauracion.CENTRO and DETALLEEMPLEADOS.idcliente = Restauracion.IDCLIENTE
                and Restauracion.IDSUBCLIENTE = DETALLEEMPLEADOS.idsubcliente and DETALLEEMPLEADOS.IDEMPLEADO = '" & IDEmpleado & "'"
                    cadenaresport2 = ""

                End If
            End If

            If DataGridView1VPETTSC.CurrentCell IsNot Nothing Then DataGridView1VPETTSC.CurrentCell.Selected = False

            Dim consulta As Object
            ' The query text matches the one used after a delete. Its WHERE keeps rows between the
            ' two picker dates that are free (BBDD '1') or held by this user (BBDD '2' with
            ' USUARIORESERVA equal to NOMBREACCESO) and whose ESTADO is NULL or neither 'F' nor
            ' 'C'. The two GROUP BY levels then collapse identical requests.
            consulta = "SELECT distinct ESTADODOCUMENTO,max(a.id) as ID,cast(a.idcliente as NVARCHAR) + ' ' + CLIENTE as cliente, 
        cast(a.idsubcliente as NVARCHAR) + ' ' + subCLIENTE as subcliente,COUNT(*) AS FALTAN,CATEGORIA, IDTRABAJADOR, TRABAJADOR,
		FECHAINICIO,FECHAFIN, 
        rtrim(HORAENTRADA) as HORAENTRADA,rtrim(HORASALIDA) as HORASALIDA,horas,
        SALON, GRUPO,PROYECTO,  OBSERVACIONES,PEDIDOPOR , departamento,empresa,centro,
         a.idcliente,a.idsubcliente,IDCATEGORIA,IDMULTIPLE,IDDPTO, OBSERVACIONPEDAL ,CLIENTE as cliente2,
		 SUBCLIENTE as SUBcliente2,tipocontrato,IDPETICIONCLIENTE,USUARIORESERVA,BBDD,idpadre2,codigoorden,LINEA,CONTRASERV,zona,zona2
        FROM (SELECT distinct ESTADODOCUMENTO,max(Restauracion.id) as ID,CLIENTE, SUBCLIENTE,CATEGORIA, IDTRABAJADOR, TRABAJADOR,FECHAINICIO,FECHAFIN, 
		HORAENTRADA,HORASALIDA,horas,
		 SALON, GRUPO,PROYECTO, PEDIDOPOR , OBSERVACIONES,  departamento, Restauracion.empresa,Restauracion.centro,
         Restauracion.idcliente,Restauracion.idsubcliente, IDCATEGORIA,IDMULTIPLE,IDDPTO,OBSERVACIONPEDAL,CLIENTE as cliente2,SUBCLIENTE as SUBcliente2,
		 tipocontrato,IDPETICIONCLIENTE,USUARIORESERVA,BBDD,idpadre2,codigoorden,LINEA,CONTRASERV,zona,zona2
		 FROM Restauracion " + cadenaresport + " 
         WHERE  (fechainicio >= '" + USUARIOTXT + "' and  (bbdd = '1' or (bbdd = '2' and USUARIORESERVA = '" + Trim(NOMBREACCESO) + "')) " + cade234 + " and
         fechainicio <= '" + USUARIOTXT2 + "') AND (Restauracion.EMPRESA = '" & valorEmpresaPS & "' AND Restauracion.CENTRO = '" & valorCentroPS & "') " & Cadena1 & " " & cade234asdas & " 
         AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) " & cadenaresport2 & "
         GROUP BY  idpadre2,cliente, Restauracion.ID,
        subcliente,CATEGORIA, IDTRABAJADOR, TRABAJADOR,FECHAINICIO,FECHAFIN, 
         HORAENTRADA, HORASALIDA,horas,
        SALON, GRUPO,PROYECTO,  OBSERVACIONES,PEDIDOPOR , departamento,Restauracion.empresa,Restauracion.centro,
         Restauracion.idcliente,Restauracion.idsubcliente,IDCATEGORIA,IDMULTIPLE,IDDPTO, OBSERVACIONPEDAL ,tipocontrato,
        IDPETICIONCLIENTE,USUARIORESERVA,BBDD,ESTADODOCUMENTO,codigoorden,LINEA,CONTRASERV,zona,zona2) a 
		GROUP BY  idpadre2,cliente,
        subcliente,CATEGORIA, IDTRABAJADOR, TRABAJADOR,FECHAINICIO,FECHAFIN, 
         HORAENTRADA, HORASALIDA,horas,
        SALON, GRUPO,PROYECTO,  OBSERVACIONES,PEDIDOPOR , departamento,empresa,centro,
         a.idcliente,a.idsubcliente,IDCATEGORIA,IDMULTIPLE,IDDPTO, OBSERVACIONPEDAL ,tipocontrato,
        IDPETICIONCLIENTE,USUARIORESERVA,BBDD,ESTADODOCUMENTO,codigoorden,LINEA,CONTRASERV,zona,zona2
         order by " & de & "FECHAINICIO,HORAENTRADA,HORASALIDA,cliente,subcliente,CATEGORIA"
            Dim cmd3p As New SqlCommand(consulta, ConexionPrivavia)
            ' As in the other reload, a parameter is added only when its filter text was appended
            ' to Cadena1.
            If TextBox1VPETTSC.Text <> "" Then
                cmd3p.Parameters.AddWithValue("@idtrabajador", TextBox1VPETTSC.Text)
            End If
            If TextBox11VPETTSC.Text <> "" Then
                cmd3p.Parameters.AddWithValue("@idcliente", TextBox11VPETTSC.Text)
            End If
            If ComboBox3VPETTSC.Text <> "" Then
                cmd3p.Parameters.AddWithValue("@idsubcliente", CLI2)
            End If

            Dim dap As New SqlDataAdapter(cmd3p)
            ' dt8p4 was cleared at the start of this reload, so after Fill it holds only the new
            ' result.
            dap.Fill(dt8p4)


            DataGridView1VPETTSC.RowsDefaultCellStyle.BackColor = Color.LightGray
            DataGridView1VPETTSC.AlternatingRowsDefaultCellStyle.BackColor = Color.White
            Dim cuentapp As Integer
            cuentapp = dt8p4.Rows.Count
            DataGridView1VPETTSC.DataSource = dt8p4

            ' If this reload is the first load of the grid, the three button columns are inserted
            ' here exactly as in the other copy.
            If contaCOM2 = 0 Then
                'botones en tiempo de ejecucion

                DataGridView1VPETTSC.Columns.Insert(0, celdapc)
                DataGridView1VPETTSC.Columns.Insert(1, BotConfirma)
                DataGridView1VPETTSC.Columns.Insert(2, BotELIMINAR)
                contaCOM2 = 1
            End If
            DataGridView1VPETTSC.Columns(3).HeaderText = "EST"
            DataGridView1VPETTSC.Columns(3).Width = 30
            DataGridView1VPETTSC.Columns(4).HeaderText = "Nº"
            DataGridView1VPETTSC.Columns(4).Width = 60
            DataGridView1VPETTSC.Columns(5).HeaderText = "Cliente"
            DataGridView1VPETTSC.Columns(5).Width = 170
            DataGridView1VPETTSC.Columns(6).HeaderText = "Subcliente"
            DataGridView1VPETTSC.Columns(6).Width = 120
            DataGridView1VPETTSC.Columns(7).HeaderText = "F"
            DataGridView1VPETTSC.Columns(7).Width = 35
            DataGridView1VPETTSC.Columns(8).HeaderText = "Categoria"
            DataGridView1VPETTSC.Columns(8).Width = 145
            DataGridView1VPETTSC.Columns(9).HeaderText = "SYDANIA"
            DataGridView1VPETTSC.Columns(9).Width = 40
            DataGridView1VPETTSC.Columns(10).HeaderText = "Trabajador"
            DataGridView1VPETTSC.Columns(10).Width = 200
            DataGridView1VPETTSC.Columns(11).HeaderText = "Inicio"
            DataGridView1VPETTSC.Columns(11).Width = 70
            DataGridView1VPETTSC.Columns(12).HeaderText = "Fin"
            DataGridView1VPETTSC.Columns(12).Width = 70
            DataGridView1VPETTSC.Columns(13).HeaderText = "Entrada"
            DataGridView1VPETTSC.Columns(13).Width = 45
            DataGridView1VPETTSC.Columns(14).HeaderText = "Salida"
            DataGridView1VPETTSC.Columns(14).Width = 45
            DataGridView1VPETTSC.Columns(15).HeaderText = "H"
            DataGridView1VPETTSC.Columns(15).Width = 40
            DataGridView1VPETTSC.Columns(16).HeaderText = "Salon"
            DataGridView1VPETTSC.Columns(16).Width = 100
            DataGridView1VPETTSC.Columns(17).HeaderText = "Grupo"
            DataGridView1VPETTSC.Columns(17).Width = 100
            DataGridView1VPETTSC.Columns(18).HeaderText = "Proyecto"
            DataGridView1VPETTSC.Columns(18).Width = 100
            DataGridView1VPETTSC.Columns(19).HeaderText = "Observaciones"
            DataGridView1VPETTSC.Columns(19).Width = 100
            DataGridView1VPETTSC.Columns(20).HeaderText = "Pedido"
            DataGridView1VPETTSC.Columns(20).Width = 75
            DataGridView1VPETTSC.Columns(21).HeaderText = "Dpto."
            DataGridView1VPETTSC.Columns(21).Width = 80
            DataGridView1VPETTSC.Columns(22).Visible = False
            DataGridView1VPETTSC.Columns(23).Visible = False
            DataGridView1VPETTSC.Columns(24).Visible = False
            DataGridView1VPETTSC.Columns(25).Visible = False
            DataGridView1VPETTSC.Columns(26).Visible = False
            DataGridView1VPETTSC.Columns(27).Visible = False
            DataGridView1VPETTSC.Columns(28).Visible = False
            DataGridView1VPETTSC.Columns(29).Visible = False
            DataGridView1VPETTSC.Columns(30).Visible = False
            DataGridView1VPETTSC.Columns(31).Visible = False
            DataGridView1VPETTSC.Columns(32).Visible = False
            DataGridView1VPETTSC.Columns(33).Visible = False
            DataGridView1VPETTSC.Columns(34).Visible = False
            DataGridView1VPETTSC.Columns(35).Visible = False
            DataGridView1VPETTSC.Columns(36).Visible = False
            DataGridView1VPETTSC.Columns(37).Visible = False
            DataGridView1VPETTSC.Columns(38).Visible = False
            DataGridView1VPETTSC.Columns(39).Visible = False
            DataGridView1VPETTSC.Columns(40).Visible = False
            DataGridView1VPETTSC.Columns(41).Visible = False

            For cc = 0 To 35
                DataGridView1VPETTSC.Columns(cc).HeaderCell.Style.BackColor = Color.Orange
            Next

            DataGridView1VPETTSC.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridView1VPETTSC.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridView1VPETTSC.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridView1VPETTSC.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridView1VPETTSC.Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            SUMA = 0
            SUMA2 = 0

            ' Both worker variables are cleared once the assignment and reload are done. Every
            ' later click copies them again from its own row.
            ResIdTraPeticion = ""
            ResTraPeticion = ""

            DNI = "0"

            Dim plazasTotal As Integer
            plazasTotal = 0
            Dim plazasCubiertas As Integer
            plazasCubiertas = 0
            Dim finiTratx As String
            finiTratx = ""
            For Each fila5 As DataGridViewRow In DataGridView1VPETTSC.Rows
                ' stiddpto is set from every row in turn, so it ends holding the last grid row's
                ' IDDPTO rather than the value the shift-text loop took from the last ticked row.
                stiddpto = fila5.Cells("IDDPTO").Value
                If fila5.Cells("TIPOCONTRATO").Value IsNot DBNull.Value Then
                    If Trim(fila5.Cells("TIPOCONTRATO").Value) = "PRESENCIA SIN" Then
                        ' Counted the same way as after a delete: FALTAN is summed for the total,
                        ' and each row with a worker adds one to the covered count.
                        plazasTotal = plazasTotal + Trim(fila5.Cells("faltan").Value)
                    End If
                    If fila5.Cells("TRABAJADOR").Value IsNot DBNull.Value Then
                        If Trim(fila5.Cells("TIPOCONTRATO").Value) = "PRESENCIA SIN" And
                            Trim(fila5.Cells("TRABAJADOR").Value) <> "" Then
                            plazasCubiertas = plazasCubiertas + 1
                        End If
                    End If
                End If
                If CheckBoxAgrup.Checked = True Then
                    If Trim(fila5.Cells("idpadre2").Value) <> finiTratx Then
                        fila5.Cells("cliente").Style.BackColor = Color.LightCoral
                        fila5.Cells("subcliente").Style.BackColor = Color.LightCoral
                        fila5.Cells("faltan").Style.BackColor = Color.LightCoral
                        fila5.Cells("categoria").Style.BackColor = Color.LightCoral
                        fila5.Cells("IDTRABAJADOR").Style.BackColor = Color.LightCoral
                        fila5.Cells("TRABAJADOR").Style.BackColor = Color.LightCoral
                        finiTratx = Trim(fila5.Cells("idpadre2").Value)
                    End If
                Else
                    If Trim(fila5.Cells("FECHAINICIO").Value) <> finiTratx Then
                        fila5.Cells("cliente").Style.BackColor = Color.LightSalmon
                        fila5.Cells("subcliente").Style.BackColor = Color.LightSalmon
                        fila5.Cells("faltan").Style.BackColor = Color.LightSalmon
                        fila5.Cells("categoria").Style.BackColor = Color.LightSalmon
                        fila5.Cells("IDTRABAJADOR").Style.BackColor = Color.LightSalmon
                        fila5.Cells("TRABAJADOR").Style.BackColor = Color.LightSalmon
                        finiTratx = Trim(fila5.Cells("FECHAINICIO").Value)
                    End If

                End If
                ' Ticks again the rows this user still holds. The rows just confirmed had BBDD put
                ' back to '1', so they come back unticked.
                If fila5.Cells("BBDD").Value IsNot DBNull.Value And fila5.Cells("USUARIORESERVA").Value IsNot DBNull.Value Then
                    If Trim(fila5.Cells("BBDD").Value) = "2" And
                                Trim(fila5.Cells("USUARIORESERVA").Value) = Trim(NOMBREACCESO) Then
                        fila5.Cells("selpc").Value = True
                    End If
                End If

                ' Applies the same display rewrite and colours to ESTADODOCUMENTO as the
                ' delete-column reload.
                If fila5.Cells("ESTADODOCUMENTO").Value IsNot DBNull.Value Then

                    If Trim(fila5.Cells("ESTADODOCUMENTO").Value) = "H" Then
                        fila5.Cells("ESTADODOCUMENTO").Value = "R"
                    End If
                    If Trim(fila5.Cells("ESTADODOCUMENTO").Value) = "F" Then
                        fila5.Cells("ESTADODOCUMENTO").Value = "A"
                    End If
                    If Trim(fila5.Cells("ESTADODOCUMENTO").Value) = "R" Then
                        fila5.Cells("ESTADODOCUMENTO").Style.BackColor = Color.Red
                        fila5.Cells("ESTADODOCUMENTO").Style.ForeColor = Color.White
                    End If
                    If Trim(fila5.Cells("ESTADODOCUMENTO").Value) = "A" Then
                        fila5.Cells("ESTADODOCUMENTO").Style.BackColor = Color.Green
                        fila5.Cells("ESTADODOCUMENTO").Style.ForeColor = Color.White
                    End If

                    If Trim(fila5.Cells("ESTADODOCUMENTO").Value) = "E" Then
                        fila5.Cells("ESTADODOCUMENTO").Style.BackColor = Color.Yellow
                        fila5.Cells("ESTADODOCUMENTO").Style.ForeColor = Color.Black
                    End If

                End If

            Next
            ' Shows covered, uncovered and their sum, which equals plazasTotal.
            Dim plazasSinCubrir As Integer
            plazasSinCubrir = plazasTotal - plazasCubiertas
            Label13VPETTSC.Text = plazasCubiertas
            Label15VPETTSC.Text = plazasSinCubrir
            Label11VPETTSC.Text = plazasCubiertas + plazasSinCubrir
        End If

        ' Every path that did not leave early ends here, including clicks on columns other than 0,
        ' 1 and 2.
        Me.Cursor = Cursors.Default


    End Sub

End Class
