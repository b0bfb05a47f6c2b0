' Looks up staff requests of contract type PRESENCIA SIN for the selected company and centre
' within a date range. It shows them in the form's grid along with totals of covered and uncovered
' places. The search handler builds one SQL statement from the form's filters and the user's
' access globals, and every value goes in as a text parameter through AgregarParametro. It then
' fills the shared table dt8p4, binds it to the grid and inserts the three action columns once,
' tracked by contaCOM2. Finally it formats columns by position and walks the rows to colour them,
' mark them and count places.
Imports System.Data.SqlClient
Partial Public Class presenciassincontrato
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Validates the input, then builds the filters and the access restriction into one SQL string
    ''' and adds each parameter to instruc1 alongside its clause. After that it fills and binds
    ''' dt8p4, formats the grid and writes the three place totals. Formatting must follow binding,
    ''' because the column positions come from the query's SELECT list.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1VPETTSC.Click

        ListBox1VPETTSC.Visible = False
        ' Users with access level "7" must name a client. The check returns before the wait cursor
        ' is set, so the cursor is untouched on that exit.
        If VarAcceso = "7" Then
            If TextBox11VPETTSC.Text = "" Then
                MsgBox("Falta poner el cliente")
                Exit Sub
            End If
        End If
        Cursor = Cursors.WaitCursor
        Dim instruc1 As New SqlCommand()
        valorCentroPS = ComboBox2VPETTSC.SelectedValue
        Dim Cadena6 As String = ""
        ' The department filter compares iddpto with text literals: Sala gives '1', Cocina '2',
        ' Pisos '3' and Otros anything above '3'. Any other text, or a ticked checkbox, adds no
        ' department condition.
        If CheckBoxcatVPETTp.Checked = False Then
            Select Case ComboBoxcatVPETTp.Text
                Case "Sala"
                    Cadena6 = " and iddpto = '1'"
                Case "Cocina"
                    Cadena6 = " and iddpto = '2'"
                Case "Pisos"
                    Cadena6 = " and iddpto = '3'"
                Case "Otros"
                    Cadena6 = " and iddpto > '3'"
                Case Else
                    Cadena6 = ""
            End Select
        Else
            Cadena6 = ""
        End If

        ' After a first search the grid's source is dt8p4, and Fill below appends to whatever rows
        ' the table already holds. Emptying it here stops earlier results from piling up.
        dtLimpia = DataGridView1VPETTSC.DataSource
        If dtLimpia IsNot Nothing Then
            dtLimpia.Rows.Clear()
        End If

        USUARIOTXT = ""
        ' Takes the first 10 characters of the date converted to text, which is the date part when
        ' the culture writes dates as dd/MM/yyyy. The time of day is dropped.
        USUARIOTXT = Mid(DateTimePicker1VPETTSC.Value, 1, 10)

        USUARIOTXT2 = ""
        USUARIOTXT2 = Mid(DateTimePicker2VPETTSC.Value, 1, 10)

        ' Cadena1 always starts with the contract-type condition, so each later filter is appended
        ' after it as one more AND clause.
        Cadena1 = " and tipocontrato = 'PRESENCIA SIN'"
        cadenita3 = ""

        Dim Cadena3 As String = ""

        If TextBox1VPETTSC.Text <> "" Then
            TTIALD = TextBox1VPETTSC.Text
            If Cadena1 = "" Then
                Cadena1 = " and  Restauracion.idtrabajador = @idtrabajador"
            Else
                Cadena1 = Cadena1 + " and  Restauracion.idtrabajador = @idtrabajador"
            End If
            AgregarParametro(instruc1, "@idtrabajador", TTIALD)
        End If

        If TextBox11VPETTSC.Text <> "" Then

            If Cadena1 = "" Then
                Cadena1 = " and  Restauracion.idcliente = @idcliente"
            Else
                Cadena1 = Cadena1 + " and  Restauracion.idcliente = @idcliente"
            End If
            AgregarParametro(instruc1, "@idcliente", TextBox11VPETTSC.Text)
        End If

        If ComboBox3VPETTSC.Text <> "" Then
            CLI2 = ComboBox3VPETTSC.SelectedValue
            If Cadena1 = "" Then
                Cadena1 = " and  Restauracion.idsubcliente = @idsubcliente "
            Else
                Cadena1 = Cadena1 + " and  Restauracion.idsubcliente = @idsubcliente "
            End If
            AgregarParametro(instruc1, "@idsubcliente", CLI2)
        End If

        ' The hour range applies only when both masks hold five characters, such as 08:00 and
        ' 14:30. HORAENTRADA is then compared as text, so 09:15 falls inside while an unpadded
        ' 9:15 compares greater than 14:30.
        If Len(MaskedTextBox1RNPESC3.Text) = 5 And Len(MaskedTextBox2RNPESC3.Text) = 5 Then
            If Cadena1 = "" Then
                Cadena1 = " and (HORAENTRADA >= @horadesde and HORAENTRADA <= @horahasta) "
            Else
                Cadena1 = Cadena1 + " and (HORAENTRADA >= @horadesde and HORAENTRADA <= @horahasta) "
            End If
            AgregarParametro(instruc1, "@horadesde", MaskedTextBox1RNPESC3.Text)
            AgregarParametro(instruc1, "@horahasta", MaskedTextBox2RNPESC3.Text)
        End If
        Dim cadagrup As New Object
        Dim agrupa As String

        agrupa = ""
        ' When grouping is ticked, cadagrup puts idpadre2 first in the ORDER BY. Rows sharing
        ' idpadre2 then come out adjacent, which the colouring loop relies on to mark the first
        ' row of each group.
        If CheckBoxAgrup.Checked = True Then
            cadagrup = "idpadre2,"
            agrupa = "GROUP BY  idpadre2,cliente, 
        subcliente,CATEGORIA, IDTRABAJADOR, TRABAJADOR,FECHAINICIO,FECHAFIN, 
         HORAENTRADA, HORASALIDA,horas,
        SALON, GRUPO,PROYECTO,  OBSERVACIONES,PEDIDOPOR , departamento,empresa,centro,
          Restauracion.idcliente, Restauracion.idsubcliente,IDCATEGORIA,IDMULTIPLE,IDDPTO, OBSERVACIONPEDAL ,tipocontrato,
        IDPETICIONCLIENTE,USUARIORESERVA,BBDD,ESTADODOCUMENTO,codigoorden,LINEA,CONTRASERV,zona,zona2 "
        Else
            cadagrup = ""
            agrupa = " GROUP BY  cliente, 
            subcliente,CATEGORIA, IDTRABAJADOR, TRABAJADOR,FECHAINICIO,FECHAFIN, 
             HORAENTRADA, HORASALIDA,horas,
            SALON, GRUPO,PROYECTO,  OBSERVACIONES,PEDIDOPOR , departamento,empresa,centro,
              Restauracion.idcliente, Restauracion.idsubcliente,IDCATEGORIA,IDMULTIPLE,IDDPTO, OBSERVACIONPEDAL ,tipocontrato,IDPETICIONCLIENTE,USUARIORESERVA,BBDD,ESTADODOCUMENTO,codigoorden,LINEA,CONTRASERV,zona,zona2 "
        End If
        Dim selpadre As String
        Dim cadpadre As String

        selpadre = ""
        cadpadre = ""

        ' Users whose VarAcceso is not "10" and whose varAutorizado is "N" only see requests whose
        ' company, centre, client and subclient appear in DETALLEEMPLEADOS. With the guard box
        ' ticked, any linked employee counts, limited to the user's department and to NivelAcceso
        ' other than 700 and 7. Otherwise the join is narrowed to the user's own IDEmpleado and
        ' the department condition is dropped.
        If VarAcceso <> "10" And varAutorizado = "N" Then
            selpadre = "inner join PRIVAVIA.dbo.DETALLEEMPLEADOS on DETALLEEMPLEADOS.empresa = Restauracion.EMPRESA and DETALLEEMPLEADOS.centro = Restauracion.CENTRO and DETALLEEMPLEADOS.idcliente = Restauracion.IDCLIENTE and Restauracion.IDSUBCLIENTE = DETALLEEMPLEADOS.idsubcliente
                                     inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO"
            cadpadre = " and DPTO = @dpto AND (NivelAcceso <> 700 AND NivelAcceso <> 7)"
            AgregarParametro(instruc1, "@dpto", Trim(VarIDDPTOUsuario))
            If CheckBoxguardia.Checked = False Then
                selpadre = "inner join PRIVAVIA.dbo.DETALLEEMPLEADOS on DETALLEEMPLEADOS.empresa = Restauracion.EMPRESA and DETALLEEMPLEADOS.centro = Restauracion.CENTRO and DETALLEEMPLEADOS.idcliente = Restauracion.IDCLIENTE
                and Restauracion.IDSUBCLIENTE = DETALLEEMPLEADOS.idsubcliente and DETALLEEMPLEADOS.IDEMPLEADO = @idempleado"
                AgregarParametro(instruc1, "@idempleado", IDEmpleado)
                cadpadre = ""
            End If

        End If
        If DataGridView1VPETTSC.CurrentCell IsNot Nothing Then DataGridView1VPETTSC.CurrentCell.Selected = False
        Dim Listacon
        ' The inner query returns one row per Restauracion record that matches the date range,
        ' company, centre and filters and whose ESTADO is not F or C, or is null. Records with
        ' bbdd '2' appear only when reserved by the current user. The outer query collapses
        ' records that agree on every listed column, with FALTAN as their count and ID as the
        ' highest id: three identical requests show as one row with FALTAN 3.
        Listacon = "SELECT distinct ESTADODOCUMENTO,max(a.id) as ID,cast(a.idcliente as NVARCHAR) + ' ' + CLIENTE as cliente, 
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
		 FROM Restauracion " & selpadre & " 
         WHERE  (fechainicio >= @fechadesde and  (bbdd = '1' or (bbdd = '2' and USUARIORESERVA = @usuarioreserva)) " &
                     Cadena3 & " and
         fechainicio <= @fechahasta) AND (Restauracion.EMPRESA = @empresa AND Restauracion.CENTRO = @centro) " &
         Cadena1 & " " & Cadena6 & " 
         AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL) " & cadpadre & " 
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
         order by " & cadagrup & "FECHAINICIO,HORAENTRADA,HORASALIDA,cliente,subcliente,CATEGORIA"


        ' Parameters are matched by name in the SQL text, so adding these last, after the filter
        ' parameters, does not matter.
        AgregarParametro(instruc1, "@fechadesde", USUARIOTXT)
        AgregarParametro(instruc1, "@usuarioreserva", Trim(NOMBREACCESO))
        AgregarParametro(instruc1, "@fechahasta", USUARIOTXT2)
        AgregarParametro(instruc1, "@empresa", valorEmpresaPS)
        AgregarParametro(instruc1, "@centro", valorCentroPS)
        instruc1.CommandText = Listacon
        instruc1.Connection = ConexionPrivavia
        Dim da As SqlDataAdapter
        ' Fill opens the connection if it is closed and closes it again afterwards.
        da = New SqlDataAdapter(instruc1)
        da.Fill(dt8p4)
        DataGridView1VPETTSC.RowsDefaultCellStyle.BackColor = Color.LightGray
        DataGridView1VPETTSC.AlternatingRowsDefaultCellStyle.BackColor = Color.White


        Dim vdd As Integer
        vdd = dt8p4.Rows.Count

        DataGridView1VPETTSC.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        DataGridView1VPETTSC.DataSource = dt8p4


        ' contaCOM2 ensures the three unbound columns are inserted at positions 0 to 2 only on the
        ' first search. They stay on the grid across later rebinds, so each data column's index
        ' below is its SELECT position plus three.
        If contaCOM2 = 0 Then

            DataGridView1VPETTSC.Columns.Insert(0, celdapc)

            DataGridView1VPETTSC.Columns.Insert(1, BotConfirma)
            DataGridView1VPETTSC.Columns.Insert(2, BotELIMINAR)
            contaCOM2 = 1
        End If
        ' Index 3 is ESTADODOCUMENTO and index 21 is departamento. Reordering the SELECT list, or
        ' adding a field before these, shifts every header and width set here.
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
        ' Index 9 holds IDTRABAJADOR, the seventh field of the SELECT list.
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


        ' Indexes 22 to 41 are empresa through zona2, the last twenty SELECT fields. They stay in
        ' the grid but hidden, so the loop below can still read BBDD, USUARIORESERVA, idpadre2 and
        ' TIPOCONTRATO by name.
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
        ' Only headers 0 to 35 get the orange colour; the headers after them belong to hidden
        ' columns.
        For i = 0 To 35
            DataGridView1VPETTSC.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next i
        DataGridView1VPETTSC.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1VPETTSC.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1VPETTSC.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1VPETTSC.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1VPETTSC.Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter


        SUMA = 0
        SUMA2 = 0
        Dim plazasTotal As Integer
        Dim plazasCubiertas As Integer

        Dim fechaAnterior As String
        fechaAnterior = ""

        Dim padreAnterior As String
        padreAnterior = ""

        ' Rows are visited in query order. Ordering by idpadre2 or FECHAINICIO first is what lets
        ' a single previous-value variable spot the first row of each group.
        For Each row As DataGridViewRow In DataGridView1VPETTSC.Rows

            ' plazasTotal adds up FALTAN for PRESENCIA SIN rows. plazasCubiertas counts those rows that
            ' have a non-blank worker name. Rows with a null TIPOCONTRATO count in neither total.
            If Not row.Cells("TIPOCONTRATO").Value Is DBNull.Value Then

                If Trim(row.Cells("TIPOCONTRATO").Value) = "PRESENCIA SIN" Then
                    ' FALTAN is trimmed to text and converted back to a number on addition, so a
                    ' row standing for 3 identical requests adds 3.
                    plazasTotal = plazasTotal + Trim(row.Cells("faltan").Value)
                End If

                If Not row.Cells("TRABAJADOR").Value Is DBNull.Value Then

                    If Trim(row.Cells("TIPOCONTRATO").Value) = "PRESENCIA SIN" And Trim(row.Cells("TRABAJADOR").Value) <> "" Then
                        plazasCubiertas = plazasCubiertas + 1
                    End If
                End If
            End If

            If CheckBoxAgrup.Checked = True Then

                If Not row.Cells("idpadre2").Value Is DBNull.Value Then

                    ' A null idpadre2 neither highlights the row nor resets padreAnterior. The
                    ' next non-null row is therefore compared with the last non-null value seen.
                    If Trim(row.Cells("idpadre2").Value) <> padreAnterior Then


                        row.Cells("cliente").Style.BackColor = Color.LightCoral
                        row.Cells("subcliente").Style.BackColor = Color.LightCoral
                        row.Cells("faltan").Style.BackColor = Color.LightCoral
                        row.Cells("categoria").Style.BackColor = Color.LightCoral
                        row.Cells("IDTRABAJADOR").Style.BackColor = Color.LightCoral
                        row.Cells("TRABAJADOR").Style.BackColor = Color.LightCoral


                        padreAnterior = Trim(row.Cells("idpadre2").Value)
                    Else

                        padreAnterior = Trim(row.Cells("idpadre2").Value)

                    End If
                End If
            Else

                ' Without grouping, the first row of each start date gets LightSalmon
                ' highlighting.
                If Trim(row.Cells("FECHAINICIO").Value) <> fechaAnterior Then

                    row.Cells("cliente").Style.BackColor = Color.LightSalmon
                    row.Cells("subcliente").Style.BackColor = Color.LightSalmon
                    row.Cells("faltan").Style.BackColor = Color.LightSalmon
                    row.Cells("categoria").Style.BackColor = Color.LightSalmon
                    row.Cells("IDTRABAJADOR").Style.BackColor = Color.LightSalmon
                    row.Cells("TRABAJADOR").Style.BackColor = Color.LightSalmon


                    fechaAnterior = Trim(row.Cells("FECHAINICIO").Value)
                Else

                End If
            End If

            If Not row.Cells("BBDD").Value Is DBNull.Value And Not row.Cells("USUARIORESERVA").Value Is DBNull.Value Then

                ' Rows from bbdd 2 that are reserved by the current user get their selpc checkbox
                ' ticked, matching the bbdd '2' condition in the query.
                If Trim(row.Cells("BBDD").Value) = "2" And Trim(row.Cells("USUARIORESERVA").Value) = Trim(NOMBREACCESO) Then
                    row.Cells("selpc").Value = True
                End If
            End If

            'ESTADODOCUMENTO

            If Not row.Cells("ESTADODOCUMENTO").Value Is DBNull.Value Then
                ' H is rewritten as R and F as A before the colour checks, so former H rows get
                ' the red style and former F rows the green one.
                If Trim(row.Cells("ESTADODOCUMENTO").Value) = "H" Then
                    row.Cells("ESTADODOCUMENTO").Value = "R"
                End If
                If Trim(row.Cells("ESTADODOCUMENTO").Value) = "F" Then
                    row.Cells("ESTADODOCUMENTO").Value = "A"
                End If
                If Trim(row.Cells("ESTADODOCUMENTO").Value) = "R" Then
                    row.Cells("ESTADODOCUMENTO").Style.BackColor = Color.Red
                    row.Cells("ESTADODOCUMENTO").Style.ForeColor = Color.White
                End If
                If Trim(row.Cells("ESTADODOCUMENTO").Value) = "A" Then
                    row.Cells("ESTADODOCUMENTO").Style.BackColor = Color.Green
                    row.Cells("ESTADODOCUMENTO").Style.ForeColor = Color.White
                End If
                ' E gets yellow with black text; any other state keeps the alternating row
                ' colours.
                If Trim(row.Cells("ESTADODOCUMENTO").Value) = "E" Then
                    row.Cells("ESTADODOCUMENTO").Style.BackColor = Color.Yellow
                    row.Cells("ESTADODOCUMENTO").Style.ForeColor = Color.Black
                End If
            End If
        Next

        Dim plazasSinCubrir As Integer

        ' For example, one row with FALTAN 3 and no worker plus one with FALTAN 1 and a worker
        ' give a total of 4 and a covered count of 1, leaving 3 uncovered. The total label is
        ' covered plus uncovered, which equals plazasTotal.
        plazasSinCubrir = plazasTotal - plazasCubiertas
        Label13VPETTSC.Text = plazasCubiertas
        Label15VPETTSC.Text = plazasSinCubrir
        Label11VPETTSC.Text = plazasCubiertas + plazasSinCubrir

        Cursor = Cursors.Default

    End Sub


    Private Sub DateTimePicker1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DateTimePicker1VPETTSC.KeyPress

        ' Enter moves focus to the end date picker, and Handled marks the key press as dealt with.
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            Me.ActiveControl = DateTimePicker2VPETTSC
        End If
    End Sub

    Private Shared Sub AgregarParametro(cmd As SqlCommand, nombre As String, valor As Object)
        ' Every value is sent as NVarChar(4000). Concatenating with "" turns Nothing into an empty
        ' string and numbers into text, so dates, ids and hours all reach SQL Server as text and
        ' rely on its implicit conversion against typed columns.
        cmd.Parameters.Add(nombre, SqlDbType.NVarChar, 4000).Value = "" & valor
    End Sub
End Class
