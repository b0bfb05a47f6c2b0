' Searches and shows rows of the Restauracion table for this verification form. One handler keeps
' the end date from falling before the start date. Another fills the sub-client list for the
' chosen client. The search button builds extra WHERE conditions from the form's controls, runs
' the query and formats the grid. The conditions are built in the shared field CadenaVP1, which
' each search clears at its end. valorEmpresa and valorCentro, set by the search from the location
' list, are also read by the sub-client query. Column setup runs once, guarded by primer, and
' depends on the query's fixed column order.
Imports System.Data.SqlClient

Partial Public Class VerificarPeticiones
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when the start date changes and pushes the end date forward if it now falls before the
    ''' start. It reads day, month and year by position from the date's text, so it relies on that
    ''' text being in day/month/year order with two-digit day and month.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1VPADM.ValueChanged
        Dim dia1 As String = Mid(DateTimePicker1VPADM.Value, 1, 2)
        Dim dia2 As String = Mid(DateTimePicker2VPADM.Value, 1, 2) 'fecha mayor
        Dim mes1 As String = Mid(DateTimePicker1VPADM.Value, 4, 2)
        Dim mes2 As String = Mid(DateTimePicker2VPADM.Value, 4, 2) 'fecha mayor
        Dim ano1 As String = Mid(DateTimePicker1VPADM.Value, 7, 4)
        Dim ano2 As String = Mid(DateTimePicker2VPADM.Value, 7, 4) 'fecha mayor
        ''''si es menor o mayor
        Dim añomes1dia As String = ano1 & mes1 & dia1
        Dim añomes2dia As String = ano2 & mes2 & dia2

        If añomes1dia > añomes2dia Then 'si es mayor
            Dim fechata As String = dia1 & "/" & mes1 & "/" & ano1
            ' The end date becomes the start date rebuilt from its parts, so the range collapses
            ' to a single day rather than being rejected.
            DateTimePicker2VPADM.Value = CDate(fechata)
        End If
    End Sub

    ''' <summary>
    ''' Builds CadenaVP1 from the status list, client, sub-client and worker controls, and collects
    ''' each typed value into a parameter variable. It then runs the query, binds the result and
    ''' marks up each row.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1VPADM.Click
        Dim paramCliente As String = Nothing
        Dim paramSubcliente As String = Nothing
        Dim paramTrabajador As String = Nothing

        ' Each status appends its own condition, joined with AND when CadenaVP1 already holds
        ' text. Rows whose flag is NULL count as still pending or not yet verified.
        Select Case ComboBox1VPADM.Text
            Case "Pendientes de recibir"
                If CadenaVP1 = "" Then
                    CadenaVP1 = "(PARTEPENDIENTE IS NULL OR PARTEPENDIENTE = 'S')"
                Else
                    CadenaVP1 = CadenaVP1 & " AND (PARTEPENDIENTE IS NULL OR PARTEPENDIENTE = 'S')"
                End If
            Case "Pendientes de verificar"

                If CadenaVP1 = "" Then
                    CadenaVP1 = "(PARTEOK IS NULL OR PARTEOK = 'N')"
                Else
                    CadenaVP1 = CadenaVP1 & " and (PARTEOK IS NULL OR PARTEOK = 'N')"
                End If
            Case "Recibidos"
                If CadenaVP1 = "" Then
                    CadenaVP1 = "PARTEPENDIENTE = 'N'"
                Else
                    CadenaVP1 = CadenaVP1 & " AND PARTEPENDIENTE  = 'N'"
                End If
            Case "Verificados"
                If CadenaVP1 = "" Then
                    CadenaVP1 = "PARTEOK = 'S'"
                Else
                    CadenaVP1 = CadenaVP1 & " and PARTEOK = 'S'"
                End If
            Case "Ver todos"
                CadenaVP1 = ""
                contar = 0
        End Select
        ' The client filter applies only when the box is unticked and a client code has been
        ' typed. Otherwise the box is ticked, so the form shows that no client filter was used.
        If CheckBox4VPADM.Checked = False And TextBox4VPADM.Text <> "" Then


            If TextBox4VPADM.Text <> "" Then
                paramCliente = TextBox4VPADM.Text
                If CadenaVP1 = "" Then
                    CadenaVP1 = "IDCLIENTE = @IDCLIENTE"
                Else
                    CadenaVP1 = CadenaVP1 & " and IDCLIENTE = @IDCLIENTE"
                End If
                ' The sub-client filter needs CheckBox1 unticked and a real value in the list. A
                ' SelectedValue whose text is "System.Data.DataRowView" is a whole bound row
                ' rather than a code, so it is ignored.
                If CheckBox1.Checked = False Then
                    If ComboBox3VPADM.SelectedValue IsNot Nothing Then
                        If ComboBox3VPADM.SelectedValue.ToString <> "System.Data.DataRowView" Then
                            CLI2 = ComboBox3VPADM.SelectedValue.ToString
                            paramSubcliente = CLI2
                            If CadenaVP1 = "" Then
                                CadenaVP1 = "IDSUBCLIENTE = @IDSUBCLIENTE"
                            Else
                                CadenaVP1 = CadenaVP1 & " and IDSUBCLIENTE = @IDSUBCLIENTE"
                            End If
                        End If

                    End If
                End If

            Else
                Cli = ComboBox4VPADM.SelectedValue.ToString
                paramCliente = Cli
                If CadenaVP1 = "" Then
                    CadenaVP1 = "IDCLIENTE = @IDCLIENTE"
                Else
                    CadenaVP1 = CadenaVP1 & " and IDCLIENTE = @IDCLIENTE"
                End If
                If CheckBox1.Checked = False Then
                    If ComboBox3VPADM.SelectedValue IsNot Nothing Then
                        If ComboBox3VPADM.SelectedValue.ToString <> "System.Data.DataRowView" Then
                            CLI2 = ComboBox3VPADM.SelectedValue.ToString
                            paramSubcliente = CLI2
                            If CadenaVP1 = "" Then
                                CadenaVP1 = "IDSUBCLIENTE = @IDSUBCLIENTE"
                            Else
                                CadenaVP1 = CadenaVP1 & " and IDSUBCLIENTE = @IDSUBCLIENTE"
                            End If
                        End If

                    End If
                End If
            End If

        Else
            CheckBox4VPADM.Checked = True

        End If


        ' A worker code typed into TextBox1VPADM narrows the search to that worker, whatever the
        ' other filters are.
        If TextBox1VPADM.Text <> "" Then
            paramTrabajador = TextBox1VPADM.Text
            If CadenaVP1 = "" Then
                CadenaVP1 = "IDTRABAJADOR = @IDTRABAJADOR"
            Else
                CadenaVP1 = CadenaVP1 & " AND IDTRABAJADOR = @IDTRABAJADOR"
            End If

        End If

        ' The leading AND lets the gathered conditions follow the fixed WHERE clause directly. For
        ' example, "PARTEOK = 'S'" becomes " AND PARTEOK = 'S'".
        If CadenaVP1 <> "" Then
            CadenaVP1 = " AND " & CadenaVP1
        End If


        ' Empties the table bound to the grid from the previous search before new results arrive.
        dtLimpia2 = DataGridView1VPADM.DataSource
        If dtLimpia2 IsNot Nothing Then
            dtLimpia2.Rows.Clear()
        End If


        ' These three columns are added to the grid on the first load. Their names matter because
        ' the row loop finds the REC and YA cells by name.
        BotELIMINAR.Name = "BELIMINAR"
        BotELIMINAR.HeaderText = "E"
        BotELIMINAR.Image = My.Resources.cancelar
        BotELIMINAR.Width = 40

        celda.Name = "REC"
        celda.HeaderText = "Recibido"
        celda.Width = 50

        celda2.Name = "YA"
        celda2.HeaderText = "OK"
        celda2.Width = 40


        Dim CadenaVP As String = ""

        ' Turns the location name into the centre and company codes for the query. If no case
        ' matches, both keep their earlier values, and Nothing is sent as an empty string.
        Select Case ComboBox5VPADM.SelectedItem
            Case "Madrid"
                valorCentro = "1"
                valorEmpresa = "1"
            Case "Guadalajara"
                valorCentro = "19"
                valorEmpresa = "1"
            Case "Malaga"
                valorCentro = "2"
                valorEmpresa = "1"
            Case "Sevilla"
                valorCentro = "3"
                valorEmpresa = "1"
            Case "Barcelona"
                valorCentro = "8"
                valorEmpresa = "1"
            Case "Valencia"
                valorCentro = "46"
                valorEmpresa = "1"
            Case "Bilbao"
                valorCentro = "48"
                valorEmpresa = "1"
        End Select


        ' Keeps the first ten characters of each picker's text as the date bounds, and they are
        ' sent as string parameters. Both bounds are inclusive, so a one-day range still matches
        ' rows starting that day.
        USUARIOTXT = ""
        USUARIOTXT = Mid(DateTimePicker1VPADM.Value, 1, 10)
        USUARIOTXT2 = ""
        USUARIOTXT2 = Mid(DateTimePicker2VPADM.Value, 1, 10)
        ' The connection is opened before Try, and Finally closes it whether the query or grid
        ' setup succeeds or throws.
        Dim miconMarti As New SqlConnection(CadenaConexionPrivavia)
        miconMarti.Open()
        Try

        dtLimpia3 = DataGridView1VPADM.DataSource
        If dtLimpia3 IsNot Nothing Then
            dtLimpia3.Rows.Clear()
        End If
        ' The fixed clause keeps child rows of the 'DIARIO DE CONTRATO' type in the date range and
        ' location. It drops states C, F and P but keeps rows with no state. It excludes three
        ' client codes unless the row's department is 4. Only fixed text is concatenated in; user
        ' values stay as parameters.
        Dim cmdMarti1 As New SqlCommand("SELECT distinct idcliente,cliente,subcliente,trabajador, idtrabajador,IDCATEGORIA,CATEGORIA, FECHAINICIO, FECHAFIN, HORAENTRADA2, HORASALIDA2, 
                CAST(horas2 AS decimal(18, 2)) as horas2, LETRACONTRATO, 
                N1,N2,N3, OBSERVACIONES,proyecto,SALON,GRUPO,id, PARTEPENDIENTE,PARTEOK,CONTROLPARTE, empresa, centro
                FROM Restauracion WHERE  (fechainicio >= @FECHA1 and fechainicio <= @FECHA2)  and 
                (EMPRESA = @EMPRESA AND CENTRO = @CENTRO)  and IDPADRE IS NOT NULL  and ( TIPOCONTRATO = 'DIARIO DE CONTRATO') and 
                (( ESTADO <> 'C' and ESTADO <> 'F' and ESTADO <> 'P') or estado is null) and ((idcliente <> '199' and idcliente <> '520' and idcliente <> '402') or (iddpto = '4')) " & CadenaVP & " 
                 " & CadenaVP1 & " ORDER BY cliente,subcliente,FECHAINICIO,HORAENTRADA2,salon, TRABAJADOR", miconMarti)
        cmdMarti1.Parameters.AddWithValue("@FECHA1", USUARIOTXT)
        cmdMarti1.Parameters.AddWithValue("@FECHA2", USUARIOTXT2)
        cmdMarti1.Parameters.AddWithValue("@EMPRESA", If(valorEmpresa, ""))
        cmdMarti1.Parameters.AddWithValue("@CENTRO", If(valorCentro, ""))
        ' Each optional parameter is added exactly when its placeholder was written into
        ' CadenaVP1. Adding a filter means changing both places together.
        If paramCliente IsNot Nothing Then
            cmdMarti1.Parameters.AddWithValue("@IDCLIENTE", paramCliente)
        End If
        If paramSubcliente IsNot Nothing Then
            cmdMarti1.Parameters.AddWithValue("@IDSUBCLIENTE", paramSubcliente)
        End If
        If paramTrabajador IsNot Nothing Then
            cmdMarti1.Parameters.AddWithValue("@IDTRABAJADOR", paramTrabajador)
        End If
        Dim dtMarti1 As New DataTable
        Dim dataMarti1 As New SqlDataAdapter(cmdMarti1)
        dataMarti1.Fill(dtMarti1)
        DataGridView1VPADM.RowsDefaultCellStyle.BackColor = Color.LightGray
        DataGridView1VPADM.AlternatingRowsDefaultCellStyle.BackColor = Color.White
        DataGridView1VPADM.DataSource = dtMarti1
        ' Headers, widths and inserted columns are set only on the first search. Later searches
        ' rebind a table with the same columns, so the grid keeps this layout.
        If primer = 0 Then
            DataGridView1VPADM.Columns(0).HeaderText = "CLi"
            DataGridView1VPADM.Columns(0).Width = 30
            DataGridView1VPADM.Columns(1).HeaderText = "CLiente"
            DataGridView1VPADM.Columns(1).Width = 150
            DataGridView1VPADM.Columns(2).HeaderText = "Subcliente"
            DataGridView1VPADM.Columns(2).Width = 150
            DataGridView1VPADM.Columns(3).HeaderText = "Trabajador"
            DataGridView1VPADM.Columns(3).Width = 200
            DataGridView1VPADM.Columns(4).HeaderText = "SYDANIA"
            DataGridView1VPADM.Columns(4).Width = 40
            DataGridView1VPADM.Columns(5).HeaderText = "ID"
            DataGridView1VPADM.Columns(5).Width = 30

            DataGridView1VPADM.Columns(6).HeaderText = "Categoria"
            DataGridView1VPADM.Columns(6).Width = 120
            DataGridView1VPADM.Columns(7).HeaderText = "Fecha inicio"
            DataGridView1VPADM.Columns(7).Width = 75
            DataGridView1VPADM.Columns(8).HeaderText = "Fecha Fin"
            DataGridView1VPADM.Columns(8).Width = 75
            DataGridView1VPADM.Columns(9).HeaderText = "Entrada"
            DataGridView1VPADM.Columns(9).Width = 45
            DataGridView1VPADM.Columns(10).HeaderText = "Salida"
            DataGridView1VPADM.Columns(10).Width = 45
            DataGridView1VPADM.Columns(11).HeaderText = "H"
            DataGridView1VPADM.Columns(11).Width = 40
            ' The query returns 26 columns, indexes 0 to 25. Inserting three columns at 12, 13 and
            ' 14 moves LETRACONTRATO from 12 to 15, and the rest shift by three up to centro at
            ' 28. Changing the SELECT list order breaks every index here.
            DataGridView1VPADM.Columns.Insert(12, celda2)
            DataGridView1VPADM.Columns.Insert(13, celda)
            DataGridView1VPADM.Columns.Insert(14, BotELIMINAR)
            DataGridView1VPADM.Columns(15).HeaderText = "C"
            DataGridView1VPADM.Columns(15).Width = 30
            DataGridView1VPADM.Columns(16).HeaderText = "N1"
            DataGridView1VPADM.Columns(16).Width = 30
            DataGridView1VPADM.Columns(17).HeaderText = "N2"
            DataGridView1VPADM.Columns(17).Width = 30
            DataGridView1VPADM.Columns(18).HeaderText = "N3"
            DataGridView1VPADM.Columns(18).Width = 30
            DataGridView1VPADM.Columns(19).HeaderText = "Observaciones"
            DataGridView1VPADM.Columns(19).Width = 100
            DataGridView1VPADM.Columns(20).HeaderText = "Proyecto"
            DataGridView1VPADM.Columns(20).Width = 80
            DataGridView1VPADM.Columns(21).HeaderText = "Ubicacion"
            DataGridView1VPADM.Columns(21).Width = 100
            DataGridView1VPADM.Columns(22).HeaderText = "Grupo"
            DataGridView1VPADM.Columns(22).Width = 100
            ' Columns 23 to 28 (id, PARTEPENDIENTE, PARTEOK, CONTROLPARTE, empresa, centro) are
            ' hidden but still read by name in the row loop.
            DataGridView1VPADM.Columns(23).Visible = False
            DataGridView1VPADM.Columns(24).Visible = False
            DataGridView1VPADM.Columns(25).Visible = False
            DataGridView1VPADM.Columns(26).Visible = False
            DataGridView1VPADM.Columns(27).Visible = False
            DataGridView1VPADM.Columns(28).Visible = False
            primer = 1
        End If


        Label4VPADM.Text = DataGridView1VPADM.Rows.Count.ToString

        Finally
            miconMarti.Close()
        End Try


        ' Runs after the connection is closed and works only on the bound grid rows.
        For Each row As DataGridViewRow In DataGridView1VPADM.Rows
            ' A CONTROLPARTE of "3" locks the entry, exit and hours cells and paints the hours
            ' green.
            If Convert.ToString(row.Cells("CONTROLPARTE").Value) = "3" Then
                row.Cells("HORAENTRADA2").ReadOnly = True
                row.Cells("HORASALIDA2").ReadOnly = True
                row.Cells("HORAS2").ReadOnly = True
                row.Cells("HORAS2").Style.BackColor = Color.DarkGreen
                row.Cells("HORAS2").Style.ForeColor = Color.White
            Else
                row.Cells("CONTROLPARTE").ReadOnly = False
                row.Cells("HORASALIDA2").ReadOnly = False
                row.Cells("HORAS2").ReadOnly = False
            End If
            Dim horasFila As Decimal
            ' Hours above 12 turn orange, and this colour overrides the green set above. For
            ' example, 12.50 is painted orange, while exactly 12, an empty cell or a DBNull cell
            ' is left alone.
            If Decimal.TryParse(Convert.ToString(row.Cells("HORAS2").Value), horasFila) AndAlso horasFila > 12 Then
                row.Cells("HORAS2").Style.BackColor = Color.Orange
                row.Cells("HORAS2").Style.ForeColor = Color.Black
            End If
            ' The unbound tick boxes mirror the stored flags: "N" in PARTEPENDIENTE ticks Recibido
            ' and "S" in PARTEOK ticks OK.
            If Convert.ToString(row.Cells("PARTEPENDIENTE").Value) = "N" Then
                Dim cell As DataGridViewCheckBoxCell = row.Cells("REC")
                cell.Value = True
            End If
            If Convert.ToString(row.Cells("PARTEOK").Value) = "S" Then
                Dim cell As DataGridViewCheckBoxCell = row.Cells("YA")
                cell.Value = True
            End If
        Next

        Button1VPADM.Select()
        ' Each search begins its conditions from whatever CadenaVP1 holds, so clearing it here
        ' stops filters from piling up across clicks.
        CadenaVP1 = ""
    End Sub

    ''' <summary>
    ''' Runs when a client is picked and fills the sub-client list for it. Cli and CLI2 are reset
    ''' first, so a stale sub-client is not carried into the next search.
    ''' </summary>
    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4VPADM.SelectedIndexChanged
        Cli = ""
        CLI2 = ""
        contar = 1

        ' The selected client's code is copied into TextBox4VPADM, which is what the search reads
        ' for the client filter.
        If ComboBox4VPADM.SelectedIndex <> "-1" Then
            Cli = ComboBox4VPADM.SelectedValue.ToString
            TextBox4VPADM.Text = ComboBox4VPADM.SelectedValue.ToString
        End If


        ' Skips the query when nothing is selected, or when the value is still a bound row object
        ' rather than a code.
        If Cli <> "" And Cli <> "System.Data.DataRowView" Then


            Dim miconMarti As New SqlConnection(CadenaConexionSYDANIA)
            miconMarti.Open()
            Try

            If miconMarti.State = ConnectionState.Open Then

                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)

            End If


            ' Reads from the database behind CadenaConexionSYDANIA rather than the report database.
            ' Blocked sub-clients and placeholder names are left out.
            Dim CMDSUB As New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @CLI) AND (CLEMPRESA = @EMPRESA AND CLCENTRO = @CENTRO) AND
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'  and  (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%'
                        AND CCLNOMBRE <> 'R.'", miconMarti)
            ' valorEmpresa and valorCentro are assigned by the search handler above, so the list
            ' follows the location of the last search. Before any search they may be Nothing and
            ' are sent as empty strings.
            CMDSUB.Parameters.AddWithValue("@CLI", Cli)
            CMDSUB.Parameters.AddWithValue("@EMPRESA", If(valorEmpresa, ""))
            CMDSUB.Parameters.AddWithValue("@CENTRO", If(valorCentro, ""))
            Dim SUBCLIENTE1 As New DataTable
            Dim datasub1 As New SqlDataAdapter(CMDSUB)
            datasub1.Fill(SUBCLIENTE1)

            With ComboBox3VPADM
                .DataSource = SUBCLIENTE1
                .DisplayMember = "CCLNOMBRE"
                .ValueMember = "cclCENTROCLIENTE"
                ' Clearing the selected item leaves nothing chosen, so a search adds no sub-client
                ' filter until the user picks one. The prompt is set after it.
                .SelectedIndex = -1
                .Text = "Selecciona Subcliente"
            End With


            Finally
                ' Restores the cursor and closes the connection even if the sub-client query
                ' fails.
                Me.Cursor = Cursors.Default
                miconMarti.Close()
            End Try

        End If


    End Sub

End Class
