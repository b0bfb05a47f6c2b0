' Generates service presence rows for one ticked client and month, then reloads the two client
' grids. A click first normalises Restauracion rows over a fresh connection, then builds SQL date
' fragments in the shared fields Cadena1, CadenaSP and CadenaSIN and sets MES and ANNO from the
' year and month combos. PictureBox2_Click reads MES, valorEmpresptti and valorCentrptt, so it
' relies on this handler having run first. After confirmation it deletes the client's uninvoiced
' presences for the month. It then inserts holiday presences, per-day presences with one-day
' contract assignments where none covers the date, and, in 31-day months for company code "3",
' presences for the 31st. The client is recorded in CLIENTESCERRADOS, which moves it from
' DataGridView1sinbl to DataGridView4Bloq when both grids are reloaded at the end.
Partial Class PunteoPisosSYDANIA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles the presence-generation button. Exits inside the large Try further down pass through
    ''' its Finally, which re-enables PictureBox3PREP; exits before that Try leave the button as it
    ''' was, since it has not yet been disabled. Cli and CLI2 are form fields, not locals, so the
    ''' 31st-day block, which runs after the row loop, still sees the ticked row's ids.
    ''' </summary>
    Private Sub PictureBox3PREP_Click(sender As Object, e As EventArgs) Handles PictureBox3PREP.Click
        Me.Cursor = Cursors.WaitCursor
        ' Ending the edit commits a checkbox change still in progress, so the Sel values read
        ' below include the last click; selecting PictureBox4PREP then moves focus off the grid.
        DataGridView1sinbl.EndEdit()
        PictureBox4PREP.Select()
        ' This connection serves just the three normalising updates below and is closed before any
        ' filter is built; every later statement runs on ConexionSYDANIA or ConexionPrivavia
        ' instead.
        Dim connection As New SqlClient.SqlConnection(CadenaConexionPrivavia)
        '----------Abrimos la conexión---------- 
        connection.Open()
        If connection.State = ConnectionState.Open Then
            Me.Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' Blank and single-space estado values are turned into NULL, so Restauracion keeps one
        ' form for a missing state.
        Dim queryestado = "UPDATE Restauracion
        SET estado = null 
        FROM Restauracion 
        WHERE estado = '' or estado = ' '"
        ' One Try guards the three updates. Whichever fails first shows its message, closes the
        ' connection and stops the handler before any month filter is built or any presence is
        ' touched; updates that already ran stay applied.
        Try
        Dim comandoestado = New SqlClient.SqlCommand(queryestado, connection)
        Dim adapestado = New SqlClient.SqlDataAdapter(comandoestado)
        Dim dtestado = New DataTable
        ' Fill is used only to execute the UPDATE; the statement returns no rows, so dtestado
        ' stays empty.
        adapestado.Fill(dtestado)
        ' Self-join on NEXO: every row that shares a NEXO with a row holding a contract that is
        ' not 'DIARIO DE CONTRATO' takes that row's CONTRATO, CPD and start and end dates into
        ' CONTRATO, CPD, FECHAINICIOPUNTEO and FECHAFINPUNTEO. If several source rows share one
        ' NEXO, SQL Server uses one of them for each target row.
        Dim query14 = "UPDATE Restauracion
        SET Restauracion.CONTRATO = RES1.CONTRATO,Restauracion.CPD = RES1.CPD,
        Restauracion.FECHAINICIOPUNTEO = RES1.FECHAINICIO, Restauracion.FECHAFINPUNTEO = RES1.FECHAFIN
        FROM Restauracion INNER JOIN Restauracion AS RES1 ON Restauracion.NEXO = RES1.NEXO
        WHERE RES1.CONTRATO IS NOT NULL and (RES1.TIPOCONTRATO <> 'DIARIO DE CONTRATO' ) "

        Dim comando14 = New SqlClient.SqlCommand(query14, connection)
        Dim adap14 = New SqlClient.SqlDataAdapter(comando14)
        Dim dt14 = New DataTable
        ' CommandTimeout is in seconds, so these two updates get 100 seconds; the first update
        ' keeps the default of 30.
        comando14.CommandTimeout = 100
        adap14.Fill(dt14)

        ' Fills a missing CONTRASERV on 'DIARIO DE CONTRATO' rows from the 'cse' entry in
        ' contraxref of the database named no3 followed by ModoSG, matching company, contract
        ' centre, client and subclient. Rows that start before the fixed start-date literal, or
        ' that already hold a CONTRASERV, are left alone.
        Dim query15 = "UPDATE privavia.[dbo].[RESTAURACION]
	    SET CONTRASERV = [cxcodigoxcontra]
	    FROM [no3" & ModoSG & "].[dbo].[contraxref] INNER JOIN privavia.[dbo].[RESTAURACION] on cxempresa = EMPRESA AND 
        cxcentrocontrato = Restauracion.CENTRO AND
        cxcliente = IDCLIENTE AND IDSUBCLIENTE = [cxcencli]
        where Restauracion.FECHAINICIO >= '1/6/2020' and cxtipoxcontra = 'cse' AND  Restauracion.TIPOCONTRATO = 'DIARIO DE CONTRATO'
        AND CONTRASERV IS NULL "

        Dim comando15 = New SqlClient.SqlCommand(query15, connection)
        Dim adap15 = New SqlClient.SqlDataAdapter(comando15)
        Dim dt15 = New DataTable
        comando15.CommandTimeout = 100
        adap15.Fill(dt15)
        Catch ex As Exception
            ' The connection is closed here because Exit Sub skips the normal Close after the Try.
            MsgBox("No se ha podido actualizar los datos" & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            connection.Close()
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        connection.Close()

        ' The three filter fields are reset at the start of every run, so each If below takes its
        ' first branch. CInt needs ComboBox5ano to hold a whole number; any other text throws
        ' before any presence is written. The year is wrapped in quotes for the YEAR comparison.
        Cadena1 = ""
        CadenaSP = ""
        CadenaSIN = ""
        If Cadena1 = "" Then
            Cadena1 = " AND YEAR(fechainicio) = '" & CInt(ComboBox5ano.Text) & "' "
        Else
            Cadena1 = Cadena1 & " AND YEAR(fechainicio) = '" & CInt(ComboBox5ano.Text) & "'"
        End If

        If CadenaSP = "" Then
            CadenaSP = " AND YEAR([sprfecha]) = '" & CInt(ComboBox5ano.Text) & "' "
        Else
            CadenaSP = CadenaSP & " AND YEAR([sprfecha]) = '" & CInt(ComboBox5ano.Text) & "'"
        End If

        ' ANNO keeps the year as text; DaysInMonth and the 31st-day date string further down both
        ' build on it.
        ANNO = ComboBox5ano.Text

        ' Maps the Spanish month name to MES and appends the same MONTH test to each filter, each
        ' against its own date column: fechainicio for restoration rows, sprfecha for presences
        ' and r.fechainicio for CadenaSIN. For MARZO, MES becomes "3", Cadena1 ends with AND
        ' MONTH(fechainicio) = '3' and CadenaSP ends with AND MONTH(sprfecha) = '3'. CadenaSIN
        ' receives only the month test in this pass.
        Select Case ComboBox7mes.Text
            Case "ENERO"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '1'"
                    MES = "1"
                Else 'Then
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio) = '1'"
                    MES = "1"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(sprfecha) = '1'"
                Else 'Then
                    CadenaSP = CadenaSP & " AND MONTH(sprfecha) = '1'"
                End If
                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '1'"
            Case "FEBRERO"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '2'"
                    MES = "2"
                Else 'Then
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio) = '2'"
                    MES = "2"

                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(sprfecha) = '2'"
                Else 'Then
                    CadenaSP = CadenaSP & " AND MONTH(sprfecha) = '2'"
                End If
                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '2'"
            Case "MARZO"
                MES = "3"

                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '3'"
                Else 'Then
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio) = '3'"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(sprfecha) = '3'"
                Else 'Then
                    CadenaSP = CadenaSP & " AND MONTH(sprfecha) = '3'"
                End If
                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '3'"
            Case "ABRIL"
                MES = "4"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '4'"
                Else 'Then
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio) = '4'"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(sprfecha) = '4'"
                Else 'Then
                    CadenaSP = CadenaSP & " AND MONTH(sprfecha) = '4'"
                End If
                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '4'"
            Case "MAYO"
                MES = "5"

                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '5'"
                Else 'Then
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio) = '5'"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(sprfecha) = '5'"
                Else 'Then
                    CadenaSP = CadenaSP & " AND MONTH(sprfecha) = '5'"
                End If
                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '5'"
            Case "JUNIO"
                MES = "6"

                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '6'"
                Else 'Then
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio) = '6'"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(sprfecha) = '6'"
                Else 'Then
                    CadenaSP = CadenaSP & " AND MONTH(sprfecha) = '6'"
                End If
                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '6'"
            Case "JULIO"
                MES = "7"

                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '7'"
                Else 'Then
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio) = '7'"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(sprfecha) = '7'"
                Else 'Then
                    CadenaSP = CadenaSP & " AND MONTH(sprfecha) = '7'"
                End If
                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '7'"
            Case "AGOSTO"
                MES = "8"

                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '8'"
                Else 'Then
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio) = '8'"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(sprfecha) = '8'"
                Else 'Then
                    CadenaSP = CadenaSP & " AND MONTH(sprfecha) = '8'"
                End If
                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '8'"
            Case "SEPTIEMBRE"
                MES = "9"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '9'"
                Else 'Then
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio) = '9'"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(sprfecha) = '9'"
                Else 'Then
                    CadenaSP = CadenaSP & " AND MONTH(sprfecha) = '9'"
                End If
                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '9'"
            Case "OCTUBRE"
                MES = "10"

                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '10'"
                Else 'Then
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio) = '10'"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(sprfecha) = '10'"
                Else 'Then
                    CadenaSP = CadenaSP & " AND MONTH(sprfecha) = '10'"
                End If
                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '10'"
            Case "NOVIEMBRE"
                MES = "11"

                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '11'"
                Else 'Then
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio) = '11'"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(sprfecha) = '11'"
                Else 'Then
                    CadenaSP = CadenaSP & " AND MONTH(sprfecha) = '11'"
                End If
                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '11'"
            Case "DICIEMBRE"
                MES = "12"

                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '12'"
                Else 'Then
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio) = '12'"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(sprfecha) = '12'"
                Else 'Then
                    CadenaSP = CadenaSP & " AND MONTH(sprfecha) = '12'"
                End If
                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '12'"
            ' Any other text, an empty combo included, stops the handler here. By this point the
            ' normalising updates have already run and the connection is already closed.
            Case Else
                MsgBox("Selecciona un mes")
                Me.Cursor = Cursors.Default
                Exit Sub
        End Select

        ' Counts the ticked Sel boxes in DataGridView1sinbl. A run handles exactly one client, so
        ' no ticks or several ticks stop it before anything is deleted or inserted.
        Dim contadorsinbl As Integer
        contadorsinbl = 0

        For Each fila As DataGridViewRow In DataGridView1sinbl.Rows

            Dim isChecked As Boolean = CType(fila.Cells("Sel").Value, Boolean)
            If isChecked Then
                ' Cli and CLI2 end up holding the ids of the last ticked row; with the one-tick
                ' rule below, that is the single selected client.
                Cli = fila.Cells("idcliente").Value
                CLI2 = fila.Cells("idsubcliente").Value
                contadorsinbl = contadorsinbl + 1
            End If
        Next
        '------------------SISTEMA GESTION----------------
        If contadorsinbl = 0 Then
            MsgBox("No se ha seleccionado nada")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' Several ticks are refused rather than processed in turn. The queries below read the
        ' client ids from the shared Cli and CLI2 fields, and the 31st-day block runs once, after
        ' the loop.
        If contadorsinbl > 1 Then
            MsgBox("solo de uno en uno")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' The string values of ANNO and MES are converted to integers here: "2" in a leap year
        ' gives 29 and "7" gives 31. Only a result of 31 lets the 31st-day block run.
        LosdiasDelMes = DateTime.DaysInMonth(ANNO, MES)


        '------------------SISTEMA GESTION----------------

        PictureBox3PREP.Select()
        ' The button stays disabled while presences are written, so the same run cannot be started
        ' again from it. The Finally at the end of this Try turns it back on for every exit, Exit
        ' Sub and exceptions included.
        PictureBox3PREP.Enabled = False
        ' Every Exit Sub inside this Try, and any unhandled exception, still reaches the Finally
        ' that re-enables PictureBox3PREP.
        Try

        ' Walks the grid again but acts on the ticked row alone, so under the one-tick rule the
        ' body runs once.
        For Each fila As DataGridViewRow In DataGridView1sinbl.Rows

            Dim isChecked As Boolean = CType(fila.Cells("Sel").Value, Boolean)
            If isChecked Then
                Cli = fila.Cells("idcliente").Value
                CLI2 = fila.Cells("idsubcliente").Value
                ' Label9 and Label8 show the client and subclient names; Label9 also names the
                ' client in later error messages.
                Label9.Text = fila.Cells("clnombre").Value
                Label8.Text = fila.Cells("cclnombre").Value

                ' Counts presences already in servpresencias for this client and subclient in the
                ' selected company and centre, within the month and year that CadenaSP sets on
                ' sprfecha. The left join to servcontratos is filtered on servcontratos columns in
                ' WHERE, so presences without a matching contract are not counted.
                Dim query3 = "select count(*) as Cantidad FROM servpresencias  left JOIN
                      servcontratos ON servpresencias.sprempresa = servcontratos.scoempresa 
					  AND servpresencias.sprcentroservcontra = servcontratos.scocentro 
					  and sprservcontra = scocodigo
                      WHERE scocliente = @cli  and scocencli = @cli2  and
					  scoempresa = '" & valorEmpresptti & "' and 
					  scocentro = '" & valorCentrptt & "' " & CadenaSP & ""
                ' The shared connection is not opened explicitly; SqlDataAdapter.Fill opens a
                ' closed connection for the call and closes it again afterwards.
                Dim comando3 = New SqlClient.SqlCommand(query3, ConexionSYDANIA)
                comando3.Parameters.AddWithValue("@cli", Cli)
                comando3.Parameters.AddWithValue("@cli2", CLI2)
                Dim adap3 = New SqlClient.SqlDataAdapter(comando3)
                Dim dt3 = New DataTable
                comando3.CommandTimeout = 100
                adap3.Fill(dt3)
                Dim preseliminar
                ' COUNT(*) without GROUP BY returns one row even when nothing matches, so Rows(0)
                ' exists and Cantidad is 0 in that case.
                preseliminar = dt3.Rows(0)("Cantidad")
                ' Existing presences need confirmation. DefaultButton2 makes Cancel the default,
                ' so pressing Enter cancels.
                If preseliminar > 0 Then
                    Dim respuesta2 As MsgBoxResult
                    respuesta2 = MsgBox("Se han detectado " & preseliminar & " presencias en el cliente " & Cli & " ¿Seguro que quieres eliminarlas y volver a puntear? Solo se eliminaran las que no esten facturadas ni traspasadas", MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Critical, "CONFIRMACION")
                    If respuesta2 = MsgBoxResult.Ok Then

                        ' Deletes rows with no invoice number, sprtraspasada NULL or 'N' and
                        ' sprfacturada 'N', using the same client, company, centre and month
                        ' filters as the count. Rows that fail these tests stay, so the count
                        ' shown in the prompt can be larger than the number removed.
                        Dim query2 = "delete servpresencias
                      FROM servpresencias  left JOIN
                      servcontratos ON servpresencias.sprempresa = servcontratos.scoempresa 
					  AND servpresencias.sprcentroservcontra = servcontratos.scocentro 
					  and sprservcontra = scocodigo
                      WHERE scocliente = @cli  and scocencli = @cli2  and
					  scoempresa = '" & valorEmpresptti & "' and 
					  scocentro = '" & valorCentrptt & "' 
					  AND (sprnumerofac IS NULL ) and 
					  (sprtraspasada is null or sprtraspasada = 'N') 
					  and [sprfacturada] ='N' " & CadenaSP & ""
                        Dim comando2 = New SqlClient.SqlCommand(query2, ConexionSYDANIA)
                        comando2.Parameters.AddWithValue("@cli", Cli)
                        comando2.Parameters.AddWithValue("@cli2", CLI2)
                        Dim adap2 = New SqlClient.SqlDataAdapter(comando2)
                        Dim dt2 = New DataTable
                        comando2.CommandTimeout = 100
                        Try
                            ' A failed delete stops the whole run before any insert.
                            adap2.Fill(dt2)
                            Dim preseliminadas As Integer
                            preseliminadas = dt2.Rows.Count
                        Catch ex As Exception
                            MsgBox("algo ha fallado eliminando presencias en SYDANIA" & vbCrLf & ex.Message)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try
                    Else
                        ' Cancelling stops the run before anything has been deleted or inserted
                        ' for this client.
                        MsgBox("OPERACION CANCELADA", MsgBoxStyle.Information)
                        connection.Close()
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                End If

                '----SALARIO UNICO ----
                ' 2 PRESENCIAS POR DIA
                Dim query = "SELECT PRIVAVIA.DBO.RESTAURACION.EMPRESA, PRIVAVIA.DBO.RESTAURACION.CENTRO, PRIVAVIA.DBO.RESTAURACION.CONTRASERV, 
                PRIVAVIA.DBO.pisos.PLINEA, PRIVAVIA.DBO.RESTAURACION.CENTRO,PRIVAVIA.DBO.RESTAURACION.CONTRATO, PRIVAVIA.DBO.RESTAURACION.FECHAINICIO,  ucentr.utconcfact, 'P' AS tipo, 
                PRIVAVIA.DBO.RESTAURACION.IDTRABAJADOR, 
                CASE 
                WHEN SUM(PRIVAVIA.DBO.PISOS.HABITACIONES) = '0' THEN SUM(PRIVAVIA.DBO.PISOS.HORASPISOS) 
                WHEN SUM(PRIVAVIA.DBO.PISOS.HABITACIONES) > '0' THEN SUM(PRIVAVIA.DBO.PISOS.HABITACIONES) 
                END AS Cantidad, 
                '' as nada1, '' as nada2, '' as nada3, '' as nada33, 'N' as nada4, 'N' as nada5, 'N' as nada6, '' as nada7, '0' as nada8,MAX(PRIVAVIA.DBO.PISOS.IDPETICION) as IDPETICION
                FROM    PRIVAVIA.DBO.PISOS INNER JOIN PRIVAVIA.DBO.RESTAURACION ON PRIVAVIA.DBO.PISOS.IDPETICION = PRIVAVIA.DBO.RESTAURACION.ID 
				inner JOIN ucentr ON PRIVAVIA.DBO.PISOS.IDLABOR = ucentr.utunitario AND PRIVAVIA.DBO.RESTAURACION.EMPRESA = ucentr.utempresa AND PRIVAVIA.DBO.RESTAURACION.CENTRO = ucentr.utcentro AND 
                         PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = ucentr.utcliente AND PRIVAVIA.DBO.RESTAURACION.IDSUBCLIENTE = ucentr.utcencli and  IDCATEGORIA = utcategoria
                        WHERE  ((PRIVAVIA.DBO.PISOS.IDLABOR >= '600' AND PRIVAVIA.DBO.PISOS.IDLABOR < '800') OR ((PRIVAVIA.DBO.PISOS.IDLABOR = '804' or PRIVAVIA.DBO.PISOS.IDLABOR = '800' or PRIVAVIA.DBO.PISOS.IDLABOR = '814') AND PRIVAVIA.DBO.PISOS.HABITACIONES >= 1)) AND PRIVAVIA.DBO.pisos.CONCILIADO = 'S' 
                        --and PRIVAVIA.DBO.PISOS.IDLABOR <> '611'
                        and PRIVAVIA.DBO.RESTAURACION.EMPRESA = '" & valorEmpresptti & "' AND (PRIVAVIA.DBO.RESTAURACION.CENTRO = '" & valorCentrptt & "') AND PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = @cli AND PRIVAVIA.DBO.RESTAURACION.IDSUBCLIENTE = @cli2 
                        AND PRIVAVIA.DBO.RESTAURACION.CONTRATO IS NOT NULL and ([utffinal] is null  or YEAR([utffinal]) > YEAR(fechainicio) or (MONTH([utffinal]) >= MONTH(fechainicio) and YEAR([utffinal]) = YEAR(fechainicio) ))
                        " & Cadena1 & "
                        GROUP BY PRIVAVIA.DBO.RESTAURACION.FECHAINICIO, PRIVAVIA.DBO.RESTAURACION.IDTRABAJADOR, PRIVAVIA.DBO.RESTAURACION.CONTRATO, PRIVAVIA.DBO.RESTAURACION.IDCLIENTE, PRIVAVIA.DBO.RESTAURACION.IDSUBCLIENTE, 
                         PRIVAVIA.DBO.RESTAURACION.EMPRESA, PRIVAVIA.DBO.RESTAURACION.CENTRO, ucentr.utconcfact, ucentr.utunitario, PRIVAVIA.DBO.PISOS.IDLABOR, ucentr.utvalor, PRIVAVIA.DBO.pisos.PLINEA, 
                         PRIVAVIA.DBO.RESTAURACION.CONTRASERV--,PRIVAVIA.DBO.PISOS.IDPETICION"
                ' One row per date, worker, contract, line, labor, concept and rate for this
                ' client. Labor codes run from '600' to below '800', or are '800', '804' or '814'
                ' with at least one room. Floor rows must be conciliated and carry a contract, and
                ' ucentr must hold a rate for the same company, centre, client, subclient, labor
                ' and category. Cantidad is the room total, or the hours total when rooms sum to
                ' zero: rooms 2 and 3 give 5; rooms 0 and 0 with hours 3 and 4 give 7.
                Dim comando = New SqlClient.SqlCommand(query, ConexionSYDANIA)
                comando.Parameters.AddWithValue("@cli", Cli)
                comando.Parameters.AddWithValue("@cli2", CLI2)
                ' The utffinal test keeps rates with no end date, rates ending in a later year,
                ' and rates ending in the same year in the month of the presence or later. A rate
                ' ending in month 5 therefore keeps presences from month 5 and drops those from
                ' month 6. Cadena1 then limits fechainicio to the chosen month and year.
                Dim adap = New SqlClient.SqlDataAdapter(comando)
                Dim dt = New DataTable
                comando.CommandTimeout = 100
                Try
                    ' A negative room total matches neither WHEN branch, so Cantidad is NULL; such
                    ' rows are skipped before insertion in the loop below.
                    adap.Fill(dt)
                Catch ex As Exception
                    MsgBox("ERROR AL EJECUTAR LA CONSULTA" & vbCrLf & ex.Message)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
                ' The bar counts variable-salary rows only; the holiday rows from the next query
                ' do not move it.
                ProgressBar1.Maximum = dt.Rows.Count
                ProgressBar1.Value = 0
                ' 1 PRESENCIA IDLABOR 12
                Dim query5 = "SELECT PRIVAVIA.DBO.RESTAURACION.EMPRESA, PRIVAVIA.DBO.RESTAURACION.CENTRO, PRIVAVIA.DBO.RESTAURACION.CONTRASERV, 
                min(PRIVAVIA.DBO.pisos.PLINEA) as PLINEA, PRIVAVIA.DBO.RESTAURACION.CENTRO,PRIVAVIA.DBO.RESTAURACION.CONTRATO, PRIVAVIA.DBO.RESTAURACION.FECHAINICIO, 'P' AS tipo, 
                PRIVAVIA.DBO.RESTAURACION.IDTRABAJADOR, 
                CASE 
                WHEN SUM(PRIVAVIA.DBO.PISOS.HABITACIONES) = '0' THEN SUM(PRIVAVIA.DBO.PISOS.HORASPISOS) 
                WHEN SUM(PRIVAVIA.DBO.PISOS.HABITACIONES) > '0' THEN SUM(PRIVAVIA.DBO.PISOS.HABITACIONES) 
                END AS Cantidad, 
                '' as nada1, '' as nada2, '' as nada3, '' as nada33, 'N' as nada4, 'N' as nada5, 'N' as nada6, '' as nada7, '0' as nada8,MAX(PRIVAVIA.DBO.PISOS.IDPETICION) as IDPETICION
                FROM    PRIVAVIA.DBO.PISOS INNER JOIN PRIVAVIA.DBO.RESTAURACION ON PRIVAVIA.DBO.PISOS.IDPETICION = PRIVAVIA.DBO.RESTAURACION.ID 
				inner JOIN ucentr ON PRIVAVIA.DBO.PISOS.IDLABOR = ucentr.utunitario AND PRIVAVIA.DBO.RESTAURACION.EMPRESA = ucentr.utempresa AND PRIVAVIA.DBO.RESTAURACION.CENTRO = ucentr.utcentro AND 
                         PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = ucentr.utcliente AND PRIVAVIA.DBO.RESTAURACION.IDSUBCLIENTE = ucentr.utcencli and  IDCATEGORIA = utcategoria
                        WHERE  (PRIVAVIA.DBO.PISOS.IDLABOR >= '600' AND PRIVAVIA.DBO.PISOS.IDLABOR < '800') AND PRIVAVIA.DBO.pisos.CONCILIADO = 'S'  
                        and PRIVAVIA.DBO.RESTAURACION.EMPRESA = '" & valorEmpresptti & "' AND (PRIVAVIA.DBO.RESTAURACION.CENTRO = '" & valorCentrptt & "') AND PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = @cli AND PRIVAVIA.DBO.RESTAURACION.IDSUBCLIENTE = @cli2 
                        AND PRIVAVIA.DBO.RESTAURACION.CONTRATO IS NOT NULL and ([utffinal] is null  or YEAR([utffinal]) > YEAR(fechainicio) or (MONTH([utffinal]) >= MONTH(fechainicio) and YEAR([utffinal]) = YEAR(fechainicio) ))
                        " & Cadena1 & "
                        GROUP BY PRIVAVIA.DBO.RESTAURACION.FECHAINICIO, PRIVAVIA.DBO.RESTAURACION.IDTRABAJADOR, PRIVAVIA.DBO.RESTAURACION.CONTRATO, PRIVAVIA.DBO.RESTAURACION.IDCLIENTE, PRIVAVIA.DBO.RESTAURACION.IDSUBCLIENTE, 
                         PRIVAVIA.DBO.RESTAURACION.EMPRESA, PRIVAVIA.DBO.RESTAURACION.CENTRO, 
                         PRIVAVIA.DBO.RESTAURACION.CONTRASERV"
                ' Holiday candidates use the same client, rate and month filters, but take labor
                ' codes '600' to below '800' alone. The grouping leaves out labor and rate
                ' columns, so there is one row per date, worker and contract, with the lowest
                ' PLINEA as its line.
                Dim comando5 = New SqlClient.SqlCommand(query5, ConexionSYDANIA)
                comando5.Parameters.AddWithValue("@cli", Cli)
                comando5.Parameters.AddWithValue("@cli2", CLI2)
                Dim adap5 = New SqlClient.SqlDataAdapter(comando5)
                Dim dt5 = New DataTable
                Try
                    adap5.Fill(dt5)
                Catch ex As Exception
                    MsgBox("ERROR AL EJECUTAR LA CONSULTA" & vbCrLf & ex.Message)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
                Dim registropres5 As Integer
                ' With no rows this is -1, so the loop body never runs.
                registropres5 = dt5.Rows.Count - 1
                For registro = 0 To registropres5
                    Dim fechainicio1 As String
                    ' Takes the first ten characters of the date's text form, whose layout follows
                    ' the current culture; with a day-first culture this is the date without its
                    ' time. fechafestivo holds the same value, and the holiday query rebuilds it
                    ' inline.
                    fechainicio1 = Mid(Trim(Convert.ToString(dt5.Rows(registro).Item("FECHAINICIO"))), 1, 10)
                    'Buscamos si es festivo
                    Dim querydiasfes = "SELECT PRIVAVIA.DBO.FESTIVOS.FECHA,PRIVAVIA.DBO.FESTIVOS.TIPO FROM PRIVAVIA.DBO.FESTIVOS
                         WHERE fecha = '" & Mid(Trim(Convert.ToString(dt5.Rows(registro).Item("FECHAINICIO"))), 1, 10) & "' AND NACIONAL = 1
                         UNION ALL
                         SELECT PRIVAVIA.DBO.FESTIVOS.FECHA,PRIVAVIA.DBO.FESTIVOS.TIPO FROM PRIVAVIA.DBO.FESTIVOS 
                         WHERE fecha = '" & Mid(Trim(Convert.ToString(dt5.Rows(registro).Item("FECHAINICIO"))), 1, 10) & "' AND NACIONAL = 0
                         AND CENTRO = '" & valorCentrptt & "'"
                    ' Looks for the date among national holidays (NACIONAL = 1) and among holidays
                    ' set for the selected centre (NACIONAL = 0).
                    Dim comandodiasfes = New SqlClient.SqlCommand(querydiasfes, ConexionSYDANIA)
                    Dim adapdiasfes = New SqlClient.SqlDataAdapter(comandodiasfes)
                    Dim dtdiasfes = New DataTable
                    Try
                        adapdiasfes.Fill(dtdiasfes)
                    Catch ex As Exception
                        MsgBox("ERROR AL BUSCAR LOS DIAS FESTIVOS DEL MES" & vbCrLf & ex.Message)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try
                    Dim fechafestivo As String
                    fechafestivo = Mid(Trim(Convert.ToString(dt5.Rows(registro).Item("FECHAINICIO"))), 1, 10)
                    ' Only the TIPO of the first returned row is used, so a date listed both
                    ' nationally and for the centre contributes a single type.
                    If dtdiasfes.Rows.Count > 0 Then
                        Dim tipofestivo As String
                        tipofestivo = Trim(Convert.ToString(dtdiasfes.Rows(0).Item("TIPO")))

                        'Buscamos el centro cliente
                        Dim query4 = "SELECT PRIVAVIA.DBO.CLIFESTIVOS.TIPOFESTIVO FROM PRIVAVIA.DBO.CLIFESTIVOS
                        WHERE  empresa = '" & valorEmpresptti & "' AND centro = '" & valorCentrptt & "' AND IDCLIENTE = @cli AND IDSUBCLIENTE = @cli2 AND TIPOFESTIVO <> 'N'"
                        ' Reads the client's holiday setting from CLIFESTIVOS. Rows set to 'N' are
                        ' excluded, so a client with 'N', or with no row at all, gets no holiday
                        ' presence. Only the first row is used.
                        Dim comando4 = New SqlClient.SqlCommand(query4, ConexionSYDANIA)
                        comando4.Parameters.AddWithValue("@cli", Cli)
                        comando4.Parameters.AddWithValue("@cli2", CLI2)
                        Dim adap4 = New SqlClient.SqlDataAdapter(comando4)
                        Dim dt4 = New DataTable
                        Try
                            adap4.Fill(dt4)
                        Catch ex As Exception
                            MsgBox("ERROR AL BUSCAR LOS DIAS FESTIVOS DEL CLIENTE" & vbCrLf & ex.Message)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try
                        If dt4.Rows.Count > 0 Then
                            Dim tipofestivocli As String
                            tipofestivocli = Trim(Convert.ToString(dt4.Rows(0).Item("TIPOFESTIVO")))
                            ' Day type D together with client setting T or D inserts concept
                            ' idlabor12; day type F is handled in the next block. A client set to
                            ' T receives whichever branch matches the day. tipofestivo holds one
                            ' value, so a row gets at most one holiday presence.
                            If (tipofestivocli = "T" Or tipofestivocli = "D") And tipofestivo = "D" Then

                                'Solo festivo.
                                Dim puntear As String
                                puntear = Trim(Convert.ToString(dt5.Rows(registro).Item("IDPETICION")))
                                Dim contrato As String
                                contrato = Trim(Convert.ToString(dt5.Rows(registro).Item("CONTRATO")))
                                'Buscamos horas del contrato
                                Dim queryhoras = "SELECT horas as totalhoras FROM PRIVAVIA.DBO.RESTAURACION
                                WHERE  CONTRATO = @contrato AND TIPOCONTRATO <> 'DIARIO DE CONTRATO' and empresa = '" & valorEmpresptti & "' AND centro = '" & valorCentrptt & "' AND IDCLIENTE = @cli"
                                ' contrato selects the RESTAURACION row, not 'DIARIO DE CONTRATO',
                                ' whose horas become the quantity, matched on company, centre and
                                ' client; the subclient is not part of this match.
                                Dim comandohoras = New SqlClient.SqlCommand(queryhoras, ConexionPrivavia)
                                comandohoras.Parameters.AddWithValue("@contrato", contrato)
                                comandohoras.Parameters.AddWithValue("@cli", Cli)
                                Dim adaphoras = New SqlClient.SqlDataAdapter(comandohoras)
                                Dim dthoras = New DataTable
                                Try
                                    adaphoras.Fill(dthoras)
                                Catch ex As Exception
                                    MsgBox("ERROR AL BUSCAR LAS HORAS DEL CONTRATO" & vbCrLf & ex.Message)
                                    Me.Cursor = Cursors.Default
                                    Exit Sub
                                End Try
                                Dim horascontra As String
                                horascontra = "0"
                                Dim cantidadhoras As Integer
                                cantidadhoras = 0
                                ' A missing row throws on Rows(0) and a NULL throws in ToInt32;
                                ' both leave cantidadhoras at 0, which skips the insert. ToInt32
                                ' rounds a decimal, so 0.4 hours also gives 0.
                                Try
                                    cantidadhoras = Convert.ToInt32(dthoras.Rows(0).Item("totalhoras"))
                                Catch ex As Exception
                                    cantidadhoras = 0
                                End Try
                                If cantidadhoras > "0" Then
                                    horascontra = Trim(Convert.ToString(dthoras.Rows(0).Item("totalhoras")))
                                    ' The quantity is capped at 8: contract hours of 10 give 8,
                                    ' and hours of 6 stay 6. The stored text of horas, not the
                                    ' rounded integer, is what gets inserted.
                                    If CDec(horascontra) > 8 Then horascontra = "8"
                                    Dim idlabor12 As Integer
                                    idlabor12 = 12
                                    ' Company 6 with CONTRASERV 104 or 116 uses concept 213
                                    ' instead of 12; sprasociado stays '12' in both cases.
                                    If (Trim(Convert.ToString(dt5.Rows(registro).Item("CONTRASERV"))) = "104" Or Trim(Convert.ToString(dt5.Rows(registro).Item("CONTRASERV"))) = "116") And Trim(Convert.ToString(dt5.Rows(registro).Item("EMPRESA"))) = "6" Then
                                        idlabor12 = 213
                                    End If
                                    ' Company, centre, contract, line, date and worker are copied
                                    ' from the dt5 row, with sprtipo 'P', sprpunteada 'S',
                                    ' sprtraspasada 'N', sprfacturada 'N' and sprlineattc '0'. The
                                    ' quantity alone is passed as a parameter.
                                    Dim queryfestivo = New SqlClient.SqlCommand("insert into [servpresencias] ([sprempresa],[sprcentroservcontra],[sprservcontra],[sprlinea],[sprcentrocontrato],[sprcontrato],[sprfecha],[sprconcepto],[sprtipo],[sprasociado],[sprtrabajador]
                                ,[sprcantidad] ,[sprpunteada],[sprtraspasada],[sprfacturada],[sprlineattc])
                                values ('" & Trim(Convert.ToString(dt5.Rows(registro).Item("empresa"))) & "','" & Trim(Convert.ToString(dt5.Rows(registro).Item("CENTRO"))) & "','" & Trim(Convert.ToString(dt5.Rows(registro).Item("CONTRASERV"))) & "','" & Trim(Convert.ToString(dt5.Rows(registro).Item("pLINEA"))) & "',
                                '" & Trim(Convert.ToString(dt5.Rows(registro).Item("CENTRO"))) & "','" & Trim(Convert.ToString(dt5.Rows(registro).Item("CONTRATO"))) & "','" & Trim(Convert.ToString(dt5.Rows(registro).Item("FECHAINICIO"))) & "','" & idlabor12 & "',
                                'P','12','" & Trim(Convert.ToString(dt5.Rows(registro).Item("IDTRABAJADOR"))) & "',@param1,'S','N','N','0')", ConexionSYDANIA)
                                    Dim adapfestivo = New SqlClient.SqlDataAdapter(queryfestivo)
                                    Dim dtfesti = New DataTable
                                    Dim preciopres2 As Decimal
                                    ' Here horascontra is above 0, so preciopres2 takes its
                                    ' decimal value; without that step it would stay 0.
                                    If horascontra <> "" Then
                                        If horascontra > 0 Then
                                            preciopres2 = horascontra
                                        End If
                                    End If
                                    ' preciopres2 is Decimal, so the parameter reaches the server
                                    ' as a decimal value, not as text.
                                    queryfestivo.Parameters.AddWithValue("@param1", preciopres2)
                                    Try
                                        ' A failed holiday insert is reported and the loop moves
                                        ' on to the next row. DoEvents lets the form repaint
                                        ' between inserts.
                                        adapfestivo.Fill(dtfesti)
                                        Application.DoEvents()
                                    Catch ex As Exception
                                        MsgBox("No se ha podido añadir la presencia del festivo " & Label9.Text & vbCrLf & ex.Message)
                                    End Try
                                End If
                            End If
                            ' Day type F together with client setting T or F. Contract hours are
                            ' looked up and capped at 8 exactly as in the D branch.
                            If (tipofestivocli = "T" Or tipofestivocli = "F") And tipofestivo = "F" Then
                                'Solo festivo.
                                Dim puntear As String
                                puntear = Trim(Convert.ToString(dt5.Rows(registro).Item("IDPETICION")))
                                Dim contrato As String
                                contrato = Trim(Convert.ToString(dt5.Rows(registro).Item("CONTRATO")))
                                'Buscamos horas del contrato
                                Dim queryhoras = "SELECT horas as totalhoras FROM PRIVAVIA.DBO.RESTAURACION
                                WHERE  CONTRATO = @contrato AND TIPOCONTRATO <> 'DIARIO DE CONTRATO' and empresa = '" & valorEmpresptti & "' AND centro = '" & valorCentrptt & "' AND IDCLIENTE = @cli"
                                Dim comandohoras = New SqlClient.SqlCommand(queryhoras, ConexionPrivavia)
                                comandohoras.Parameters.AddWithValue("@contrato", contrato)
                                comandohoras.Parameters.AddWithValue("@cli", Cli)
                                Dim adaphoras = New SqlClient.SqlDataAdapter(comandohoras)
                                Dim dthoras = New DataTable
                                Try
                                    adaphoras.Fill(dthoras)
                                Catch ex As Exception
                                    MsgBox("ERROR AL BUSCAR LAS HORAS DEL CONTRATO" & vbCrLf & ex.Message)
                                    Me.Cursor = Cursors.Default
                                    Exit Sub
                                End Try
                                Dim horascontra As String
                                horascontra = "0"
                                Dim cantidadhoras As Integer
                                cantidadhoras = 0
                                Try
                                    cantidadhoras = Convert.ToInt32(dthoras.Rows(0).Item("totalhoras"))
                                Catch ex As Exception
                                    cantidadhoras = 0
                                End Try
                                If cantidadhoras > "0" Then
                                    horascontra = Trim(Convert.ToString(dthoras.Rows(0).Item("totalhoras")))
                                    If CDec(horascontra) > 8 Then horascontra = "8"

                                    ' Concept and sprasociado are fixed at '13' here, with no
                                    ' company-specific override; all other columns match the
                                    ' D-branch insert.
                                    Dim queryfestivo = New SqlClient.SqlCommand("insert into [servpresencias] ([sprempresa],[sprcentroservcontra],[sprservcontra],[sprlinea],[sprcentrocontrato],[sprcontrato],[sprfecha],[sprconcepto],[sprtipo],[sprasociado],[sprtrabajador]
                                ,[sprcantidad] ,[sprpunteada],[sprtraspasada],[sprfacturada],[sprlineattc])
                                values ('" & Trim(Convert.ToString(dt5.Rows(registro).Item("empresa"))) & "','" & Trim(Convert.ToString(dt5.Rows(registro).Item("CENTRO"))) & "','" & Trim(Convert.ToString(dt5.Rows(registro).Item("CONTRASERV"))) & "','" & Trim(Convert.ToString(dt5.Rows(registro).Item("pLINEA"))) & "',
                                '" & Trim(Convert.ToString(dt5.Rows(registro).Item("CENTRO"))) & "','" & Trim(Convert.ToString(dt5.Rows(registro).Item("CONTRATO"))) & "','" & Trim(Convert.ToString(dt5.Rows(registro).Item("FECHAINICIO"))) & "','13',
                                'P','13','" & Trim(Convert.ToString(dt5.Rows(registro).Item("IDTRABAJADOR"))) & "',@param1,'S','N','N','0')", ConexionSYDANIA)
                                    Dim adapfestivo = New SqlClient.SqlDataAdapter(queryfestivo)
                                    Dim dtfesti = New DataTable
                                    Dim preciopres2 As Decimal
                                    If horascontra <> "" Then
                                        If horascontra > 0 Then
                                            preciopres2 = horascontra
                                        End If
                                    End If
                                    queryfestivo.Parameters.AddWithValue("@param1", preciopres2)
                                    Try
                                        adapfestivo.Fill(dtfesti)
                                        Application.DoEvents()
                                    Catch ex As Exception
                                        MsgBox("No se ha podido añadir la presencia del festivo " & Label9.Text & vbCrLf & ex.Message)
                                    End Try
                                End If

                            End If
                        End If
                    End If
                Next
                '----------SALARIO VARIABLE -------------
                Dim registropres As Integer
                ' One pass per variable-salary row. An empty result means no presence and no
                ' closure row for this client.
                registropres = dt.Rows.Count - 1
                For registro = 0 To registropres
                    ' Cli and CLI2 are read from the ticked row again on every pass, which gives
                    ' the same values as above while the grid is unchanged.
                    For Each fila3 As DataGridViewRow In DataGridView1sinbl.Rows

                        Dim isChecked3 As Boolean = CType(fila3.Cells("Sel").Value, Boolean)
                        If isChecked3 Then
                            Cli = fila3.Cells("idcliente").Value
                            CLI2 = fila3.Cells("idsubcliente").Value
                        End If
                    Next
                    ' The client is closed once, with its first presence row.
                    If registro = 0 Then
                        ' Runs on the first pass alone, so the client is marked closed for MES and
                        ' the selected year once per run. Any error from this insert is ignored.
                        ' This closure row is what moves the client from the available list to the
                        ' blocked list when both are reloaded below.
                        Dim querycerrados = "insert into PRIVAVIA.DBO.CLIENTESCERRADOS ([CCEMPRESA],[CCCENTRO],[CCIDCLIENTE],[CCIDSUBCLIENTE],[CCMES],[CCYEAR])  
                        values ('" & valorEmpresptti & "','" & valorCentrptt & "',@cli,@cli2,'" & MES & "','" & CInt(ComboBox5ano.Text) & "')"

                        Dim comandocerrados = New SqlClient.SqlCommand(querycerrados, ConexionSYDANIA)
                        comandocerrados.Parameters.AddWithValue("@cli", Cli)
                        comandocerrados.Parameters.AddWithValue("@cli2", CLI2)

                        Dim adapcerrados = New SqlClient.SqlDataAdapter(comandocerrados)
                        Dim dtcerrados = New DataTable

                        Try
                            adapcerrados.Fill(dtcerrados)
                        Catch ex As Exception
                        End Try
                    End If

                    ' Rows with a NULL Cantidad are skipped together with their assignment check.
                    ' The progress bar does not move for them, so it can end short of its maximum.
                    If IsDBNull(dt.Rows(registro).Item("Cantidad")) Then Continue For
                    ' Both sprconcepto and sprasociado come from the rate's utconcfact; the status
                    ' columns match the holiday inserts.
                    Dim query9 = New SqlClient.SqlCommand("insert into [servpresencias] ([sprempresa],[sprcentroservcontra],[sprservcontra],[sprlinea],[sprcentrocontrato],[sprcontrato],[sprfecha],[sprconcepto],[sprtipo],[sprasociado],[sprtrabajador]
                    ,[sprcantidad] ,[sprpunteada],[sprtraspasada],[sprfacturada],[sprlineattc])
                    values ('" & Trim(Convert.ToString(dt.Rows(registro).Item("empresa"))) & "','" & Trim(Convert.ToString(dt.Rows(registro).Item("CENTRO"))) & "','" & Trim(Convert.ToString(dt.Rows(registro).Item("CONTRASERV"))) & "','" & Trim(Convert.ToString(dt.Rows(registro).Item("PLINEA"))) & "',
                    '" & Trim(Convert.ToString(dt.Rows(registro).Item("CENTRO"))) & "','" & Trim(Convert.ToString(dt.Rows(registro).Item("CONTRATO"))) & "','" & Trim(Convert.ToString(dt.Rows(registro).Item("FECHAINICIO"))) & "','" & Trim(Convert.ToString(dt.Rows(registro).Item("utconcfact"))) & "',
                    'P','" & Trim(Convert.ToString(dt.Rows(registro).Item("utconcfact"))) & "','" & Trim(Convert.ToString(dt.Rows(registro).Item("IDTRABAJADOR"))) & "',@param1,'S','N','N','0')", ConexionSYDANIA)

                    Dim adap1 = New SqlClient.SqlDataAdapter(query9)
                    Dim dt1 = New DataTable

                    'Parsear de C a S este valor
                    Dim X As String
                    ' Cantidad goes from Decimal to text through Trim and back to Decimal. Both
                    ' conversions use the current culture, so a value such as 7.50 arrives
                    ' unchanged as the parameter.
                    X = Trim(Convert.ToDecimal(dt.Rows(registro).Item("Cantidad")))
                    Dim decimalvalor As Decimal

                    decimalvalor = Trim(X)

                    query9.Parameters.AddWithValue("@param1", decimalvalor)
                    Try
                        Try
                            ' A failed presence insert stops the run at this row; rows already
                            ' inserted and the closure row stay in place.
                            adap1.Fill(dt1)
                        Catch ex As Exception
                            MsgBox("No se ha podido añadir las presencias " & Label9.Text & vbCrLf & ex.Message)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try
                        'Final parseo
                        ProgressBar1.Value += 1
                        Application.DoEvents()
                        ' Percentage of rows done, rounded by CLng: 10 of 40 rows shows 25 % and 1
                        ' of 3 shows 33 %. The outer Try swallows any error raised by this
                        ' progress update.
                        Label11.Text = CLng(ProgressBar1.Value * 100 / ProgressBar1.Maximum) & " %"
                    Catch ex As Exception
                    End Try

                    Dim fechainicio As String
                    Dim empresa2 As String
                    Dim centro2 As String
                    Dim trabajador As String
                    Dim mesfecha As String

                    fechainicio = Trim(Convert.ToString(dt.Rows(registro).Item("FECHAINICIO")))
                    empresa2 = Trim(Convert.ToString(dt.Rows(registro).Item("empresa")))
                    centro2 = Trim(Convert.ToString(dt.Rows(registro).Item("CENTRO")))
                    trabajador = Trim(Convert.ToString(dt.Rows(registro).Item("IDTRABAJADOR")))
                    mesfecha = Trim(Convert.ToString(dt.Rows(registro).Item("FECHAINICIO")))

                    ' Looks in contraxref for an assignment that covers this date for the same
                    ' company, line, contract centre, client, subclient and worker, taking
                    ' cxfechafinreal as its end, or cxfechafinprev when that is NULL. If one is
                    ' found, nothing more is done for this row.
                    Dim query6 = New SqlClient.SqlCommand("SELECT * FROM contraxref
                                WHERE  (cxfechaini <= '" & Trim(Convert.ToString(dt.Rows(registro).Item("FECHAINICIO"))) & "' and ISNULL(cxfechafinreal, cxfechafinprev) >= '" & Trim(Convert.ToString(dt.Rows(registro).Item("FECHAINICIO"))) & "')
                                AND cxempresa = '" & Trim(Convert.ToString(dt.Rows(registro).Item("empresa"))) & "' AND [cxlineaxcontra] = '" & Trim(Convert.ToString(dt.Rows(registro).Item("PLINEA"))) & "'
                                AND cxcentrocontrato = '" & Trim(Convert.ToString(dt.Rows(registro).Item("CENTRO"))) & "' AND CXCLIENTE = @cli AND cxcencli = @cli2 AND 
                                cxtrabajador = '" & Trim(Convert.ToString(dt.Rows(registro).Item("IDTRABAJADOR"))) & "' ", ConexionSYDANIA)
                    query6.Parameters.AddWithValue("@cli", Cli)
                    query6.Parameters.AddWithValue("@cli2", CLI2)


                    Dim adap6 = New SqlClient.SqlDataAdapter(query6)
                    Dim dt6 = New DataTable
                    Try
                        adap6.Fill(dt6)
                    Catch ex As Exception
                        MsgBox("ERROR AL BUSCAR ASIGNACIONES EXISTENTES" & vbCrLf & ex.Message)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try
                    ' With no covering assignment, a one-day assignment is built, taking category
                    ' data from another open assignment of the worker where one exists.
                    If dt6.Rows.Count = 0 Then

                        ' Any assignment of the worker in this company and contract centre that
                        ' ends on or after the date and has no cxcausabaja, for any client; its
                        ' first row supplies the category values below.
                        Dim query7 = New SqlClient.SqlCommand("select * from contraxref
                        where (ISNULL(cxfechafinreal, cxfechafinprev) >= '" & Trim(Convert.ToString(dt.Rows(registro).Item("FECHAINICIO"))) & "' ) 
                        and cxempresa = '" & Trim(Convert.ToString(dt.Rows(registro).Item("empresa"))) & "' and 
                        cxcentrocontrato = '" & Trim(Convert.ToString(dt.Rows(registro).Item("centro"))) & "' 
                        and cxtrabajador = '" & Trim(Convert.ToString(dt.Rows(registro).Item("idtrabajador"))) & "' 
                        
                        and cxcausabaja is null", ConexionSYDANIA)
                        Dim adap7 = New SqlClient.SqlDataAdapter(query7)
                        Dim dt7 = New DataTable
                        Try
                            adap7.Fill(dt7)

                        Catch ex As Exception
                            MsgBox("No se ha podido ver las aginaciones actuales", MsgBoxStyle.Critical)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End Try
                        Dim dt7sinbajacentro As New DataTable
                        ' When nothing is found in the contract centre, the same search runs for
                        ' centre '99' into dt7sinbajacentro.
                        If dt7.Rows.Count = 0 Then
                            Dim query88 = New SqlClient.SqlCommand("select * from contraxref
                        where (ISNULL(cxfechafinreal, cxfechafinprev) >= '" & Trim(Convert.ToString(dt.Rows(registro).Item("FECHAINICIO"))) & "' ) 
                        and cxempresa = '" & Trim(Convert.ToString(dt.Rows(registro).Item("empresa"))) & "' and 
                        cxcentrocontrato = '99' and cxtrabajador = '" & Trim(Convert.ToString(dt.Rows(registro).Item("idtrabajador"))) & "' 
                        and cxcausabaja is null", ConexionSYDANIA)
                            Dim adap88 = New SqlClient.SqlDataAdapter(query88)
                            Try
                                adap88.Fill(dt7sinbajacentro)
                            Catch ex As Exception
                                MsgBox("No se ha podido ver las aginaciones actuales", MsgBoxStyle.Critical)
                                Me.Cursor = Cursors.Default
                                Exit Sub
                            End Try
                        End If

                        Dim trabajador2 As String
                        Dim fechafin2 As String
                        Dim categoria2 As Object
                        Dim piso2 As Object
                        Dim salar2 As Object

                        trabajador2 = Trim(Convert.ToString(dt.Rows(registro).Item("IDTRABAJADOR")))
                        fechafin2 = Trim(Convert.ToString(dt.Rows(registro).Item("fechainicio")))

                        ' Without a source assignment, the three category values are "0". The
                        ' local names differ from the columns, but each value is written back to
                        ' the column it was read from: cxcatesalario, cxtipsal and cxcatepuesto.
                        If dt7.Rows.Count = 0 Then
                            categoria2 = "0"
                            piso2 = "0"
                            salar2 = "0"

                        Else
                            categoria2 = Trim(Convert.ToString(dt7.Rows(0).Item("cxcatesalario")))
                            piso2 = Trim(Convert.ToString(dt7.Rows(0).Item("cxtipsal")))
                            salar2 = Trim(Convert.ToString(dt7.Rows(0).Item("cxcatepuesto")))
                        End If
                        ' Creates the assignment in contraxref of the database named no3 followed
                        ' by ModoSG. It has type 'CSE', a start, planned end and real end all
                        ' equal to the presence date, cxcausabaja '1', both satisfaction flags
                        ' 'S', today's date as the last change and cxsuplencia 'N'.
                        Dim query89 = New SqlClient.SqlCommand("INSERT INTO [no3" & ModoSG & "].[dbo].[contraxref] ([cxempresa]
                        ,[cxcentrocontrato] ,[cxcontrato] ,[cxcentroxcontra] ,[cxtipoxcontra] ,[cxcodigoxcontra] ,[cxlineaxcontra] ,[cxtrabajador] ,[cxcliente] ,[cxcencli] ,[cxfechaini] , cxfechafinprev 
                        ,[cxfechafinreal] ,[cxcausabaja]
                        ,[cxcatepuesto] ,[cxcatesalario] ,[cxtipsal] ,[cxhorassemana] ,[cxhorasdia] ,[cxhorlun]  ,[cxsatisfechocliente] ,[cxsatisfechotrabajador] ,[cxfechaultmodif] ,[cxsuplencia] ) 
                        VALUES('" & Trim(Convert.ToString(dt.Rows(registro).Item("empresa"))) & "','" & Trim(Convert.ToString(dt.Rows(registro).Item("centro"))) & "','" & Trim(Convert.ToString(dt.Rows(registro).Item("CONTRATO"))) & "',
                        '" & Trim(Convert.ToString(dt.Rows(registro).Item("centro"))) & "','CSE',
                        '" & Trim(Convert.ToString(dt.Rows(registro).Item("CONTRASERV"))) & "','" & Trim(Convert.ToString(dt.Rows(registro).Item("plinea"))) & "','" & Trim(Convert.ToString(dt.Rows(registro).Item("idtrabajador"))) & "',
                        @cli,@cli2,'" & Trim(Convert.ToString(dt.Rows(registro).Item("fechainicio"))) & "','" & Trim(Convert.ToString(dt.Rows(registro).Item("fechainicio"))) & "',
                        '" & Trim(Convert.ToString(dt.Rows(registro).Item("fechainicio"))) & "','1','" & salar2 & "',
                        '" & categoria2 & "','" & piso2 & "',@param1 ,@param1,@param1,'S','S','" & Now.Date & "','N')", ConexionPrivavia)

                        Dim adap89 = New SqlClient.SqlDataAdapter(query89)
                        Dim dt89 = New DataTable

                        ' @param1 fills cxhorassemana, cxhorasdia and cxhorlun with the same
                        ' presence quantity.
                        query89.Parameters.AddWithValue("@param1", decimalvalor)
                        query89.Parameters.AddWithValue("@cli", Cli)
                        query89.Parameters.AddWithValue("@cli2", CLI2)
                        Try
                            ' A failed assignment is reported but the loop goes on, because the
                            ' presence for this row has already been inserted.
                            adap89.Fill(dt89)
                        Catch ex As Exception
                            MsgBox("No se ha podido hacer la asignacion" & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                            Me.Cursor = Cursors.Default
                        End Try
                    End If
                Next
            End If
        Next
        'DIA 31
        If LosdiasDelMes = "31" And valorEmpresptti = "3" Then
            ' Runs once after the row loop for the client in Cli and CLI2. Rows are grouped per
            ' worker, contract, line and CONTRASERV that has a contraxref entry with no
            ' cxcausabaja and a start on or before a fixed date literal. Matching floor rows in
            ' the month are counted, and groups with 22 or more are kept. Because WHERE tests
            ' cxfechaini, rows without a contraxref match drop out. cxfechaini, cxfechafinreal and
            ' cxhorasdia are also grouped, so a worker with two qualifying assignments yields two
            ' rows.
            Dim query = New SqlClient.SqlCommand("SELECT distinct PRIVAVIA.DBO.RESTAURACION.EMPRESA, PRIVAVIA.DBO.RESTAURACION.CENTRO, PRIVAVIA.DBO.RESTAURACION.CONTRASERV, 
                PRIVAVIA.DBO.RESTAURACION.LINEA, PRIVAVIA.DBO.RESTAURACION.CENTRO,PRIVAVIA.DBO.RESTAURACION.CONTRATO, Count(*) as dias ,
                PRIVAVIA.DBO.RESTAURACION.IDTRABAJADOR,cxfechaini,cxfechafinreal,cxhorasdia
                FROM            PRIVAVIA.DBO.PISOS INNER JOIN
                         PRIVAVIA.DBO.RESTAURACION ON PRIVAVIA.DBO.PISOS.IDPETICION = PRIVAVIA.DBO.RESTAURACION.ID LEFT OUTER JOIN
                         contraxref ON PRIVAVIA.DBO.RESTAURACION.EMPRESA = cxempresa AND PRIVAVIA.DBO.RESTAURACION.CENTRO = cxcentrocontrato AND 
                         PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = cxcliente AND PRIVAVIA.DBO.RESTAURACION.IDSUBCLIENTE = cxcencli and 
						 PRIVAVIA.DBO.RESTAURACION.IDTRABAJADOR = cxtrabajador and PRIVAVIA.DBO.RESTAURACION.CONTRATO = cxcontrato 
                        WHERE  ((PRIVAVIA.DBO.PISOS.IDLABOR >= '600' AND PRIVAVIA.DBO.PISOS.IDLABOR < '800') OR 
						((PRIVAVIA.DBO.PISOS.IDLABOR = '800') AND PRIVAVIA.DBO.PISOS.[HABITACIONES] > '1') OR 
						((PRIVAVIA.DBO.PISOS.IDLABOR = '803') AND PRIVAVIA.DBO.PISOS.[HABITACIONES] > '1') OR 
						((PRIVAVIA.DBO.PISOS.IDLABOR = '814') AND PRIVAVIA.DBO.PISOS.[HABITACIONES] >= '1') OR 
						((PRIVAVIA.DBO.PISOS.IDLABOR = '804') AND PRIVAVIA.DBO.PISOS.[HABITACIONES] > '1'))  
                        and PRIVAVIA.DBO.RESTAURACION.EMPRESA = '" & valorEmpresptti & "' AND (PRIVAVIA.DBO.RESTAURACION.CENTRO = '" & valorCentrptt & "') AND 
						PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = @cli AND PRIVAVIA.DBO.RESTAURACION.IDSUBCLIENTE = @cli2 
                        AND PRIVAVIA.DBO.RESTAURACION.CONTRATO IS NOT NULL
                        and cxcausabaja is null
						AND (cxfechaini <= '1/7/2020' )  " & Cadena1 & "
                        GROUP BY  PRIVAVIA.DBO.RESTAURACION.IDTRABAJADOR, PRIVAVIA.DBO.RESTAURACION.CONTRATO, PRIVAVIA.DBO.RESTAURACION.IDCLIENTE, PRIVAVIA.DBO.RESTAURACION.IDSUBCLIENTE, 
                         PRIVAVIA.DBO.RESTAURACION.EMPRESA, PRIVAVIA.DBO.RESTAURACION.CENTRO, PRIVAVIA.DBO.RESTAURACION.LINEA, 
                         PRIVAVIA.DBO.RESTAURACION.CONTRASERV,cxfechaini,cxfechafinreal,cxhorasdia
						 HAVING count(*) >= '22'", ConexionSYDANIA)
            ' This labor filter differs from the main query: '800', '803' and '804' need more than
            ' one room, '814' needs at least one, and '600' to below '800' need none. Cadena1
            ' confines the count to the chosen month.
            query.Parameters.AddWithValue("@cli", Cli)
            query.Parameters.AddWithValue("@cli2", CLI2)
            Dim adap = New SqlClient.SqlDataAdapter(query)
            Dim dt = New DataTable
            Try
                adap.Fill(dt)
            Catch ex As Exception
                MsgBox("ERROR AL EJECUTAR LA CONSULTA PARA BUSCAR A LOS QUE LE CORRESPONDE DIA 31" & vbCrLf & ex.Message)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            ' Day-first text: MES "7" gives 31/7/ followed by ANNO.
            Dim fecha31 = "31/" & MES & "/" & ANNO
            Dim filas As Integer
            filas = dt.Rows.Count - 1
            ' Each qualifying group receives one presence on the 31st with concept and sprasociado
            ' '1931' and the assignment's cxhorasdia as its quantity. A failed insert stops the
            ' run and keeps the presences already written.
            For filasresto = 0 To filas
                Dim query2 = New SqlClient.SqlCommand("insert into [servpresencias] ([sprempresa],[sprcentroservcontra],[sprservcontra],[sprlinea],[sprcentrocontrato],[sprcontrato],[sprfecha],[sprconcepto],[sprtipo],[sprtrabajador]
                    ,[sprcantidad] ,[sprpunteada],[sprtraspasada],[sprfacturada],[sprlineattc],[sprasociado])
                    values ('" & Trim(Convert.ToString(dt.Rows(filasresto).Item("empresa"))) & "','" & Trim(Convert.ToString(dt.Rows(filasresto).Item("CENTRO"))) & "','" & Trim(Convert.ToString(dt.Rows(filasresto).Item("CONTRASERV"))) & "','" & Trim(Convert.ToString(dt.Rows(filasresto).Item("LINEA"))) & "',
                    '" & Trim(Convert.ToString(dt.Rows(filasresto).Item("CENTRO"))) & "','" & Trim(Convert.ToString(dt.Rows(filasresto).Item("CONTRATO"))) & "','" & fecha31 & "','1931',
                    'P','" & Trim(Convert.ToString(dt.Rows(filasresto).Item("IDTRABAJADOR"))) & "',@param1,'S','N','N','0','1931')", ConexionSYDANIA)
                Dim adap3 = New SqlClient.SqlDataAdapter(query2)
                Dim dt3 = New DataTable

                'Parsear de C a S este valor
                Dim X As String
                ' The same Decimal-to-text-to-Decimal round trip as in the main loop, applied to
                ' cxhorasdia.
                X = Trim(Convert.ToDecimal(dt.Rows(filasresto).Item("cxhorasdia")))
                Dim decimalvalor As Decimal
                decimalvalor = Trim(X)
                query2.Parameters.AddWithValue("@param1", decimalvalor)
                Try
                    adap3.Fill(dt3)
                    Application.DoEvents()
                Catch ex As Exception


                    MsgBox("No se ha podido añadir las presencias del dia 31 " & Label9.Text & vbCrLf & ex.Message)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
            Next
        End If
        ' Company and centre codes are derived again from their combos before the grids reload;
        ' text that matches no case leaves the previous code in place.
        Select Case ComboBox3emp.Text
            Case "OUTSOURCING"
                valorEmpresptti = "3"
            Case "EVVOMEX"
                valorEmpresptti = "5"
            Case "GALVONOR"
                valorEmpresptti = "6"
            Case "HORECA"
                valorEmpresptti = "9"
        End Select
        Select Case ComboBox2del.Text
            Case "Madrid"
                valorCentrptt = "1"
            Case "Malaga"
                valorCentrptt = "2"
            Case "Sevilla"
                valorCentrptt = "3"
            Case "Barcelona"
                valorCentrptt = "8"
            Case "Valencia"
                valorCentrptt = "46"
            Case "Bilbao"
                valorCentrptt = "48"
        End Select
        ' The filters are rebuilt from scratch for the reload queries. Unlike the first pass,
        ' CadenaSIN starts with its own YEAR test before the month test is appended.
        Cadena1 = ""
        CadenaSP = ""
        CadenaSIN = ""

        CadenaCliPTTI = ""
        If Cadena1 = "" Then
            Cadena1 = " AND YEAR(fechainicio) = '" & CInt(ComboBox5ano.Text) & "' "
        Else
            Cadena1 = Cadena1 & " AND YEAR(fechainicio) = '" & CInt(ComboBox5ano.Text) & "'"
        End If

        If CadenaSP = "" Then
            CadenaSP = " AND YEAR([sprfecha]) = '" & CInt(ComboBox5ano.Text) & "' "
        Else
            CadenaSP = CadenaSP & " AND YEAR([sprfecha]) = '" & CInt(ComboBox5ano.Text) & "'"
        End If

        CadenaSIN = " AND YEAR([r.fechainicio]) = '" & CInt(ComboBox5ano.Text) & "' "
        ' Same month mapping as above. This Select has no Case Else, but the earlier Select
        ' already stopped the run for text that names no month.
        Select Case ComboBox7mes.Text
            Case "ENERO"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '1'"
                    MES = "1"
                Else 'Then
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio) = '1'"
                    MES = "1"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(sprfecha) = '1'"
                Else 'Then
                    CadenaSP = CadenaSP & " AND MONTH(sprfecha) = '1'"
                End If
                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '1'"
            Case "FEBRERO"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '2'"
                    MES = "2"
                Else 'Then
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio) = '2'"
                    MES = "2"

                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(sprfecha) = '2'"
                Else 'Then
                    CadenaSP = CadenaSP & " AND MONTH(sprfecha) = '2'"
                End If
                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '2'"
            Case "MARZO"
                MES = "3"

                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '3'"
                Else 'Then
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio) = '3'"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(sprfecha) = '3'"
                Else 'Then
                    CadenaSP = CadenaSP & " AND MONTH(sprfecha) = '3'"
                End If
                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '3'"
            Case "ABRIL"
                MES = "4"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '4'"
                Else 'Then
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio) = '4'"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(sprfecha) = '4'"
                Else 'Then
                    CadenaSP = CadenaSP & " AND MONTH(sprfecha) = '4'"
                End If
                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '4'"
            Case "MAYO"
                MES = "5"

                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '5'"
                Else 'Then
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio) = '5'"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(sprfecha) = '5'"
                Else 'Then
                    CadenaSP = CadenaSP & " AND MONTH(sprfecha) = '5'"
                End If
                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '5'"
            Case "JUNIO"
                MES = "6"

                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '6'"
                Else 'Then
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio) = '6'"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(sprfecha) = '6'"
                Else 'Then
                    CadenaSP = CadenaSP & " AND MONTH(sprfecha) = '6'"
                End If
                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '6'"
            Case "JULIO"
                MES = "7"

                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '7'"
                Else 'Then
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio) = '7'"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(sprfecha) = '7'"
                Else 'Then
                    CadenaSP = CadenaSP & " AND MONTH(sprfecha) = '7'"
                End If
                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '7'"
            Case "AGOSTO"
                MES = "8"

                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '8'"
                Else 'Then
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio) = '8'"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(sprfecha) = '8'"
                Else 'Then
                    CadenaSP = CadenaSP & " AND MONTH(sprfecha) = '8'"
                End If
                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '8'"
            Case "SEPTIEMBRE"
                MES = "9"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '9'"
                Else 'Then
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio) = '9'"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(sprfecha) = '9'"
                Else 'Then
                    CadenaSP = CadenaSP & " AND MONTH(sprfecha) = '9'"
                End If
                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '9'"
            Case "OCTUBRE"
                MES = "10"

                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '10'"
                Else 'Then
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio) = '10'"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(sprfecha) = '10'"
                Else 'Then
                    CadenaSP = CadenaSP & " AND MONTH(sprfecha) = '10'"
                End If
                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '10'"
            Case "NOVIEMBRE"
                MES = "11"

                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '11'"
                Else 'Then
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio) = '11'"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(sprfecha) = '11'"
                Else 'Then
                    CadenaSP = CadenaSP & " AND MONTH(sprfecha) = '11'"
                End If
                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '11'"
            Case "DICIEMBRE"
                MES = "12"

                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio) = '12'"
                Else 'Then
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio) = '12'"
                End If
                If CadenaSP = "" Then
                    CadenaSP = " AND MONTH(sprfecha) = '12'"
                Else 'Then
                    CadenaSP = CadenaSP & " AND MONTH(sprfecha) = '12'"
                End If
                CadenaSIN = CadenaSIN & " AND MONTH(r.fechainicio) = '12'"
        End Select
        ' CadenaCliPTTI stays empty in both branches, and the queries below do not use it.
        If valorEmpresptti = "1" Then
            CadenaCliPTTI = ""
        Else

        End If
        'CLIENTES POR FECHA CONTRATO
        Dim comandoCLI As SqlClient.SqlCommand
        ' Available clients: one row per client and subclient with its count of floor rows in the
        ' month (PresenciasSG), plus client and client-centre names from the no3 database. Here
        ' rates must have no utffinal, and clients with a CLIENTESCERRADOS row for MES and the
        ' year are excluded. Three subqueries count existing presences: all concepts except '12'
        ' and '1931', concept '1931' alone, and concept '12' alone. Concepts '13' and '213'
        ' therefore fall into the first count.
        comandoCLI = New SqlClient.SqlCommand(" SELECT    distinct     can.IDCLIENTE, can.clnombre, can.IDSUBCLIENTE, 
        can.cclnombre, can.presenciasSG,(select count(*) as Pre         
FROM          (select distinct servpresencias.* from  servpresencias left JOIN
                         PRIVAVIA.DBO.restauracion ON servpresencias.sprservcontra = PRIVAVIA.DBO.restauracion.CONTRASERV
						 and PRIVAVIA.DBO.restauracion.CONTRATO = sprcontrato
						 and PRIVAVIA.DBO.restauracion.LINEA = sprlinea and sprcentroservcontra = PRIVAVIA.DBO.restauracion.CENTRO        
      
WHERE        (servpresencias.sprempresa = can.empresa) AND (servpresencias.sprcentroservcontra = can.CENTRO) AND    
sprempresa = '" & valorEmpresptti & "' AND (PRIVAVIA.DBO.RESTAURACION.CENTRO = '" & valorCentrptt & "') AND (sprcentroservcontra = can.centro)          and PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = can.idcliente     
and PRIVAVIA.DBO.RESTAURACION.IDsubCLIENTE = can.idsubcliente      
 and (sprconcepto <> '12' and sprconcepto <> '1931') " & CadenaSP & ") as PresenciasSYDANIA ) as PreSYDANIA ,(SELECT   count(*) as pretti
FROM          (select distinct servpresencias.* from  servpresencias left JOIN
                         PRIVAVIA.DBO.restauracion ON servpresencias.sprservcontra = PRIVAVIA.DBO.restauracion.CONTRASERV
						 and sprcentroservcontra = PRIVAVIA.DBO.restauracion.CENTRO
						 where  PRIVAVIA.DBO.restauracion.empresa='" & valorEmpresptti & "' AND (PRIVAVIA.DBO.RESTAURACION.CENTRO = '" & valorCentrptt & "')
                         and PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = can.idcliente     
						and PRIVAVIA.DBO.RESTAURACION.IDsubCLIENTE = can.idsubcliente
						 and (sprconcepto = '1931' )" & CadenaSP & ") as dt ) as Pre31 , (SELECT   count(*) as pretti
FROM          (select distinct servpresencias.* from  servpresencias left JOIN
                         PRIVAVIA.DBO.restauracion ON servpresencias.sprservcontra = PRIVAVIA.DBO.restauracion.CONTRASERV
						 and sprcentroservcontra = PRIVAVIA.DBO.restauracion.CENTRO
						 where  PRIVAVIA.DBO.restauracion.empresa='" & valorEmpresptti & "' AND (PRIVAVIA.DBO.RESTAURACION.CENTRO = '" & valorCentrptt & "') and 
						 PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = can.idcliente     
						and PRIVAVIA.DBO.RESTAURACION.IDsubCLIENTE = can.idsubcliente
						 and (sprconcepto = '12' )" & CadenaSP & ") as dt) as PreFES



        FROM  (select 
        PRIVAVIA.DBO.RESTAURACION.IDCLIENTE, clnombre, PRIVAVIA.DBO.RESTAURACION.IDSUBCLIENTE, 
        cclnombre, COUNT(*) AS PresenciasSG , PRIVAVIA.DBO.RESTAURACION.empresa,PRIVAVIA.DBO.RESTAURACION.CENTRO,
        PRIVAVIA.DBO.RESTAURACION.CONTRASERV
        FROM  PRIVAVIA.DBO.RESTAURACION INNER JOIN
                         PRIVAVIA.DBO.PISOS ON RESTAURACION.ID = PISOS.IDPETICION 
						 INNER JOIN
        ucentr ON PRIVAVIA.DBO.RESTAURACION.EMPRESA = ucentr.utempresa AND PRIVAVIA.DBO.RESTAURACION.CENTRO = ucentr.utcentro AND PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = ucentr.utcliente AND 
        PRIVAVIA.DBO.RESTAURACION.IDSUBCLIENTE = ucentr.utcencli AND PRIVAVIA.DBO.PISOS.IDLABOR = ucentr.utunitario  inner join no3" & ModoSG & ".dbo.clientes on IDCLIENTE = clcodigo and clcentro = centro and clempresa = EMPRESA     
        inner join no3" & ModoSG & ".dbo.cencli on IDCLIENTE = cclcodigo and cclcentro = centro and cclempresa = EMPRESA   and cclcentrocliente = IDSUBCLIENTE
        WHERE   ((PRIVAVIA.DBO.PISOS.IDLABOR >= '600' AND PRIVAVIA.DBO.PISOS.IDLABOR < '800') OR ((PRIVAVIA.DBO.PISOS.IDLABOR = '804' or PRIVAVIA.DBO.PISOS.IDLABOR = '800' or PRIVAVIA.DBO.PISOS.IDLABOR = '814') AND PRIVAVIA.DBO.PISOS.HABITACIONES >= '1')) 
                         and PRIVAVIA.DBO.PISOS.conciliado = 'S' and [utffinal] is null --and  IDCATEGORIA = utcategoria
        and PRIVAVIA.DBO.RESTAURACION.EMPRESA = '" & valorEmpresptti & "' AND (PRIVAVIA.DBO.RESTAURACION.CENTRO = '" & valorCentrptt & "')" & Cadena1 & "
         and not EXISTS (select * from PRIVAVIA.DBO.CLIENTESCERRADOS where CCEMPRESA = '" & valorEmpresptti & "' and CCCENTRO = '" & valorCentrptt & "' 
         and PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = CCIDCLIENTE and
        CCIDSUBCLIENTE = PRIVAVIA.DBO.RESTAURACION.IDSUBCLIENTE and ccmes = '" & MES & "' and ccyear = '" & CInt(ComboBox5ano.Text) & "')
        GROUP BY PRIVAVIA.DBO.RESTAURACION.IDCLIENTE, clnombre, PRIVAVIA.DBO.RESTAURACION.IDSUBCLIENTE, 
        cclnombre, PRIVAVIA.DBO.RESTAURACION.empresa,PRIVAVIA.DBO.RESTAURACION.CENTRO,PRIVAVIA.DBO.RESTAURACION.CONTRASERV
        --,[utfinicio] 
        --having  [utfinicio] >= MAX([utfinicio])
        ) as can
        order by can.clnombre ", ConexionSYDANIA)

        Dim adapCLI = New SqlClient.SqlDataAdapter(comandoCLI)
        Dim dtCLI = New DataTable
        comandoCLI.CommandTimeout = 1000
        Try
            adapCLI.Fill(dtCLI)
            ' Columns are cleared before rebinding so the fixed indexes below start from this
            ' query's columns. celda is then inserted at index 0, which shifts the eight data
            ' columns to 1 through 8: IDCLIENTE at 1, presenciasSG at 5, PreSYDANIA at 6, Pre31 at
            ' 7 and PreFES at 8.
            DataGridView1sinbl.Columns.Clear()
            DataGridView1sinbl.DataSource = dtCLI
            DataGridView1sinbl.Columns.Insert(0, celda)
            DataGridView1sinbl.Columns(1).HeaderText = "IDC"
            DataGridView1sinbl.Columns(1).Width = 40
            DataGridView1sinbl.Columns(2).HeaderText = "Cliente"
            DataGridView1sinbl.Columns(2).Width = 230
            DataGridView1sinbl.Columns(3).HeaderText = "IDS"
            DataGridView1sinbl.Columns(3).Width = 35
            DataGridView1sinbl.Columns(4).HeaderText = "Subcliente"
            DataGridView1sinbl.Columns(4).Width = 170
            DataGridView1sinbl.Columns(5).HeaderText = "PSG"
            DataGridView1sinbl.Columns(5).Width = 60
            DataGridView1sinbl.Columns(6).HeaderText = "PTTI"
            DataGridView1sinbl.Columns(6).Width = 60
            DataGridView1sinbl.Columns(7).HeaderText = "P31"
            DataGridView1sinbl.Columns(7).Width = 50
            DataGridView1sinbl.Columns(8).HeaderText = "PFES"
            DataGridView1sinbl.Columns(8).Width = 50
            Dim contar As Integer
            ' Header colouring covers the inserted column and all eight data columns.
            For contar = 0 To 8
                DataGridView1sinbl.Columns(contar).HeaderCell.Style.BackColor = Color.Orange
            Next
        Catch ex As Exception
            ' On failure the filters are cleared and the run stops. The presences and closure row
            ' written above stay, and the blocked grid is not refreshed.
            MsgBox("No se ha podido obtener los clientes disponibles", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Cadena1 = ""
            CadenaSP = ""
            Exit Sub
        End Try
        ' The blocked grid's bound table is emptied before the new query runs, which empties the
        ' grid bound to it as well.
        dtLimpia = DataGridView4Bloq.DataSource
        'Limpiamos el datagrid
        If Not dtLimpia Is Nothing Then
            dtLimpia.Rows.Clear()
        End If

        'CLIENTES POR FECHA CONTRATO BLOQUEADOS
        Dim comandofb As SqlClient.SqlCommand
        ' Blocked clients: the same columns and counts as the available list, limited to clients
        ' with a CLIENTESCERRADOS row for MES and the year, plus ccid. CLIENTESCERRADOS is also
        ' inner-joined and ccid is grouped, so each closure row for a client gives its own output
        ' row.
        comandofb = New SqlClient.SqlCommand(" SELECT    distinct     can.IDCLIENTE, can.clnombre, can.IDSUBCLIENTE, 
        can.cclnombre, can.presenciasSG,(select count(*) as Pre         
FROM          (select distinct servpresencias.* from  servpresencias left JOIN
                         PRIVAVIA.DBO.restauracion ON servpresencias.sprservcontra = PRIVAVIA.DBO.restauracion.CONTRASERV
						 and PRIVAVIA.DBO.restauracion.CONTRATO = sprcontrato
						 and PRIVAVIA.DBO.restauracion.LINEA = sprlinea and sprcentroservcontra = PRIVAVIA.DBO.restauracion.CENTRO        
      
WHERE        (servpresencias.sprempresa = can.empresa) AND (servpresencias.sprcentroservcontra = can.CENTRO) AND    
sprempresa = '" & valorEmpresptti & "' AND (PRIVAVIA.DBO.RESTAURACION.CENTRO = '" & valorCentrptt & "') AND (sprcentroservcontra = can.centro)          and PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = can.idcliente     
and PRIVAVIA.DBO.RESTAURACION.IDsubCLIENTE = can.idsubcliente      
 and (sprconcepto <> '12' and sprconcepto <> '1931') " & CadenaSP & ") as PresenciasSYDANIA ) as PreSYDANIA ,(SELECT   count(*) as pretti
FROM          (select distinct servpresencias.* from  servpresencias left JOIN
                         PRIVAVIA.DBO.restauracion ON servpresencias.sprservcontra = PRIVAVIA.DBO.restauracion.CONTRASERV
						 and sprcentroservcontra = PRIVAVIA.DBO.restauracion.CENTRO
						 where  PRIVAVIA.DBO.restauracion.empresa='" & valorEmpresptti & "' AND (PRIVAVIA.DBO.RESTAURACION.CENTRO = '" & valorCentrptt & "')
                         and PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = can.idcliente     
						and PRIVAVIA.DBO.RESTAURACION.IDsubCLIENTE = can.idsubcliente
						 and (sprconcepto = '1931' )" & CadenaSP & ") as dt ) as Pre31 , (SELECT   count(*) as pretti
FROM          (select distinct servpresencias.* from  servpresencias left JOIN
                         PRIVAVIA.DBO.restauracion ON servpresencias.sprservcontra = PRIVAVIA.DBO.restauracion.CONTRASERV
						 and sprcentroservcontra = PRIVAVIA.DBO.restauracion.CENTRO
						 where  PRIVAVIA.DBO.restauracion.empresa='" & valorEmpresptti & "' AND (PRIVAVIA.DBO.RESTAURACION.CENTRO = '" & valorCentrptt & "') and 
						 PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = can.idcliente     
						and PRIVAVIA.DBO.RESTAURACION.IDsubCLIENTE = can.idsubcliente
						 and (sprconcepto = '12' )" & CadenaSP & ") as dt) as PreFES,ccid



        FROM  (select 
        PRIVAVIA.DBO.RESTAURACION.IDCLIENTE, clnombre, PRIVAVIA.DBO.RESTAURACION.IDSUBCLIENTE, 
        cclnombre, COUNT(*) AS PresenciasSG , PRIVAVIA.DBO.RESTAURACION.empresa,PRIVAVIA.DBO.RESTAURACION.CENTRO,
        PRIVAVIA.DBO.RESTAURACION.CONTRASERV,ccid
        FROM  PRIVAVIA.DBO.RESTAURACION INNER JOIN
                         PRIVAVIA.DBO.PISOS ON RESTAURACION.ID = PISOS.IDPETICION 
						 INNER JOIN
        ucentr ON PRIVAVIA.DBO.RESTAURACION.EMPRESA = ucentr.utempresa AND PRIVAVIA.DBO.RESTAURACION.CENTRO = ucentr.utcentro AND PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = ucentr.utcliente AND 
        PRIVAVIA.DBO.RESTAURACION.IDSUBCLIENTE = ucentr.utcencli AND PRIVAVIA.DBO.PISOS.IDLABOR = ucentr.utunitario  inner join no3" & ModoSG & ".dbo.clientes on IDCLIENTE = clcodigo and clcentro = centro and clempresa = EMPRESA     
        inner join no3" & ModoSG & ".dbo.cencli on IDCLIENTE = cclcodigo and cclcentro = centro and cclempresa = EMPRESA   and cclcentrocliente = IDSUBCLIENTE
                         inner join PRIVAVIA.DBO.CLIENTESCERRADOS on CCEMPRESA = '" & valorEmpresptti & "' and CCCENTRO = '" & valorCentrptt & "' and IDCLIENTE = CCIDCLIENTE and
        CCIDSUBCLIENTE = IDSUBCLIENTE and ccmes = '" & MES & "' and ccyear = '" & CInt(ComboBox5ano.Text) & "'
        WHERE   ((PRIVAVIA.DBO.PISOS.IDLABOR >= '600' AND PRIVAVIA.DBO.PISOS.IDLABOR < '800') OR ((PRIVAVIA.DBO.PISOS.IDLABOR = '804' or PRIVAVIA.DBO.PISOS.IDLABOR = '800' or PRIVAVIA.DBO.PISOS.IDLABOR = '814') AND PRIVAVIA.DBO.PISOS.HABITACIONES >= '1')) 
                         and PRIVAVIA.DBO.PISOS.conciliado = 'S' and [utffinal] is null 
        and PRIVAVIA.DBO.RESTAURACION.EMPRESA = '" & valorEmpresptti & "' AND (PRIVAVIA.DBO.RESTAURACION.CENTRO = '" & valorCentrptt & "')" & Cadena1 & "
         and EXISTS (select * from PRIVAVIA.DBO.CLIENTESCERRADOS where CCEMPRESA = '" & valorEmpresptti & "' and CCCENTRO = '" & valorCentrptt & "' 
         and PRIVAVIA.DBO.RESTAURACION.IDCLIENTE = CCIDCLIENTE and
        CCIDSUBCLIENTE = PRIVAVIA.DBO.RESTAURACION.IDSUBCLIENTE and ccmes = '" & MES & "' and ccyear = '" & CInt(ComboBox5ano.Text) & "')
        GROUP BY PRIVAVIA.DBO.RESTAURACION.IDCLIENTE, clnombre, PRIVAVIA.DBO.RESTAURACION.IDSUBCLIENTE, 
        cclnombre, PRIVAVIA.DBO.RESTAURACION.empresa,PRIVAVIA.DBO.RESTAURACION.CENTRO,PRIVAVIA.DBO.RESTAURACION.CONTRASERV,ccid) as can
        order by can.clnombre ", ConexionSYDANIA)

        Dim adapfb = New SqlClient.SqlDataAdapter(comandofb)
        Dim dtfb = New DataTable
        comandofb.CommandTimeout = 1000
        Try
            adapfb.Fill(dtfb)
            DataGridView4Bloq.Columns.Clear()
            DataGridView4Bloq.DataSource = dtfb
            ' celdafb goes in at index 0, which puts ccid at 9, after the eight visible data
            ' columns.
            DataGridView4Bloq.Columns.Insert(0, celdafb)
            DataGridView4Bloq.Columns(1).HeaderText = "IDC"
            DataGridView4Bloq.Columns(1).Width = 40
            DataGridView4Bloq.Columns(2).HeaderText = "Cliente"
            DataGridView4Bloq.Columns(2).Width = 230
            DataGridView4Bloq.Columns(3).HeaderText = "IDS"
            DataGridView4Bloq.Columns(3).Width = 35
            DataGridView4Bloq.Columns(4).HeaderText = "Subcliente"
            DataGridView4Bloq.Columns(4).Width = 170
            DataGridView4Bloq.Columns(5).HeaderText = "PSG"
            DataGridView4Bloq.Columns(5).Width = 60
            DataGridView4Bloq.Columns(6).HeaderText = "PTTI"
            DataGridView4Bloq.Columns(6).Width = 60
            DataGridView4Bloq.Columns(7).HeaderText = "P31"
            DataGridView4Bloq.Columns(7).Width = 50
            DataGridView4Bloq.Columns(8).HeaderText = "PFES"
            DataGridView4Bloq.Columns(8).Width = 50
            ' ccid stays in the row data but is hidden; the header loop stops at 8 and leaves its
            ' header uncoloured.
            DataGridView4Bloq.Columns(9).Visible = False
            Dim contar As Integer
            For contar = 0 To 8
                DataGridView4Bloq.Columns(contar).HeaderCell.Style.BackColor = Color.Orange
            Next
        Catch ex As Exception
            MsgBox("No se ha podido obtener los clientes bloqueados" & vbCrLf & ex.Message, MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Cadena1 = ""
            CadenaSP = ""
            Exit Sub
        End Try
        ' Reached only when both reloads succeed. Cadena1 is cleared afterwards, while MES stays
        ' set; PictureBox2_Click reads it when it records billed clients.
        MsgBox("Precencias creadas con exito")
        Cadena1 = ""
        Me.Cursor = Cursors.Default
        Finally
            PictureBox3PREP.Enabled = True
        End Try
    End Sub
End Class
