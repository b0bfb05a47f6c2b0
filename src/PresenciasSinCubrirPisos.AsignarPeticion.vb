' Handles clicks on the grid of uncovered 'PRESENCIA SIN' requests, where a tick box, a confirm
' button and a delete button sit ahead of the query columns. Every click first copies the clicked
' row into form-level fields, then the clicked column picks the path. Ticking reserves the request
' in RESTAURACION by moving BBDD from '1' to '2' under the user's name, and unticking gives it
' back. Delete logs the removal and closes the request; confirm writes the chosen worker into
' every ticked request and can open a WhatsApp message. Delete and confirm both end by rerunning
' the listing query, rebuilding the columns by position and recounting places.
Imports System.Data.SqlClient

Partial Public Class PresenciasSinCubrirPisos
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1VPETTSC.CellClick

        ' The wait cursor is set before anything else, so each exit path below that shows a
        ' message resets it to Default itself.
        Me.Cursor = Cursors.WaitCursor

        Try

            ResID = ""
            ' Each value is read by column name from the current row. Convert.ToString turns a
            ' DBNull cell into "", so empty database values arrive here as "" rather than failing.
            ' A name missing from the grid throws and lands in the Catch below.
            ResID = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("id").Value))
            ResTrabajador = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("TRABAJADOR").Value))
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

            ' These ids and the values above are form-level fields, so they outlive this click and
            ' feed the worker dialog, the delete log and later clicks.
            ClienteRes = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("CLIENTE").Value))
            valorEmpresa = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("empresa").Value))
            valorCentro = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("centro").Value))
            residsubcliente = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("idsubcliente").Value))
            ' CLI2 starts as the row's subclient id, but the reload code below overwrites it with
            ' the subclient combo's SelectedValue whenever that combo has text.
            CLI2 = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("idsubcliente").Value))
            Cli = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("idcliente").Value))

            ' ResTrabajadorSYDANIA takes the IDTRABAJADOR column, the same value the grid shows
            ' under the header "SYDANIA".
            ResTrabajadorSYDANIA = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("IDTRABAJADOR").Value))
            categoRes = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("idCATEGORIA").Value))
            ResTipoContrato = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("tipocontrato").Value))

            VarIDMULTIPLE = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("IDMULTIPLE").Value))
            LLAMADO2 = Trim(Convert.ToString(DataGridView1VPETTSC.CurrentRow.Cells("OBSERVACIONPEDAL").Value))

        Catch ex As Exception

            ' Any failure while reading, such as no current row or a column name absent from the
            ' bound table, stops the whole handler here, so none of the column actions run.
            MsgBox("Error a la hora de asignar las variables", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub

        End Try

        ' Column 0 is the unbound tick box CeldaPC, which is inserted at index 0 when the grid is
        ' first filled.
        If e.ColumnIndex = 0 Then

            ' ESTO ES PARA QUE NO SE PUEDAN SELECCIONAR PETICIONES IGUALES.

            Dim IDFilaSeleccccc3, IDFilaSeleccccc, IDFilaSeleccccd2, IDFilaSeleccccd As Object

            Dim FilaActual As Integer = DataGridView1VPETTSC.CurrentRow.Index
            ' EditedFormattedValue gives the box's pending state during this click, while the loop
            ' below reads the committed Value of every row. The code treats False here as the box
            ' being ticked now and True as it being cleared.
            Dim chekActual As Boolean = DataGridView1VPETTSC.CurrentCell.EditedFormattedValue

            ' Date and start hour are captured only for a tick; on an untick both stay Nothing and
            ' the loop below compares against Nothing.
            If chekActual = False Then

                ' Two requests count as equal when they share start date and entry hour, whatever
                ' their client or category.
                IDFilaSeleccccc = Trim(DataGridView1VPETTSC.Rows(FilaActual).Cells("fechainicio").Value)
                IDFilaSeleccccc3 = Trim(DataGridView1VPETTSC.Rows(FilaActual).Cells("horaentrada").Value)

            End If

            For Each filaSele As DataGridViewRow In DataGridView1VPETTSC.Rows

                ' Committed Value is read here, so the current row's own pending tick is not
                ' counted against itself. An untouched unbound box has Value Nothing, which
                ' converts to False.
                Dim chekSele As Boolean = filaSele.Cells("Selpc").Value

                If chekSele = True Then

                    IDFilaSeleccccd = Trim(filaSele.Cells("fechainicio").Value)
                    IDFilaSeleccccd2 = Trim(filaSele.Cells("horaentrada").Value)

                    ' Example: a ticked row starting at 08:00 on a given date blocks ticking any
                    ' other row with that same date and 08:00 entry, even if the client differs.
                    ' The comparison is done on trimmed text.
                    If IDFilaSeleccccd = IDFilaSeleccccc And IDFilaSeleccccd2 = IDFilaSeleccccc3 Then


                        MsgBox("Ya has seleccionada una peticion igual", MsgBoxStyle.Critical)
                        Button1PRESC.Select()
                        ' The handler leaves here before the reservation step, so a blocked tick
                        ' changes nothing in RESTAURACION.
                        VarDeVuelta = 0
                        Exit Sub

                    Else

                    End If

                End If

            Next

            ' AQUI TERMINA LO DE QUE NO SE PUEDAN SELECCIONAR PETICIONES IGUALES.

            '' AQUI COMPROBAMOS SI CADA PETICION ESTA SIENDO UTILIZADA POR ALGUNA PERSONA.


            Dim FilaActual2 As Integer = DataGridView1VPETTSC.CurrentRow.Index
            ' The reservation state lives in RESTAURACION.BBDD: '1' means free, '2' means held by
            ' the user stored in USUARIORESERVA. The listing query below shows only rows that are
            ' free or held by the current user.
            Dim IDFilaSeleccc As String

            IDFilaSeleccc = ""

            Dim chekActual2 As Boolean = DataGridView1VPETTSC.CurrentCell.EditedFormattedValue

            ' This branch reserves the row: it reads BBDD fresh from the database instead of
            ' trusting the grid, since another user may have taken the request since the grid was
            ' filled.
            If chekActual2 = False Then

                IDFilaSeleccc = Trim(DataGridView1VPETTSC.Rows(FilaActual2).Cells("ID").Value)

                Dim MiConsultaaa3 As New SqlCommand(" SELECT BBDD FROM RESTAURACION WHERE ID = @id", ConexionPrivavia)
                MiConsultaaa3.Parameters.AddWithValue("@id", IDFilaSeleccc)
                Dim SDAaa3 As New SqlDataAdapter(MiConsultaaa3)
                Dim dbDataSetaa3 As New DataTable
                SDAaa3.Fill(dbDataSetaa3)

                ' Rows(0) needs the ID to exist in RESTAURACION. A NULL BBDD converts to "", which
                ' is not "1", so it is reported below as in use by someone else.
                Dim valoresita3 As String = Convert.ToString(dbDataSetaa3.Rows(0)("BBDD"))

                ' Example: request 57 with BBDD '1' becomes BBDD '2' with USUARIORESERVA set to
                ' the trimmed NOMBREACCESO; a second user clicking it then reads '2' and gets the
                ' in-use message.
                If valoresita3 = "1" Then

                    Try

                        ' The read and the update are two separate statements with no lock between
                        ' them.
                        Dim MiConsultaaa99 As New SqlCommand(" update RESTAURACION set BBDD = '2', USUARIORESERVA = @usuario " & _
                                                                   " FROM RESTAURACION where ID = @id", ConexionPrivavia)
                        MiConsultaaa99.Parameters.AddWithValue("@usuario", Trim(NOMBREACCESO))
                        MiConsultaaa99.Parameters.AddWithValue("@id", IDFilaSeleccc)
                        Dim SDAaa99 As New SqlDataAdapter(MiConsultaaa99)
                        Dim dbDataSetaa99 As New DataTable
                        ' Fill is used only to execute the UPDATE; it returns no rows, and the
                        ' adapter opens and closes ConexionPrivavia itself if the connection is
                        ' closed.
                        SDAaa99.Fill(dbDataSetaa99)

                    Catch ex As Exception
                        MsgBox("Error a la hora de reservar la presencia", MsgBoxStyle.Critical)
                        Me.Cursor = Cursors.Default
                        Exit Sub

                    End Try

                Else

                    ' The box is not reverted here; the Exit Sub only skips the reservation.
                    MsgBox("Esa presencia ya la esta utilizando otra persona", MsgBoxStyle.Critical)
                    Button1PRESC.Select()
                    Me.Cursor = Cursors.Default
                    Exit Sub

                End If

            Else
                ' This branch releases a reservation when the box is being cleared.
                IDFilaSeleccc = Trim(DataGridView1VPETTSC.Rows(FilaActual2).Cells("ID").Value)

                Dim MiConsultaaa3 As New SqlCommand(" SELECT BBDD FROM RESTAURACION WHERE ID = @id", ConexionPrivavia)
                MiConsultaaa3.Parameters.AddWithValue("@id", IDFilaSeleccc)
                Dim SDAaa3 As New SqlDataAdapter(MiConsultaaa3)
                Dim dbDataSetaa3 As New DataTable
                SDAaa3.Fill(dbDataSetaa3)

                Dim valoresita3 As String = Convert.ToString(dbDataSetaa3.Rows(0)("BBDD"))

                ' Only a row currently at '2' is released; any other BBDD value leaves the
                ' database untouched without a message.
                If valoresita3 = "2" Then

                    Try
                        ' The extra USUARIORESERVA condition means a reservation held by another
                        ' user matches no row, so clearing the box on such a row changes nothing
                        ' in the table.
                        Dim MiConsultaaa3415 As New SqlCommand(" update RESTAURACION set BBDD = '1' , USUARIORESERVA = null FROM RESTAURACION where ID = @id 
                        and USUARIORESERVA = @usuario", ConexionPrivavia)
                        MiConsultaaa3415.Parameters.AddWithValue("@id", IDFilaSeleccc)
                        MiConsultaaa3415.Parameters.AddWithValue("@usuario", Trim(NOMBREACCESO))
                        Dim SDAaa3415 As New SqlDataAdapter(MiConsultaaa3415)
                        Dim dbDataSetaa3415 As New DataTable
                        SDAaa3415.Fill(dbDataSetaa3415)

                    Catch ex As Exception

                        MsgBox("Error a la hora de liberar la presencia", MsgBoxStyle.Critical)
                        Me.Cursor = Cursors.Default
                        Exit Sub

                    End Try
                End If
            End If

            'AQUI TERMINA LO DE COMPROBAR LAS PETICIONES

            Me.Cursor = Cursors.Default

        End If

        ' Column 2 is the delete button BotELIMINAR. Whatever the contract type or the answer,
        ' every click in this column ends in the full reload below.
        If e.ColumnIndex = 2 Then

            ' Only 'PRESENCIA SIN' requests can be deleted; for any other type the code skips
            ' straight to the reload.
            If Trim(ResTipoContrato) = "PRESENCIA SIN" Then

                ' ResID comes from the "id" cell read at the top of the handler.
                Dim Mensaje As Object = "Estas seguro de eliminar la peticion nº " + ResID + "?"
                Dim Respuesta = MsgBox(Mensaje, MsgBoxStyle.YesNo)

                If Respuesta = MsgBoxResult.Yes Then

                    ' Grid rows are dropped before the database is touched; the reload later in
                    ' this branch refills the grid from the query anyway.
                    If DataGridView1VPETTSC.RowCount >= 1 Then

                        For i As Integer = 0 To DataGridView1VPETTSC.RowCount - 1
                            DataGridView1VPETTSC.Rows.Remove(DataGridView1VPETTSC.CurrentRow)
                        Next

                    End If

                    ' The next log id is worked out as the highest IDMODIFICACION plus one.
                    Dim MiConsultaaa100 As New SqlCommand(" SELECT ISNULL(MAX(IDMODIFICACION), 0) IDMODIFICACION FROM MODIFPETICIONES", ConexionPrivavia)
                    Dim SDAaa100 As New SqlDataAdapter(MiConsultaaa100)
                    Dim dbDataSetaa100 As New DataTable
                    SDAaa100.Fill(dbDataSetaa100)

                    ' An empty MODIFPETICIONES counts as 0.
                    Dim idmod As Integer = Convert.ToString(dbDataSetaa100.Rows(0)("IDMODIFICACION"))

                    ' Example: with 41 as the highest id, this log row gets 42.
                    idmod = idmod + 1

                    ' FECHAMOD is DateTime.Now turned into text by concatenation, so its format
                    ' follows the machine's culture settings. The log row records the request id,
                    ' the trimmed user name and the text 'Presencia eliminada'.
                    Dim MiConsultaaa2p As New SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, IDPETICION,USUARIO, FECHAMOD,MODIFICACION) 
                    VALUES('" & idmod & "',@idpeticion,@usuario,'" & DateTime.Now & "','Presencia eliminada' )", ConexionPrivavia)
                    MiConsultaaa2p.Parameters.AddWithValue("@idpeticion", ResID)
                    MiConsultaaa2p.Parameters.AddWithValue("@usuario", Trim(NOMBREACCESO))
                    Dim SDAaa2p As New SqlDataAdapter(MiConsultaaa2p)
                    Dim dbDataSetaa2p As New DataTable
                    SDAaa2p.Fill(dbDataSetaa2p)

                    ' Setting ESTADO to 'C' hides the request from this screen, because the
                    ' listing query keeps only rows whose ESTADO is NULL or neither 'F' nor 'C'.
                    ' The row itself stays in the table.
                    Dim MiConsultaaaCORRE As New SqlCommand("update restauracion set estado = 'C' " & _
                                                            " where id = @id", ConexionPrivavia)
                    MiConsultaaaCORRE.Parameters.AddWithValue("@id", ResID)
                    Dim SDAaaCORRE As New SqlDataAdapter(MiConsultaaaCORRE)
                    Dim dbDataSetaaCORRE As New DataTable
                    SDAaaCORRE.Fill(dbDataSetaaCORRE)


                End If

            End If

            ' The company is fixed at "1" for the listing; only the centre varies.
            valorEmpresa = "1"

            Dim iQuery2 As Object = Me.ComboBox2VPETTSC.SelectedItem

            ' The centre code comes from the combo's text: Madrid "1", Guadalajara "19", Malaga
            ' "2", Sevilla "3", Servicios internos "99". No selection or any other text falls back
            ' to "1".
            Select Case iQuery2
                Case "Madrid"
                    valorCentro = "1"
                Case "Guadalajara"
                    valorCentro = "19"

                Case "Malaga"
                    valorCentro = "2"

                Case "Sevilla"
                    valorCentro = "3"

                Case "Servicios internos"
                    valorCentro = "99"

                Case Else
                    valorCentro = "1"

            End Select

            ' dtLimpia takes the table bound to the grid, and clearing its rows empties the grid
            ' before the new table is bound.
            dtLimpia = DataGridView1VPETTSC.DataSource

            If dtLimpia IsNot Nothing Then

                dtLimpia.Rows.Clear()

            End If

            USUARIOTXT = ""
            ' Mid keeps the first 10 characters of the picker value as text, which is the date
            ' part in the culture's short format. That text goes straight into the query as the
            ' lower bound on fechainicio.
            USUARIOTXT = Mid(DateTimePicker1VPETTSC.Value, 1, 10)
            USUARIOTXT2 = ""
            USUARIOTXT2 = Mid(DateTimePicker2VPETTSC.Value, 1, 10)

            ' The filter always starts with the contract type, so every other condition below is
            ' appended after it.
            Cadena1 = " and tipocontrato = 'PRESENCIA SIN'"
            cadenita3 = ""

            If TextBox1VPETTSC.Text <> "" Then

                TTIALD = TextBox1VPETTSC.Text

                If Cadena1 = "" Then

                    ' Single quotes in the typed worker id are doubled, so ab'c goes into the SQL
                    ' as 'ab''c'.
                    Cadena1 = " and idtrabajador = '" + Replace(TTIALD, "'", "''") + "'"
                Else

                    Cadena1 = Cadena1 + " and idtrabajador = '" + Replace(TTIALD, "'", "''") + "'"

                End If

            End If


            If TextBox11VPETTSC.Text <> "" Then
                If Cadena1 = "" Then

                    Cadena1 = " and idcliente = '" + Replace(TextBox11VPETTSC.Text, "'", "''") + "'"
                Else

                    Cadena1 = Cadena1 + " and idcliente = '" + Replace(TextBox11VPETTSC.Text, "'", "''") + "'"
                End If
            End If

            If ComboBox3VPETTSC.Text <> "" Then

                ' The subclient filter uses the combo's SelectedValue (the id), not its display
                ' text.
                CLI2 = ComboBox3VPETTSC.SelectedValue

                If Cadena1 = "" Then

                    Cadena1 = " and idsubcliente = '" + Replace(CLI2, "'", "''") + "' "
                Else

                    Cadena1 = Cadena1 + " and idsubcliente = '" + Replace(CLI2, "'", "''") + "' "

                End If

            End If

            Dim textoagrupa As String = ""
            Dim lista1 As Object

            ' Grouped mode collapses identical requests into one row. Example: three requests with
            ' IDs 10, 11 and 12 that match on every grouped column show as one row with ID 10 and
            ' FALTAN 3. Ungrouped mode adds id to GROUP BY, so each request is its own row with
            ' FALTAN 1.
            If CheckBox6VPETT.Checked = True Then

                lista1 = "MIN(id) AS ID"

                textoagrupa = " GROUP BY  cliente, 
        subcliente,CATEGORIA, IDTRABAJADOR, TRABAJADOR,FECHAINICIO,FECHAFIN, 
         HORAENTRADA, HORASALIDA,horas,
        SALON, GRUPO,PROYECTO,  OBSERVACIONES,PEDIDOPOR , departamento,empresa,centro,
         idcliente,idsubcliente,IDCATEGORIA,IDMULTIPLE,IDDPTO, OBSERVACIONPEDAL ,tipocontrato,IDPETICIONCLIENTE,USUARIORESERVA,BBDD "

            Else

                lista1 = "ID"

                textoagrupa = " GROUP BY  id,cliente, 
        subcliente,CATEGORIA, IDTRABAJADOR, TRABAJADOR,FECHAINICIO,FECHAFIN, 
         HORAENTRADA, HORASALIDA,horas,
        SALON, GRUPO,PROYECTO,  OBSERVACIONES,PEDIDOPOR , departamento,empresa,centro,
         idcliente,idsubcliente,IDCATEGORIA,IDMULTIPLE,IDDPTO, OBSERVACIONPEDAL ,tipocontrato,IDPETICIONCLIENTE,USUARIORESERVA,BBDD "

            End If

            ' Clearing the selection on the current cell keeps a highlighted cell from surviving
            ' into the rebuilt grid.
            If Not DataGridView1VPETTSC.CurrentCell Is Nothing Then

                DataGridView1VPETTSC.CurrentCell.Selected = False

            End If

            ' The inner SELECT keeps requests starting within the two picker dates (inclusive),
            ' free or reserved by this user, with IDDPTO above '2', in the chosen company and
            ' centre, matching Cadena1, and not closed. The outer SELECT groups them and counts
            ' FALTAN. Rows are ordered by start date and hours, so each day's requests sit
            ' together. Cliente and subcliente show the id and name joined by a space, while
            ' cliente2 keeps the bare name for the WhatsApp text.
            Dim Micooomanderesta2 As New SqlCommand("SELECT distinct " & lista1 & ",cast(idcliente as NVARCHAR) + ' ' + CLIENTE as cliente, 
        cast(idsubcliente as NVARCHAR) + ' ' + subCLIENTE as subcliente,COUNT(*) AS FALTAN,CATEGORIA, IDTRABAJADOR, TRABAJADOR,FECHAINICIO,FECHAFIN, 
        rtrim(HORAENTRADA) as HORAENTRADA,rtrim(HORASALIDA) as HORASALIDA,horas,
        SALON, GRUPO,PROYECTO,  OBSERVACIONES,PEDIDOPOR , departamento,empresa,centro,
         idcliente,idsubcliente,IDCATEGORIA,IDMULTIPLE,IDDPTO, OBSERVACIONPEDAL,CLIENTE as cliente2,SUBCLIENTE as SUBcliente2,tipocontrato,IDPETICIONCLIENTE,USUARIORESERVA,BBDD
        FROM (SELECT DISTINCT  id,CLIENTE, SUBCLIENTE,CATEGORIA, IDTRABAJADOR, TRABAJADOR,FECHAINICIO,FECHAFIN, HORAENTRADA,HORASALIDA,horas,
		 SALON, GRUPO,PROYECTO, PEDIDOPOR , OBSERVACIONES, GUARDIA, departamento, empresa,centro,
         idcliente,idsubcliente, RECIBIDOPOR,IDCATEGORIA,IDMULTIPLE,IDDPTO,OBSERVACIONPEDAL,CLIENTE as cliente2,SUBCLIENTE as SUBcliente2,tipocontrato,IDPETICIONCLIENTE,USUARIORESERVA,BBDD
		 FROM Restauracion 
         WHERE  (fechainicio >= '" & USUARIOTXT & "' and (bbdd = '1' or (bbdd = '2' and USUARIORESERVA = @usuario))  and IDDPTO > '2' and
         fechainicio <= '" & USUARIOTXT2 & "') AND (EMPRESA = '" & valorEmpresa & "' AND CENTRO = '" & valorCentro & "') " & Cadena1 & " 
         AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) ) a " & textoagrupa & "
          
         order by FECHAINICIO,HORAENTRADA,HORASALIDA,cliente,subcliente,CATEGORIA", ConexionPrivavia)
            ' Only the user name is a parameter; the dates, company, centre and Cadena1 are
            ' already embedded in the text.
            Micooomanderesta2.Parameters.AddWithValue("@usuario", Trim(NOMBREACCESO))

            Dim SDAaa2 As New SqlDataAdapter(Micooomanderesta2)
            Dim dbDataSetaa2 As New DataTable
            SDAaa2.Fill(dbDataSetaa2)

            ' These alternating colours are the base; the row loop below paints the first row of
            ' each day salmon on top of them.
            DataGridView1VPETTSC.RowsDefaultCellStyle.BackColor = Color.LightGray
            DataGridView1VPETTSC.AlternatingRowsDefaultCellStyle.BackColor = Color.White

            Dim Numero2 As Integer

            Numero2 = dbDataSetaa2.Rows.Count()

            ' Binding the new table regenerates the data columns.
            DataGridView1VPETTSC.DataSource = dbDataSetaa2

            ' The three unbound columns are inserted only once, on the first fill, and contaCOM2
            ' remembers that, so later reloads don't stack extra copies.
            If contaCOM2 = 0 Then

                DataGridView1VPETTSC.Columns.Insert(0, CeldaPC)
                DataGridView1VPETTSC.Columns.Insert(1, BotConfirma)
                DataGridView1VPETTSC.Columns.Insert(2, BotELIMINAR)

                contaCOM2 = 1

            End If


            ' Headers and widths are set by position, on the basis that the unbound columns fill 0
            ' to 2 and the query columns follow in SELECT order: 3 ID, 4 cliente, 5 subcliente, 6
            ' FALTAN, 7 CATEGORIA, 8 IDTRABAJADOR, 9 TRABAJADOR, 10 to 13 dates and hours, 14
            ' horas, up to 20 departamento. Adding or moving a column in the SELECT shifts every
            ' index here.
            DataGridView1VPETTSC.Columns(3).HeaderText = "Nº"
            DataGridView1VPETTSC.Columns(3).Width = 60

            DataGridView1VPETTSC.Columns(4).HeaderText = "Cliente"
            DataGridView1VPETTSC.Columns(4).Width = 170

            DataGridView1VPETTSC.Columns(5).HeaderText = "Subcliente"
            DataGridView1VPETTSC.Columns(5).Width = 120

            DataGridView1VPETTSC.Columns(6).HeaderText = "F"
            DataGridView1VPETTSC.Columns(6).Width = 35

            DataGridView1VPETTSC.Columns(7).HeaderText = "Categoria"
            DataGridView1VPETTSC.Columns(7).Width = 145

            DataGridView1VPETTSC.Columns(8).HeaderText = "SYDANIA"
            DataGridView1VPETTSC.Columns(8).Width = 40

            DataGridView1VPETTSC.Columns(9).HeaderText = "Trabajador"
            DataGridView1VPETTSC.Columns(9).Width = 200

            DataGridView1VPETTSC.Columns(10).HeaderText = "Inicio"
            DataGridView1VPETTSC.Columns(10).Width = 70

            DataGridView1VPETTSC.Columns(11).HeaderText = "Fin"
            DataGridView1VPETTSC.Columns(11).Width = 70

            DataGridView1VPETTSC.Columns(12).HeaderText = "Entrada"
            DataGridView1VPETTSC.Columns(12).Width = 45

            DataGridView1VPETTSC.Columns(13).HeaderText = "Salida"
            DataGridView1VPETTSC.Columns(13).Width = 45

            DataGridView1VPETTSC.Columns(14).HeaderText = "H"
            DataGridView1VPETTSC.Columns(14).Width = 40

            DataGridView1VPETTSC.Columns(15).HeaderText = "Salon"
            DataGridView1VPETTSC.Columns(15).Width = 100

            DataGridView1VPETTSC.Columns(16).HeaderText = "Grupo"
            DataGridView1VPETTSC.Columns(16).Width = 100

            DataGridView1VPETTSC.Columns(17).HeaderText = "Proyecto"
            DataGridView1VPETTSC.Columns(17).Width = 100

            DataGridView1VPETTSC.Columns(18).HeaderText = "Observaciones"
            DataGridView1VPETTSC.Columns(18).Width = 100

            DataGridView1VPETTSC.Columns(19).HeaderText = "Pedido"
            DataGridView1VPETTSC.Columns(19).Width = 75

            DataGridView1VPETTSC.Columns(20).HeaderText = "Dpto."
            DataGridView1VPETTSC.Columns(20).Width = 80

            ' Indexes 21 to 34 hold empresa through BBDD. They stay in the row for lookups by
            ' name, such as TIPOCONTRATO, BBDD and USUARIORESERVA in the loop below, but are
            ' hidden.
            DataGridView1VPETTSC.Columns(21).Visible = False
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


            Dim contacoloreada12 As Integer = 0

            ' Headers of columns 0 to 27 are painted orange; this range also covers hidden
            ' columns.
            Do While contacoloreada12 < 28

                DataGridView1VPETTSC.Columns(contacoloreada12).HeaderCell.Style.BackColor = Color.Orange
                contacoloreada12 = contacoloreada12 + 1

            Loop

            ' Centres the F count, start and end dates, and entry hour.
            DataGridView1VPETTSC.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridView1VPETTSC.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridView1VPETTSC.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridView1VPETTSC.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            ' SUMA and SUMA2 are shared totals set back to zero on every reload.
            SUMA = 0
            SUMA2 = 0

            ' The selected worker fields are cleared after the reload. DNI is not read from the
            ' grid at the top of the handler, so it stays "0" until something else sets it.
            ResTrabajadorSYDANIA = ""
            ResTrabajador = ""
            DNI = "0"

            Dim plazasTotal As Integer = 0
            Dim plazasCubiertas As Integer = 0

            Dim fechaAnterior As String = ""

            ' One pass over the new rows does three things: it counts places, marks day boundaries
            ' and re-ticks this user's reservations.
            For Each fila As DataGridViewRow In DataGridView1VPETTSC.Rows

                ' plazasTotal adds up FALTAN over 'PRESENCIA SIN' rows. plazasCubiertas
                ' counts those rows that already name a worker. Rows with FALTAN 3, 1 and 2, one
                ' of them with a worker, give 6 and 1, so 5 are still to confirm. A grouped row
                ' with a worker adds 1, however large its FALTAN.
                If fila.Cells("TIPOCONTRATO").Value IsNot DBNull.Value Then

                    If Trim(fila.Cells("TIPOCONTRATO").Value) = "PRESENCIA SIN" Then

                        ' FALTAN arrives as text after Trim and is added by implicit conversion.
                        plazasTotal = plazasTotal + Trim(fila.Cells("faltan").Value)

                    Else

                    End If

                    If fila.Cells("TRABAJADOR").Value IsNot DBNull.Value Then


                        If Trim(fila.Cells("TIPOCONTRATO").Value) = "PRESENCIA SIN" And Trim(fila.Cells("TRABAJADOR").Value) <> "" Then

                            plazasCubiertas = plazasCubiertas + 1

                        Else

                        End If

                    End If

                End If

                ' Since rows are ordered by FECHAINICIO, this colours the first row of each start
                ' date. Example: dates A, A, B colour rows 1 and 3.
                If Trim(fila.Cells("FECHAINICIO").Value) <> fechaAnterior Then

                    fila.DefaultCellStyle.BackColor = Color.LightSalmon
                    fechaAnterior = Trim(fila.Cells("FECHAINICIO").Value)

                Else


                End If

                If fila.Cells("BBDD").Value IsNot DBNull.Value And fila.Cells("USUARIORESERVA").Value IsNot DBNull.Value Then

                    ' A row held by this user comes back ticked, so reservations made before the
                    ' reload still show as selected and take part in the confirm step.
                    If Trim(fila.Cells("BBDD").Value) = "2" And Trim(fila.Cells("USUARIORESERVA").Value) = Trim(NOMBREACCESO) Then

                        fila.Cells("selpc").Value = True

                    Else

                    End If

                End If

            Next

            Dim plazasSinCubrir As Integer

            plazasSinCubrir = plazasTotal - plazasCubiertas

            ' Labels 13 and 11 both show the covered count; label 15 shows what is left.
            Label13VPETTSC.Text = plazasCubiertas
            Label15VPETTSC.Text = plazasSinCubrir
            Label11VPETTSC.Text = plazasCubiertas

            Me.Cursor = Cursors.Default

        End If

        ' Column 1 is the confirm button BotConfirma, which assigns a worker to the ticked
        ' requests.
        If e.ColumnIndex = 1 Then

            ' ResTrabajador holds the clicked row's TRABAJADOR text, so a non-empty value means
            ' the request already names a worker.
            If Not ResTrabajador = "" Then

                Dim Resp As MsgBoxResult

                Resp = MsgBox("VAS A CAMBIAR EL TRABAJADOR A ESTA PETICION", MsgBoxStyle.YesNo, "¿ESTA SEGURO?")

                If Resp = MsgBoxResult.Yes Then

                    ' The update below writes ResTrabajador, ResTrabajadorSYDANIA and DNI as they
                    ' stand once this dialog closes. A Nothing in any of them is sent as "".
                    PonTrabajadorSinContrato.ShowDialog()

                Else

                End If

                Me.Cursor = Cursors.Default

                ' Both answers end here, so the update, message and reload below run only when the
                ' clicked row had no worker.
                Exit Sub

            Else

                ' With no worker on the row, the dialog opens directly and the code then goes on
                ' to write its result to every ticked request.
                PonTrabajadorSinContrato.ShowDialog()

            End If


            '' ESTO DE AQUI ABAJO ES UN TEXTO PARA ENVIARLE AL CLIENTE CUANDO LE SUME UN TRABAJADOR POR AHI.

            Dim textocliente As String = ""

            ' mensajeContrat is a form-level field rebuilt from scratch on each confirm.
            mensajeContrat = ""

            Dim cliename As String = ""
            Dim idFila As Object

            ' The update targets every ticked row in the grid, not only the clicked one, so all
            ' reserved requests receive the same worker.
            For Each fila As DataGridViewRow In DataGridView1VPETTSC.Rows

                Dim chek100 As Boolean = fila.Cells("Selpc").Value
                If chek100 = True Then

                    idFila = Trim(fila.Cells("ID").Value)

                    Try
                        ' Besides the worker fields, the update sets resuelta and confirmado to
                        ' 'N' and cantidad to '1'. Rows are updated one at a time with no
                        ' transaction, so a failure stops the loop and any rows written before it
                        ' keep the new worker.
                        Dim MiConsultaaa3 As New SqlCommand("update Restauracion
                                                    set trabajador =@trabajador, idtrabajador =@idtrabajador, 
                                                    resuelta='N', confirmado='N', 
                                                    cantidad = '1',  DNI = @dni
                                                    from Restauracion
                                                    where id = @id ", ConexionPrivavia)
                        MiConsultaaa3.Parameters.AddWithValue("@trabajador", If(ResTrabajador, ""))
                        MiConsultaaa3.Parameters.AddWithValue("@idtrabajador", If(ResTrabajadorSYDANIA, ""))
                        MiConsultaaa3.Parameters.AddWithValue("@dni", If(DNI, ""))
                        MiConsultaaa3.Parameters.AddWithValue("@id", idFila)
                        Dim SDAaa3 As New SqlDataAdapter(MiConsultaaa3)
                        Dim dbDataSetaa3 As New DataTable
                        SDAaa3.Fill(dbDataSetaa3)
                    Catch ex As Exception
                        MsgBox("Error al asignar el trabajador a la peticion")
                        Exit Sub
                    End Try

                    ' Only the first 10 characters of the date text go into the message, which is
                    ' the date part.
                    Dim mensajeccont1 As String = Mid(Trim(fila.Cells("fechainicio").Value), 1, 10)
                    Dim mensajeccont2 As String = Mid(Trim(fila.Cells("fechafin").Value), 1, 10)
                    Dim mensajeccohi As String = Trim(fila.Cells("horaentrada").Value)
                    Dim mensajeccohf As String = Trim(fila.Cells("horasalida").Value)
                    Dim mensajeccoht As String = Trim(fila.Cells("horas").Value)

                    ' cliename is overwritten for each ticked row, so the greeting names the
                    ' client of the last ticked row.
                    cliename = Trim(fila.Cells("cliente2").Value)

                    ' Each ticked row adds one segment framed by " -*- ". Example: two ticked rows
                    ' give two segments, each with date, entry hour, exit hour and hours.
                    textocliente = textocliente + " -*- " + mensajeccont1 + " de " + mensajeccohi + " hasta las " + mensajeccohf + " de " + mensajeccoht + " horas. -*- "

                Else

                End If

            Next


            ' The greeting is put in front of the collected segments once the loop is done.
            mensajeContrat = "Hola, turnos para " + cliename + " : "


            mensajeContrat = mensajeContrat & textocliente

            Dim Mensaje2 As Object = "Quieres mandar whatsapp?"
            Dim Respuesta2 = MsgBox(Mensaje2, MsgBoxStyle.YesNo)

            ' Process.Start on the address hands it to the system's default handler, usually a
            ' browser. The phone number comes from VarTelefMovil, and the message text is appended
            ' as is.
            If Respuesta2 = MsgBoxResult.Yes Then
                ' AQUI SE MANDA EL WHATSAPP

                Process.Start("https://api.whatsapp.com/send?phone=34" & Trim(VarTelefMovil) & "&text=" & mensajeContrat & "")

            Else
                ' AQUI NO HACEMOS NADA
            End If

            ' From here the branch repeats the column-2 reload so the grid reflects the new
            ' workers.
            valorEmpresa = "1"

            Dim iQuery23 As Object = Me.ComboBox2VPETTSC.SelectedItem

            Select Case iQuery23
                Case "Madrid"
                    valorCentro = "1"
                Case "Guadalajara"
                    valorCentro = "19"

                Case "Malaga"
                    valorCentro = "2"

                Case "Sevilla"
                    valorCentro = "3"

                Case "Servicios internos"
                    valorCentro = "99"

                Case Else
                    valorCentro = "1"

            End Select

            ' As before, the bound table is emptied before rebinding.
            dtLimpia = DataGridView1VPETTSC.DataSource

            If dtLimpia IsNot Nothing Then

                dtLimpia.Rows.Clear()

            End If

            USUARIOTXT = ""
            ' Same date window as the pickers, taken as the first 10 characters of their values.
            USUARIOTXT = Mid(DateTimePicker1VPETTSC.Value, 1, 10)
            USUARIOTXT2 = ""
            USUARIOTXT2 = Mid(DateTimePicker2VPETTSC.Value, 1, 10)

            ' The filter string is rebuilt from the same controls as in the column-2 branch.
            Cadena1 = " and tipocontrato = 'PRESENCIA SIN'"
            cadenita3 = ""

            If TextBox1VPETTSC.Text <> "" Then

                TTIALD = TextBox1VPETTSC.Text

                If Cadena1 = "" Then

                    Cadena1 = " and idtrabajador = '" + Replace(TTIALD, "'", "''") + "'"
                Else

                    Cadena1 = Cadena1 + " and idtrabajador = '" + Replace(TTIALD, "'", "''") + "'"

                End If

            End If


            If TextBox11VPETTSC.Text <> "" Then
                If Cadena1 = "" Then

                    Cadena1 = " and idcliente = '" + Replace(TextBox11VPETTSC.Text, "'", "''") + "'"
                Else

                    Cadena1 = Cadena1 + " and idcliente = '" + Replace(TextBox11VPETTSC.Text, "'", "''") + "'"
                End If
            End If

            If ComboBox3VPETTSC.Text <> "" Then

                CLI2 = ComboBox3VPETTSC.SelectedValue

                If Cadena1 = "" Then

                    Cadena1 = " and idsubcliente = '" + Replace(CLI2, "'", "''") + "' "
                Else

                    Cadena1 = Cadena1 + " and idsubcliente = '" + Replace(CLI2, "'", "''") + "' "

                End If

            End If

            Dim textoagrupa23 As String = ""
            Dim lista123 As Object

            ' Grouped or ungrouped mode follows CheckBox6VPETT exactly as in the delete branch.
            If CheckBox6VPETT.Checked = True Then


                lista123 = "MIN(id) AS ID"

                textoagrupa23 = " GROUP BY  cliente, 
        subcliente,CATEGORIA, IDTRABAJADOR, TRABAJADOR,FECHAINICIO,FECHAFIN, 
         HORAENTRADA, HORASALIDA,horas,
        SALON, GRUPO,PROYECTO,  OBSERVACIONES,PEDIDOPOR , departamento,empresa,centro,
         idcliente,idsubcliente,IDCATEGORIA,IDMULTIPLE,IDDPTO, OBSERVACIONPEDAL ,tipocontrato,IDPETICIONCLIENTE,USUARIORESERVA,BBDD "

            Else

                lista123 = "ID"

                textoagrupa23 = " GROUP BY  id,cliente, 
        subcliente,CATEGORIA, IDTRABAJADOR, TRABAJADOR,FECHAINICIO,FECHAFIN, 
         HORAENTRADA, HORASALIDA,horas,
        SALON, GRUPO,PROYECTO,  OBSERVACIONES,PEDIDOPOR , departamento,empresa,centro,
         idcliente,idsubcliente,IDCATEGORIA,IDMULTIPLE,IDDPTO, OBSERVACIONPEDAL ,tipocontrato,IDPETICIONCLIENTE,USUARIORESERVA,BBDD "

            End If

            If Not DataGridView1VPETTSC.CurrentCell Is Nothing Then

                DataGridView1VPETTSC.CurrentCell.Selected = False

            End If

            ' This copy of the listing query has no IDDPTO condition, so after a confirm the grid
            ' can hold rows that the column-2 reload would leave out.
            Dim Micooomanderesta23 As New SqlCommand("SELECT distinct " & lista123 & ",cast(idcliente as NVARCHAR) + ' ' + CLIENTE as cliente, 
        cast(idsubcliente as NVARCHAR) + ' ' + subCLIENTE as subcliente,COUNT(*) AS FALTAN,CATEGORIA, IDTRABAJADOR, TRABAJADOR,FECHAINICIO,FECHAFIN, 
        rtrim(HORAENTRADA) as HORAENTRADA,rtrim(HORASALIDA) as HORASALIDA,horas,
        SALON, GRUPO,PROYECTO,  OBSERVACIONES,PEDIDOPOR , departamento,empresa,centro,
         idcliente,idsubcliente,IDCATEGORIA,IDMULTIPLE,IDDPTO, OBSERVACIONPEDAL,CLIENTE as cliente2,SUBCLIENTE as SUBcliente2,tipocontrato,IDPETICIONCLIENTE,USUARIORESERVA,BBDD
        FROM (SELECT DISTINCT  id,CLIENTE, SUBCLIENTE,CATEGORIA, IDTRABAJADOR, TRABAJADOR,FECHAINICIO,FECHAFIN, HORAENTRADA,HORASALIDA,horas,
		 SALON, GRUPO,PROYECTO, PEDIDOPOR , OBSERVACIONES, GUARDIA, departamento, empresa,centro,
         idcliente,idsubcliente, RECIBIDOPOR,IDCATEGORIA,IDMULTIPLE,IDDPTO,OBSERVACIONPEDAL,CLIENTE as cliente2,SUBCLIENTE as SUBcliente2,tipocontrato,IDPETICIONCLIENTE,USUARIORESERVA,BBDD
		 FROM Restauracion 
         WHERE  (fechainicio >= '" & USUARIOTXT & "' and  (bbdd = '1' or (bbdd = '2' and USUARIORESERVA = @usuario))  and
         fechainicio <= '" & USUARIOTXT2 & "') AND (EMPRESA = '" & valorEmpresa & "' AND CENTRO = '" & valorCentro & "') " & Cadena1 & " 
         AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) ) a " & textoagrupa23 & "
          
         order by FECHAINICIO,HORAENTRADA,HORASALIDA,cliente,subcliente,CATEGORIA", ConexionPrivavia)
            Micooomanderesta23.Parameters.AddWithValue("@usuario", Trim(NOMBREACCESO))

            Dim SDAaa23 As New SqlDataAdapter(Micooomanderesta23)
            Dim dbDataSetaa23 As New DataTable
            SDAaa23.Fill(dbDataSetaa23)

            DataGridView1VPETTSC.RowsDefaultCellStyle.BackColor = Color.LightGray
            DataGridView1VPETTSC.AlternatingRowsDefaultCellStyle.BackColor = Color.White

            Dim Numero23 As Integer

            Numero23 = dbDataSetaa23.Rows.Count()

            ' The rebind, unbound-column insertion and positional headers below follow the same
            ' index layout as in the delete branch.
            DataGridView1VPETTSC.DataSource = dbDataSetaa23

            If contaCOM2 = 0 Then

                DataGridView1VPETTSC.Columns.Insert(0, CeldaPC)
                DataGridView1VPETTSC.Columns.Insert(1, BotConfirma)
                DataGridView1VPETTSC.Columns.Insert(2, BotELIMINAR)

                contaCOM2 = 1

            End If

            ' Any change to the SELECT list above must be matched here and in the column-2 branch,
            ' since both rely on the same positions.
            DataGridView1VPETTSC.Columns(3).HeaderText = "Nº"
            DataGridView1VPETTSC.Columns(3).Width = 60

            DataGridView1VPETTSC.Columns(4).HeaderText = "Cliente"
            DataGridView1VPETTSC.Columns(4).Width = 170

            DataGridView1VPETTSC.Columns(5).HeaderText = "Subcliente"
            DataGridView1VPETTSC.Columns(5).Width = 120

            DataGridView1VPETTSC.Columns(6).HeaderText = "F"
            DataGridView1VPETTSC.Columns(6).Width = 35

            DataGridView1VPETTSC.Columns(7).HeaderText = "Categoria"
            DataGridView1VPETTSC.Columns(7).Width = 145

            DataGridView1VPETTSC.Columns(8).HeaderText = "SYDANIA"
            DataGridView1VPETTSC.Columns(8).Width = 40

            DataGridView1VPETTSC.Columns(9).HeaderText = "Trabajador"
            DataGridView1VPETTSC.Columns(9).Width = 200

            DataGridView1VPETTSC.Columns(10).HeaderText = "Inicio"
            DataGridView1VPETTSC.Columns(10).Width = 70

            DataGridView1VPETTSC.Columns(11).HeaderText = "Fin"
            DataGridView1VPETTSC.Columns(11).Width = 70

            DataGridView1VPETTSC.Columns(12).HeaderText = "Entrada"
            DataGridView1VPETTSC.Columns(12).Width = 45

            DataGridView1VPETTSC.Columns(13).HeaderText = "Salida"
            DataGridView1VPETTSC.Columns(13).Width = 45

            DataGridView1VPETTSC.Columns(14).HeaderText = "H"
            DataGridView1VPETTSC.Columns(14).Width = 40

            DataGridView1VPETTSC.Columns(15).HeaderText = "Salon"
            DataGridView1VPETTSC.Columns(15).Width = 100

            DataGridView1VPETTSC.Columns(16).HeaderText = "Grupo"
            DataGridView1VPETTSC.Columns(16).Width = 100

            DataGridView1VPETTSC.Columns(17).HeaderText = "Proyecto"
            DataGridView1VPETTSC.Columns(17).Width = 100

            DataGridView1VPETTSC.Columns(18).HeaderText = "Observaciones"
            DataGridView1VPETTSC.Columns(18).Width = 100

            DataGridView1VPETTSC.Columns(19).HeaderText = "Pedido"
            DataGridView1VPETTSC.Columns(19).Width = 75

            DataGridView1VPETTSC.Columns(20).HeaderText = "Dpto."
            DataGridView1VPETTSC.Columns(20).Width = 80

            ' Columns 21 to 34 are hidden here as well; cells are still read by name.
            DataGridView1VPETTSC.Columns(21).Visible = False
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


            Dim contacoloreada123 As Integer = 0

            Do While contacoloreada123 < 28

                DataGridView1VPETTSC.Columns(contacoloreada123).HeaderCell.Style.BackColor = Color.Orange
                contacoloreada123 = contacoloreada123 + 1

            Loop

            DataGridView1VPETTSC.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridView1VPETTSC.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridView1VPETTSC.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridView1VPETTSC.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            ' Totals and the selected worker fields are cleared again, so the next confirm starts
            ' from an empty worker unless the dialog fills it.
            SUMA = 0
            SUMA2 = 0

            ResTrabajadorSYDANIA = ""
            ResTrabajador = ""
            DNI = "0"

            Dim plazasTotal As Integer = 0
            Dim plazasCubiertas As Integer = 0

            Dim fechaAnterior As String = ""

            ' Counting, day colouring and re-ticking work exactly as in the delete branch.
            For Each fila As DataGridViewRow In DataGridView1VPETTSC.Rows

                If fila.Cells("TIPOCONTRATO").Value IsNot DBNull.Value Then

                    If Trim(fila.Cells("TIPOCONTRATO").Value) = "PRESENCIA SIN" Then

                        plazasTotal = plazasTotal + Trim(fila.Cells("faltan").Value)

                    Else

                    End If

                    If fila.Cells("TRABAJADOR").Value IsNot DBNull.Value Then


                        If Trim(fila.Cells("TIPOCONTRATO").Value) = "PRESENCIA SIN" And Trim(fila.Cells("TRABAJADOR").Value) <> "" Then

                            plazasCubiertas = plazasCubiertas + 1

                        Else

                        End If

                    End If

                End If

                If Trim(fila.Cells("FECHAINICIO").Value) <> fechaAnterior Then

                    fila.DefaultCellStyle.BackColor = Color.LightSalmon
                    fechaAnterior = Trim(fila.Cells("FECHAINICIO").Value)

                Else


                End If

                If fila.Cells("BBDD").Value IsNot DBNull.Value And fila.Cells("USUARIORESERVA").Value IsNot DBNull.Value Then

                    If Trim(fila.Cells("BBDD").Value) = "2" And Trim(fila.Cells("USUARIORESERVA").Value) = Trim(NOMBREACCESO) Then

                        ' Reserved rows come back ticked, so they are included the next time
                        ' confirm is pressed.
                        fila.Cells("selpc").Value = True

                    Else

                    End If

                End If

            Next

            Dim plazasSinCubrir As Integer

            plazasSinCubrir = plazasTotal - plazasCubiertas

            ' The covered and remaining counts are refreshed after the assignment.
            Label13VPETTSC.Text = plazasCubiertas
            Label15VPETTSC.Text = plazasSinCubrir
            Label11VPETTSC.Text = plazasCubiertas

            '   TERMINA LO DE SACAR EL TEXTO PARA EL CLIENTE.

        End If

        ' Columns 0 and 2 have already restored the cursor in their own blocks.
        If e.ColumnIndex > 1 Then

        Else

            ' This reset covers the column-1 path that ran the update and reload, which has no
            ' reset of its own, and clicks on the row header, where ColumnIndex is -1.
            Me.Cursor = Cursors.Default

        End If

    End Sub


End Class
