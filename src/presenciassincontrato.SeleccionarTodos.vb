' Supports a grid of presence rows (DataGridView1VPETTSC) whose reservation state lives in the
' RESTAURACION table. Button1 first checks that every listed row shares client, subclient and
' category. Only then does it flip each row's BBDD flag between free and held by the current user
' (NOMBREACCESO). The search boxes build a RowFilter on dt8p4. Both the filter handler and a
' column-header click then walk the grid rows to recount places, shade groups of rows and color
' document states. ConexionPrivavia and the grid's columns must exist before these handlers run.
Imports System.Data.SqlClient
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports System.Deployment.Application

Partial Public Class presenciassincontrato
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The first loop must finish without a mismatch before any UPDATE is sent, so a rejected
    ''' selection leaves RESTAURACION untouched. The second loop then reads and toggles each row's
    ''' flag one at a time.
    ''' </summary>
    Private Sub Button1_Click_2(sender As Object, e As EventArgs) Handles Button1.Click
        Dim contpresencia As Integer = 0
        Dim contador As Integer = 0
        ' Both seed strings read as 1 January whatever the day/month order. fechmin starts far in
        ' the future and fechmax far in the past, so the first row read replaces both.
        Dim fechmin As Date = "1/1/2921"
        Dim fechmax As Date = "1/1/2000"
        ' fechas min y max que coinciden en todos las presencias
        Dim nomcli As String = ""
        Dim nomsubcli As Object
        Dim nomtra As Object
        Dim Id As Object
        Dim Cliente As Object
        Dim Subcliente As Object
        Dim Proyecto As Object
        Dim Simbolo As String = ""
        Dim Incidencia As String = ""
        Dim Sueldo As String = ""
        Dim Horas As Decimal
        Dim Categoria As Object
        Dim País As String = ""
        Dim Idtra As String = ""
        Dim FechaInicio As Object
        Dim FechaFin As Object
        Dim HoraEntrada As Object
        Dim FechaInicioAnt As Object
        Dim HoraEntradaAnt As Object
        Dim HoraSalidaAnt As Object
        Dim Observaciones As String = ""
        Dim idpresencia As Object
        Dim HoraSalida As Object
        Dim sumahoras As Decimal
        Dim IdCat As Object
        Dim Iddpto As Decimal
        Dim idpadre As Decimal
        Dim AccesoReservado As String = ""
        Dim IdUsuariodePC As String = ""
        Dim dni As String = ""

        For Each row7 As DataGridViewRow In DataGridView1VPETTSC.Rows

            idpresencia = Trim(row7.Cells("ID").Value)
            If Id = idpresencia Then
            Else
                Cliente = Trim(row7.Cells("IDCLIENTE").Value)
                Subcliente = Trim(row7.Cells("IDSUBCLIENTE").Value)
                IdCat = Trim(row7.Cells("IDCATEGORIA").Value)
                FechaInicio = Trim(row7.Cells("FECHAINICIO").Value)
                FechaFin = Trim(row7.Cells("FECHAFIN").Value)
                HoraEntrada = Trim(row7.Cells("HORAENTRADA").Value)
                HoraSalida = Trim(row7.Cells("HORASALIDA").Value)
                ' Horas and Iddpto go through CDec, so these cells must hold numeric text.
                Horas = CDec(Trim(row7.Cells("HORAS").Value))
                Iddpto = CDec(Trim(row7.Cells("Iddpto").Value))
                ' When IDTRABAJADOR is null, Idtra and nomtra keep the previous row's values, or
                ' their initial ones on the first row.
                If row7.Cells("IDTRABAJADOR").Value IsNot DBNull.Value Then
                    Idtra = Trim(row7.Cells("IDTRABAJADOR").Value)
                    nomtra = Trim(row7.Cells("TRABAJADOR").Value)
                End If

                ' Tracks the earliest start and latest end across the rows. Example: rows starting
                ' 3 and 1 March and ending 5 and 9 March give fechmin 1 March and fechmax 9 March.
                If FechaInicio < fechmin Then
                    fechmin = FechaInicio
                End If
                If FechaFin > fechmax Then
                    fechmax = FechaFin
                End If
                contpresencia = contpresencia + 1
                sumahoras = sumahoras + Horas

                ' Proyecto is unset until the first row has been read, so the first row is never
                ' compared. Each later row is compared with the one before it, which by chaining
                ' forces all rows to match the first. Example: clients A, A, B stop at the third
                ' row with the message and VarDeVuelta set to 0, before any database change.
                If Proyecto <> Nothing Then
                    If Cliente <> Proyecto Or Subcliente <> nomsubcli Or IdCat <> Categoria Then
                        MsgBox("Cliente, subcliente o categoría distintos. Estos campos deben ser iguales", MsgBoxStyle.Critical)
                        VarDeVuelta = 0
                        Exit Sub
                    End If
                End If

                ' Saves this row's values as the comparison base for the next row.
                HoraEntradaAnt = HoraEntrada
                HoraSalidaAnt = HoraSalida
                FechaInicioAnt = FechaInicio
                Proyecto = Cliente
                nomsubcli = Subcliente
                Categoria = IdCat

            End If
        Next

        ' Second pass over every row. Unticked rows go through the same read-and-toggle steps as
        ' ticked rows in the Else branch.
        For Each row As DataGridViewRow In DataGridView1VPETTSC.Rows
            Dim idpresenciaconfig As String = ""
            Dim valorCelda As Boolean = row.Cells("selpc").EditedFormattedValue
            If valorCelda = False Then

                idpresenciaconfig = Trim(row.Cells("ID").Value)
                ' a partir de aqui la reserva
                Dim sql5vptt5 As SqlCommand = New SqlCommand(" SELECT BBDD FROM RESTAURACION WHERE ID = @id", ConexionPrivavia)
                sql5vptt5.Parameters.AddWithValue("@id", idpresenciaconfig)
                Dim da4vptt5 = New SqlDataAdapter(sql5vptt5)
                Dim dt4vptt5 = New DataTable
                da4vptt5.Fill(dt4vptt5)
                ' "0" is kept when the ID has no RESTAURACION row or its BBDD is null. No Case
                ' matches then, so the row is skipped.
                Dim selpres As String = "0"
                If dt4vptt5.Rows.Count > 0 AndAlso dt4vptt5.Rows(0)("BBDD") IsNot DBNull.Value Then selpres = Trim(dt4vptt5.Rows(0)("BBDD").ToString())
                ' 1 means free and 2 means reserved; each case moves the record to the other
                ' state. The value tested is read from the database.
                Select Case selpres
                    ' Select Case converts the string for comparison with the integer cases, so
                    ' "1" and "2" match here.
                    Case 1
                        Try
                            Dim sql6vptt5i As SqlCommand = New SqlCommand(" update RESTAURACION set BBDD = '2', USUARIORESERVA = @usuario  
                        FROM RESTAURACION where ID = @id", ConexionPrivavia)
                            sql6vptt5i.Parameters.AddWithValue("@usuario", Trim(NOMBREACCESO))
                            sql6vptt5i.Parameters.AddWithValue("@id", idpresenciaconfig)
                            Dim da5vptt5i = New SqlDataAdapter(sql6vptt5i)
                            Dim dt5vptt5i = New DataTable
                            ' Fill is used only to execute the UPDATE; the DataTable stays empty.
                            da5vptt5i.Fill(dt5vptt5i)
                        Catch exd As Exception
                            MsgBox("Error a la hora de reservar la presencia", MsgBoxStyle.Critical)
                            Cursor = Cursors.Default
                            Exit Sub
                        End Try
                    Case 2
                        Try
                            ' The USUARIORESERVA condition means only a reservation held by the
                            ' current user is released. One held by another user matches no row
                            ' and stays reserved, with no message.
                            Dim sql6vptt5 As SqlCommand = New SqlCommand(" update RESTAURACION set BBDD = '1' , USUARIORESERVA = null 
                        FROM RESTAURACION where ID = @id 
                        and USUARIORESERVA = @usuario", ConexionPrivavia)
                            sql6vptt5.Parameters.AddWithValue("@id", idpresenciaconfig)
                            sql6vptt5.Parameters.AddWithValue("@usuario", Trim(NOMBREACCESO))
                            Dim da5vptt5 = New SqlDataAdapter(sql6vptt5)
                            Dim dt5vptt5 = New DataTable
                            da5vptt5.Fill(dt5vptt5)
                        Catch exd As Exception
                            MsgBox("Error a la hora de liberar la presencia", MsgBoxStyle.Critical)
                            Cursor = Cursors.Default
                            Exit Sub
                        End Try
                End Select
            Else

                ' Same lookup and toggle as the unticked branch above.
                idpresenciaconfig = Trim(row.Cells("ID").Value)
                ' a partir de aqui la reserva
                Dim sql5vptt5 As SqlCommand = New SqlCommand(" SELECT BBDD FROM RESTAURACION WHERE ID = @id", ConexionPrivavia)
                sql5vptt5.Parameters.AddWithValue("@id", idpresenciaconfig)
                Dim da4vptt5 = New SqlDataAdapter(sql5vptt5)
                Dim dt4vptt5 = New DataTable
                da4vptt5.Fill(dt4vptt5)
                Dim selpres As String = "0"
                If dt4vptt5.Rows.Count > 0 AndAlso dt4vptt5.Rows(0)("BBDD") IsNot DBNull.Value Then selpres = Trim(dt4vptt5.Rows(0)("BBDD").ToString())
                Select Case selpres
                    Case 1
                        Try
                            Dim sql6vptt5i As SqlCommand = New SqlCommand(" update RESTAURACION set BBDD = '2', USUARIORESERVA = @usuario  
                        FROM RESTAURACION where ID = @id", ConexionPrivavia)
                            sql6vptt5i.Parameters.AddWithValue("@usuario", Trim(NOMBREACCESO))
                            sql6vptt5i.Parameters.AddWithValue("@id", idpresenciaconfig)
                            Dim da5vptt5i = New SqlDataAdapter(sql6vptt5i)
                            Dim dt5vptt5i = New DataTable
                            da5vptt5i.Fill(dt5vptt5i)
                        Catch exd As Exception
                            MsgBox("Error a la hora de reservar la presencia", MsgBoxStyle.Critical)
                            Cursor = Cursors.Default
                            Exit Sub
                        End Try
                    Case 2
                        Try
                            Dim sql6vptt5 As SqlCommand = New SqlCommand(" update RESTAURACION set BBDD = '1' , USUARIORESERVA = null 
                        FROM RESTAURACION where ID = @id 
                        and USUARIORESERVA = @usuario", ConexionPrivavia)
                            sql6vptt5.Parameters.AddWithValue("@id", idpresenciaconfig)
                            sql6vptt5.Parameters.AddWithValue("@usuario", Trim(NOMBREACCESO))
                            Dim da5vptt5 = New SqlDataAdapter(sql6vptt5)
                            Dim dt5vptt5 = New DataTable
                            da5vptt5.Fill(dt5vptt5)
                        Catch exd As Exception
                            MsgBox("Error a la hora de liberar la presencia", MsgBoxStyle.Critical)
                            Cursor = Cursors.Default
                            Exit Sub
                        End Try
                End Select

            End If
        Next

        ' The grid cells are not changed here, so BBDD and selpc show the old state until the grid
        ' is reloaded.
        MsgBox("Operación realizada con exito. Dale al boton buscar para actualizar")
    End Sub

    ''' <summary>
    ''' Recomputes the place counters and cell styles after a header click. The group shading
    ''' depends on which rows are adjacent, so it must follow the current row order.
    ''' </summary>
    Private Sub DataGridView1VPETTSC_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1VPETTSC.ColumnHeaderMouseClick
        Dim plazasTotal As Integer = 0
        Dim plazasCubiertas As Integer = 0
        Dim idunic As String = ""


        For Each row5 As DataGridViewRow In DataGridView1VPETTSC.Rows
            If row5.Cells("TIPOCONTRATO").Value IsNot DBNull.Value Then
                If Trim(row5.Cells("TIPOCONTRATO").Value) = "PRESENCIA SIN" Then ' contrato
                    ' faltan is added through implicit numeric conversion, so it must hold numeric
                    ' text. A PRESENCIA SIN row adds its whole faltan to the total but at most 1
                    ' to plazasCubiertas, and only when TRABAJADOR is non-empty.
                    plazasTotal = plazasTotal + Trim(row5.Cells("faltan").Value)
                End If
                If row5.Cells("TRABAJADOR").Value IsNot DBNull.Value Then
                    If Trim(row5.Cells("TIPOCONTRATO").Value) = "PRESENCIA SIN" And Trim(row5.Cells("TRABAJADOR").Value) <> "" Then
                        plazasCubiertas = plazasCubiertas + 1
                    End If
                End If
            End If

            ' idunic holds the key of the current run of rows. Only the first row of each run of
            ' equal idpadre2 (ticked) or equal FECHAINICIO (unticked) is shaded. Example: idpadre2
            ' values 7, 7, 9 shade the first and third rows. Rows with a null idpadre2 are skipped
            ' and do not end a run.
            If CheckBoxAgrup.Checked = True Then
                If row5.Cells("idpadre2").Value IsNot DBNull.Value AndAlso Trim(row5.Cells("idpadre2").Value) <> idunic Then
                    row5.Cells("cliente").Style.BackColor = Color.LightCoral
                    row5.Cells("subcliente").Style.BackColor = Color.LightCoral
                    row5.Cells("faltan").Style.BackColor = Color.LightCoral
                    row5.Cells("categoria").Style.BackColor = Color.LightCoral
                    row5.Cells("IDTRABAJADOR").Style.BackColor = Color.LightCoral
                    row5.Cells("TRABAJADOR").Style.BackColor = Color.LightCoral
                    idunic = Trim(row5.Cells("idpadre2").Value)
                End If
            Else
                If Trim(Convert.ToString(row5.Cells("FECHAINICIO").Value)) <> idunic Then
                    row5.Cells("cliente").Style.BackColor = Color.LightSalmon
                    row5.Cells("subcliente").Style.BackColor = Color.LightSalmon
                    row5.Cells("faltan").Style.BackColor = Color.LightSalmon
                    row5.Cells("categoria").Style.BackColor = Color.LightSalmon
                    row5.Cells("IDTRABAJADOR").Style.BackColor = Color.LightSalmon
                    row5.Cells("TRABAJADOR").Style.BackColor = Color.LightSalmon
                    idunic = Trim(Convert.ToString(row5.Cells("FECHAINICIO").Value))
                End If
            End If


            ' Ticks selpc for rows whose BBDD is "2" and whose USUARIORESERVA is the current user,
            ' so the checkbox shows that user's own reservations.
            If row5.Cells("BBDD").Value IsNot DBNull.Value And row5.Cells("USUARIORESERVA").Value IsNot DBNull.Value Then
                If Trim(row5.Cells("BBDD").Value) = "2" And Trim(row5.Cells("USUARIORESERVA").Value) = Trim(NOMBREACCESO) Then
                    row5.Cells("selpc").Value = True
                End If
            End If

            ' H and F are rewritten in the cell to R and A first, so the checks that follow color
            ' them red or green in the same pass. E is shown yellow, and other codes keep their
            ' existing style.
            If row5.Cells("ESTADODOCUMENTO").Value IsNot DBNull.Value Then
                If Trim(row5.Cells("ESTADODOCUMENTO").Value) = "H" Then
                    row5.Cells("ESTADODOCUMENTO").Value = "R"
                End If
                If Trim(row5.Cells("ESTADODOCUMENTO").Value) = "F" Then
                    row5.Cells("ESTADODOCUMENTO").Value = "A"
                End If
                If Trim(row5.Cells("ESTADODOCUMENTO").Value) = "R" Then
                    row5.Cells("ESTADODOCUMENTO").Style.BackColor = Color.Red
                    row5.Cells("ESTADODOCUMENTO").Style.ForeColor = Color.White
                End If
                If Trim(row5.Cells("ESTADODOCUMENTO").Value) = "A" Then
                    row5.Cells("ESTADODOCUMENTO").Style.BackColor = Color.Green
                    row5.Cells("ESTADODOCUMENTO").Style.ForeColor = Color.White
                End If
                If Trim(row5.Cells("ESTADODOCUMENTO").Value) = "E" Then
                    row5.Cells("ESTADODOCUMENTO").Style.BackColor = Color.Yellow
                    row5.Cells("ESTADODOCUMENTO").Style.ForeColor = Color.Black
                End If

            End If
        Next
        ' For example, three PRESENCIA SIN rows with faltan 1, 1 and 2, two of them with a worker,
        ' give plazasTotal 4, plazasCubiertas 2 and plazasSinCubrir 2. Label11 then shows 4, since plazasCubiertas + plazasSinCubrir
        ' always equals plazasTotal.
        Dim plazasSinCubrir As Integer
        plazasSinCubrir = plazasTotal - plazasCubiertas
        Label13VPETTSC.Text = plazasCubiertas
        Label15VPETTSC.Text = plazasSinCubrir
        Label11VPETTSC.Text = plazasCubiertas + plazasSinCubrir
    End Sub
    ''' <summary>
    ''' TextBoxbproy is cleared last. When it held text, its TextChanged handler below reruns the
    ''' filter after the other boxes are already empty.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        TextBox3br.Text = ""
        TextBox4br.Text = ""
        TextBox5br.Text = ""
        TextBox6br.Text = ""
        TextBox7br.Text = ""
        TextBoxbproy.Text = ""
    End Sub

    ''' <summary>
    ''' Rebuilds dt8p4's RowFilter from all search boxes whenever TextBoxbproy changes. The cliente
    ''' clause is always present, so the other clauses can each start with " and".
    ''' </summary>
    Private Sub TextBoxbproy_TextChanged(sender As Object, e As EventArgs) Handles TextBoxbproy.TextChanged
        Dim filtro As String = ""
        If TextBox3br.Text <> "" Then
            filtro = filtro + " and subcliente LIKE '%" & TextBox3br.Text & "%'"
        End If

        If TextBoxbproy.Text <> "" Then
            filtro = filtro + " and proyecto LIKE '%" & TextBoxbproy.Text & "%'"
        End If

        ' Worker ID is an exact match, while the other boxes use substring LIKE. Example:
        ' TextBox4br "ACME" and TextBox5br "12" give "cliente LIKE '%ACME%' and idtrabajador =
        ' '12'".
        If TextBox5br.Text <> "" Then
            filtro = filtro + " and idtrabajador = '" & TextBox5br.Text & "'"
        End If

        If TextBox6br.Text <> "" Then
            filtro = filtro + " and  trabajador LIKE '%" & TextBox6br.Text & "%'"
        End If

        If TextBox7br.Text <> "" Then
            filtro = filtro + " and categoria LIKE '%" & TextBox7br.Text & "%'"
        End If

        Try
            ' Box text goes into the expression as typed. An expression that fails to parse is
            ' swallowed and the previous filter remains in effect.
            dt8p4.DefaultView.RowFilter = "cliente LIKE '%" & TextBox4br.Text & "%'" & filtro
        Catch ex As Exception

        End Try

        ' Same recount and styling as the header-click handler, run over the grid rows once the
        ' new filter is applied.
        Dim plazasTotal As Integer = 0
        Dim plazasCubiertas As Integer = 0
        Dim idunic As String = ""
        Dim idunicc As String = ""

        For Each row5 As DataGridViewRow In DataGridView1VPETTSC.Rows
            If row5.Cells("TIPOCONTRATO").Value IsNot DBNull.Value Then
                If Trim(row5.Cells("TIPOCONTRATO").Value) = "PRESENCIA SIN" Then ' contrato
                    plazasTotal = plazasTotal + Trim(row5.Cells("faltan").Value)
                End If
                If row5.Cells("TRABAJADOR").Value IsNot DBNull.Value Then
                    If Trim(row5.Cells("TIPOCONTRATO").Value) = "PRESENCIA SIN" And Trim(row5.Cells("TRABAJADOR").Value) <> "" Then
                        plazasCubiertas = plazasCubiertas + 1
                    End If
                End If
            End If

            ' The Else branch reassigns the same idpadre2 value, so the run detection matches the
            ' header-click handler.
            If CheckBoxAgrup.Checked = True Then

                If row5.Cells("idpadre2").Value IsNot DBNull.Value Then
                    If Trim(row5.Cells("idpadre2").Value) <> idunicc Then
                        row5.Cells("cliente").Style.BackColor = Color.LightCoral
                        row5.Cells("subcliente").Style.BackColor = Color.LightCoral
                        row5.Cells("faltan").Style.BackColor = Color.LightCoral
                        row5.Cells("categoria").Style.BackColor = Color.LightCoral
                        row5.Cells("IDTRABAJADOR").Style.BackColor = Color.LightCoral
                        row5.Cells("TRABAJADOR").Style.BackColor = Color.LightCoral
                        idunicc = Trim(row5.Cells("idpadre2").Value)
                    Else
                        idunicc = Trim(row5.Cells("idpadre2").Value)
                    End If
                End If

            Else
                If Trim(Convert.ToString(row5.Cells("FECHAINICIO").Value)) <> idunic Then
                    row5.Cells("cliente").Style.BackColor = Color.LightSalmon
                    row5.Cells("subcliente").Style.BackColor = Color.LightSalmon
                    row5.Cells("faltan").Style.BackColor = Color.LightSalmon
                    row5.Cells("categoria").Style.BackColor = Color.LightSalmon
                    row5.Cells("IDTRABAJADOR").Style.BackColor = Color.LightSalmon
                    row5.Cells("TRABAJADOR").Style.BackColor = Color.LightSalmon
                    idunic = Trim(Convert.ToString(row5.Cells("FECHAINICIO").Value))
                End If

            End If

            If row5.Cells("BBDD").Value IsNot DBNull.Value And row5.Cells("USUARIORESERVA").Value IsNot DBNull.Value Then
                If Trim(row5.Cells("BBDD").Value) = "2" And Trim(row5.Cells("USUARIORESERVA").Value) = Trim(NOMBREACCESO) Then
                    row5.Cells("selpc").Value = True
                End If
            End If

            If row5.Cells("ESTADODOCUMENTO").Value IsNot DBNull.Value Then
                If Trim(row5.Cells("ESTADODOCUMENTO").Value) = "H" Then
                    row5.Cells("ESTADODOCUMENTO").Value = "R"
                End If
                If Trim(row5.Cells("ESTADODOCUMENTO").Value) = "F" Then
                    row5.Cells("ESTADODOCUMENTO").Value = "A"
                End If
                If Trim(row5.Cells("ESTADODOCUMENTO").Value) = "R" Then
                    row5.Cells("ESTADODOCUMENTO").Style.BackColor = Color.Red
                    row5.Cells("ESTADODOCUMENTO").Style.ForeColor = Color.White
                End If
                If Trim(row5.Cells("ESTADODOCUMENTO").Value) = "A" Then
                    row5.Cells("ESTADODOCUMENTO").Style.BackColor = Color.Green
                    row5.Cells("ESTADODOCUMENTO").Style.ForeColor = Color.White
                End If
                If Trim(row5.Cells("ESTADODOCUMENTO").Value) = "E" Then
                    row5.Cells("ESTADODOCUMENTO").Style.BackColor = Color.Yellow
                    row5.Cells("ESTADODOCUMENTO").Style.ForeColor = Color.Black
                End If

            End If
        Next
        ' Totals are derived exactly as in the header-click handler, so Label11 shows plazasTotal.
        Dim plazasSinCubrir As Integer
        plazasSinCubrir = plazasTotal - plazasCubiertas
        Label13VPETTSC.Text = plazasCubiertas
        Label15VPETTSC.Text = plazasSinCubrir
        Label11VPETTSC.Text = plazasCubiertas + plazasSinCubrir
    End Sub

End Class
