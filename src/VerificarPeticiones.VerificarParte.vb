' Recalculates, confirms, flags and cancels the work-shift records (Restauracion rows) shown in
' the verification grid, all from one CellClick handler. The clicked row's cells are first copied
' into shared AsignacionVariables fields and form-level variables, and the column clicked then
' picks one of three actions. The hours action computes worked hours and night-hour bands from the
' entry and exit times, using the client's TIPONOC read from NOCTURNIDADES, and toggles
' CONTROLPARTE between 0 and 2. The modify action flips PARTEPENDIENTE according to PARTEOK. The
' delete action cancels the record and logs the cancellation in MODIFPETICIONES. A CONTROLPARTE of
' 3 blocks every action.
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Partial Public Class VerificarPeticiones
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every action depends on the row's values being loaded first, so the shared variables are
    ''' filled before any column test. Each action also reads CONTROLPARTE, Cli or ResID from
    ''' AsignacionVariables rather than from the grid.
    ''' </summary>
    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1VPADM.CellClick
        ' Cleared up front so that a failed read further down cannot leave the previous row's
        ' control state in place.
        AsignacionVariables.CONTROLPARTE = ""
        ' Column offset for the row layout. It stays 0 for the normal layout and becomes 3 when
        ' the first cell does not hold a client value in range, which shifts every relative column
        ' index below.
        Dim sumadatoc As Integer = 0

        ' A click on a column header gives RowIndex -1, which skips all the work and only resets
        ' the cursor at the end.
        If e.RowIndex = -1 Then
        Else

            Try
                ' The first cell is compared against the bounds "0" and "99999990". A value
                ' outside them means the row's data starts three columns later, so for example the
                ' entry time is then read from column 12 instead of 9.
                If Not (DataGridView1VPADM.CurrentRow.Cells(0 + sumadatoc).Value > "0" And DataGridView1VPADM.CurrentRow.Cells(0 + sumadatoc).Value < "99999990") Then
                    sumadatoc = sumadatoc + 3
                End If

                ' Columns 20 and 23 to 28 are read at fixed positions whatever the offset, while
                ' the remaining fields move with sumadatoc.
                AsignacionVariables.ResID = Convert.ToString(DataGridView1VPADM.CurrentRow.Cells(23).Value)
                HENT = Trim(Convert.ToString(DataGridView1VPADM.CurrentRow.Cells(9 + sumadatoc).Value))
                HSAL = Trim(Convert.ToString(DataGridView1VPADM.CurrentRow.Cells(10 + sumadatoc).Value))
                ' Convert.ToDecimal throws on a value it cannot convert, and that sends the click
                ' to the Catch below.
                HORAS = Trim(Convert.ToDecimal(DataGridView1VPADM.CurrentRow.Cells(11 + sumadatoc).Value))
                OBSERVAPARTE = Convert.ToString(DataGridView1VPADM.CurrentRow.Cells(21 + sumadatoc).Value)
                ' Control state of the record: 0 is unchecked, 2 is confirmed by the hours action,
                ' and 3 is locked against all three actions.
                AsignacionVariables.CONTROLPARTE = Convert.ToString(DataGridView1VPADM.CurrentRow.Cells(26).Value)
                AsignacionVariables.Cli = Convert.ToString(DataGridView1VPADM.CurrentRow.Cells(0 + sumadatoc).Value)
                AsignacionVariables.valorEmpresa = Convert.ToString(DataGridView1VPADM.CurrentRow.Cells(27).Value)
                AsignacionVariables.valorCentro = Convert.ToString(DataGridView1VPADM.CurrentRow.Cells(28).Value)
                AsignacionVariables.ResTrabajador = Convert.ToString(DataGridView1VPADM.CurrentRow.Cells(3 + sumadatoc).Value)
                AsignacionVariables.CATE = Convert.ToString(DataGridView1VPADM.CurrentRow.Cells(6 + sumadatoc).Value)
                AsignacionVariables.parteOK = Convert.ToString(DataGridView1VPADM.CurrentRow.Cells(24).Value)
                AsignacionVariables.VarProyecto = Convert.ToString(DataGridView1VPADM.CurrentRow.Cells(20).Value)
                parteOK2 = Convert.ToString(DataGridView1VPADM.CurrentRow.Cells(25).Value)


            Catch ex As Exception
                ' The handler stops on any read failure, so no action runs with variables left
                ' over from another row.
                MsgBox("Error al asignar variables", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End Try


            ''-------------- HORAS TRABAJADAS -----------
            If e.ColumnIndex = 12 + sumadatoc Or e.ColumnIndex = 0 Then
                ' Inside this block, HORAS is this local Decimal and is recomputed from the entry
                ' and exit times. The value read from the grid above does not take part.
                Dim HORAS As Decimal
                ' The Using block disposes the connection on every Exit Sub inside it, including
                ' the early exits for a missing night-hours setting.
                Using connection As New SqlConnection(CadenaConexionPrivavia)
                connection.Open()
                If connection.State = ConnectionState.Open Then
                    Cursor = Cursors.WaitCursor
                Else
                    MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub
                End If

                ''----------Tipo nocturnidad cliente
                Try
                    ' The night-hours type is looked up per client, company and centre. Only the
                    ' first matching row is used.
                    Dim zz As New SqlCommand("SELECT IDCLIENTE, TIPO FROM NOCTURNIDADES WHERE IDCLIENTE = @cli AND EMPRESA = @empresa AND CENTRO = @centro", connection)
                    zz.Parameters.AddWithValue("@cli", AsignacionVariables.Cli)
                    zz.Parameters.AddWithValue("@empresa", AsignacionVariables.valorEmpresa)
                    zz.Parameters.AddWithValue("@centro", AsignacionVariables.valorCentro)
                    Dim dt As New DataTable
                    Dim ad As New SqlDataAdapter(zz)
                    ad.Fill(dt)

                    Try
                        ' An empty result makes Rows(0) throw, so a client with no NOCTURNIDADES
                        ' row stops the action before anything is written.
                        AsignacionVariables.TIPONOC = Convert.ToString(dt.Rows(0)("TIPO"))
                    Catch ex As Exception
                        MsgBox("No se ha definido la nocturnidad de este cliente", MsgBoxStyle.Critical)
                        Cursor = Cursors.Default
                        Exit Sub
                    End Try


                Catch ex As Exception

                    MsgBox("Error al buscar la nocturnidad de este cliente", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try
                End Using


                Dim NOC2 As Decimal = Nothing
                Dim NOC3 As Decimal = Nothing

                Dim goEnt As String
                Dim goSal As String
                Dim goEnttotal As String

                ' The characters at positions 1 to 2 are taken as the hour and those at 4 to 5 as
                ' the minutes, so the times are expected in HH:MM form.
                goEnt = Mid(HENT, 1, 2)
                goSal = Mid(HSAL, 1, 2)
                goEnttotal = Mid(HENT, 4, 2)

                Dim gotentrada As Date = Format(HENT, "Short Time")
                Dim gotsalida As Date = Format(HSAL, "Short Time")
                ' Hours are whole minutes divided by 60, so 08:15 to 16:45 gives 510 / 60 = 8.5.
                HORAS = DateDiff(DateInterval.Minute, gotentrada, gotsalida, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) / 60

                ' A negative difference means the shift crosses midnight. For example, 22:00 to
                ' 06:00 gives -16, and adding 24 turns it into 8.
                If HORAS < 0 Then
                    HORAS = HORAS + 24
                Else

                    ' Since the difference is not negative here, this branch covers exit after
                    ' entry, and the two branches below cover exit equal to entry.
                    If gotsalida > gotentrada Then
                        HORAS = DateDiff(DateInterval.Minute, gotentrada, gotsalida, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) / 60

                    ElseIf goEnt >= "12" Then
                        ' With equal times and an entry hour of 12 or later, the shift counts as a
                        ' full day. The hours left until midnight are added to the time from 00:MM
                        ' to the exit.
                        Dim horas0 As Double = 24 - goEnt

                        If goEnttotal = "00" Then
                            ' The entry moves to midnight with the same minutes. For example,
                            ' 14:30 to 14:30 gives horas0 = 10 plus 00:30 to 14:30 = 14, for a
                            ' total of 24. Minutes other than 00, 15, 30 or 45 leave the entry
                            ' unchanged, so the result is then horas0 alone.
                            gotentrada = "00:00"
                        ElseIf goEnttotal = "15" Then
                            gotentrada = "00:15"
                        ElseIf goEnttotal = "30" Then
                            gotentrada = "00:30"
                        ElseIf goEnttotal = "45" Then
                            gotentrada = "00:45"
                        End If

                        HORAS = DateDiff(DateInterval.Minute, gotentrada, gotsalida, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) / 60 + horas0

                    Else
                        ' Equal times with an entry hour before 12 give a difference of 0, so the
                        ' shift counts as zero hours.
                        HORAS = DateDiff(DateInterval.Minute, gotsalida, gotentrada, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) / 60

                    End If

                End If


                ' The computed hours are written back into the grid's hours cell with two
                ' decimals, so the screen shows the value that is about to be saved.
                DataGridView1VPADM.CurrentRow.Cells(11 + sumadatoc).Value = Format(HORAS, "0.00")


                ''-------------- HORAS NOCTURNAS SI INTRODUCE PERSONALMENTA-----------

                Dim he As Date = Convert.ToDateTime(HENT)
                Dim hs As Date = Convert.ToDateTime(HSAL)

                Dim NOC203 As Decimal
                NOC203 = Nothing

                ''''-----------PARA TOTAL HORAS COMPRUEBE ENTRADA MAYOR 12 PARA A TOTAL SUMARLE 24---------
                If HORAS < "0" Then
                    HORAS = HORAS + 24
                End If

                ' HorasDia keeps the day's hours as formatted text in the shared variables.
                AsignacionVariables.HorasDia = Format(HORAS, "0.00")

                he = Format(HENT, "Short Time")
                hs = Format(HSAL, "Short Time")


                ' Band limits for the night hours. NOC203 covers 22:00 to midnight, and NOC3
                ' covers midnight to 06:00, or only midnight to 01:00 for client 52. NOC2 covers
                ' 01:00 to 06:00 and is set only on the client 52 path.
                Dim Noc22 As Date = "22:00"
                Dim Noc0 As Date = "00:00"
                Dim Noc6 As Date = "06:00"
                Dim Noc1 As Date = "01:00"


                ' Client 52 uses a different split of the night hours from every other client. On
                ' its path NOC203 stays 0, and NOC3 and NOC2 are filled instead.
                If AsignacionVariables.Cli <> "52" Then
                    ' A negative compare means the exit is earlier on the clock than the entry, so
                    ' the shift crosses midnight.
                    Dim compare As Double = DateDiff(DateInterval.Minute, he, hs, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) / 60
                    If compare < "0" Then


                        '''''-----------PARA NOCTURNIDAD TOTAL SI ENTRADA NO ES MAYOR DE 22 A NOCTURNIDAD TOTAL SUMARLE 2----------
                        If he <= "22:00" Then
                            ' The whole 22:00 to 24:00 band counts, so a 20:00 to 03:00 shift gets
                            ' NOC203 = 2.
                            NOC203 = 2
                        Else


                            '----------PARA NOCTURNIDAD TOTAL SI ENTRADA SUPERIOR A 22 HORAS GUARDE LAS HORAS DESDE LA ENTRADA----------
                            Dim resintotal As Double = DateDiff(DateInterval.Minute, he, Noc0, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) / 60 + 24
                            ' The hours from entry to midnight. For example, 23:00 gives -23 + 24
                            ' = 1, and 22:30 gives 1.5.
                            NOC203 = resintotal


                        End If

                        '----------PARA NOCTURNIDAD TOTAL SI SALIDA MENOR DE 06 HORAS GUARDE LAS HORAS SOLO----------
                        If hs < "06:00" Then
                            ' The part after midnight runs up to the exit, capped by the 06:00
                            ' band end. So 23:00 to 04:30 gives NOC3 = 4.5, and any exit at 06:00
                            ' or later gives 6.
                            NOC3 = DateDiff(DateInterval.Minute, Noc0, hs, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) / 60
                        Else
                            NOC3 = 6
                        End If

                    Else


                        '----------PARA NOCTURNIDAD TOTAL SI SALIDA MAYOR DE 22 HORAS RECOGE LAS HORAS SOLO----------
                        If hs <= "23:59" And hs >= "22:00" Or hs = "00:00" Then

                            ' For a same-day shift that ends late, only the time from 22:00 to the
                            ' exit counts. For example, an exit at 23:30 gives 1.5.
                            NOC203 = DateDiff(DateInterval.Minute, Noc22, hs, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) / 60

                        End If

                        '----------PARA NOCTURNIDAD TOTAL SI ENTRADA IGUAL A CERO---------

                        If he = "00:00" Then
                            ' A shift starting at midnight counts from 00:00 to the exit, capped
                            ' at 6. So 00:00 to 08:00 gives 6.
                            NOC3 = DateDiff(DateInterval.Minute, Noc0, hs, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) / 60
                            If NOC3 > 6 Then
                                NOC3 = 6
                            End If
                        End If

                        '---------SI HORA PERSONAL ENTRADA MENOR DE 6 Y DISTINTO A CERO------------

                        If he < Noc6 And he <> Noc0 Then
                            If hs <= "06:00" Then
                                ' An early-morning entry counts from the entry up to the exit or
                                ' 06:00, whichever comes first. So 03:00 to 09:00 gives 3.
                                NOC3 = DateDiff(DateInterval.Minute, he, hs, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) / 60
                            Else

                                NOC3 = DateDiff(DateInterval.Minute, he, Noc6, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) / 60
                            End If


                            If NOC3 > 6 Then
                                NOC3 = 6
                            End If

                        End If

                    End If
                Else


                    ' Client 52 path: the night hours are split into NOC3, covering 00:00 to
                    ' 01:00, and NOC2, covering 01:00 onward with a cap of 5.
                    Dim compare5 As Double = DateDiff(DateInterval.Minute, he, hs, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) / 60
                    If compare5 < "0" Then


                        ''''-----------PARA NOCTURNIDAD TOTAL COMPRUEBE SI SALIDA MAYOR DE 1
                        ''PARA A NOCTURNIDAD DE MADRUGADA SUMARLE 1----------
                        If hs >= "01:00" Then
                            ' When the exit is 01:00 or later, the whole 00:00 to 01:00 hour
                            ' counts. For example, 20:00 to 03:00 gives NOC3 = 1 and NOC2 = 2.
                            NOC3 = 1


                            Dim resin5 As Double = DateDiff(DateInterval.Minute, Noc1, hs, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) / 60
                            NOC2 = resin5

                            If NOC2 > 5 Then
                                NOC2 = 5
                            End If

                        End If

                        '----------PARA NOCTURNIDAD TOTAL SI SALIDA ES MENOR DE LA 01 HORAS GUARDE LAS HORAS SOLO----------
                        If hs < "01:00" Then
                            ' With an exit before 01:00, only the minutes after midnight count. So
                            ' an exit at 00:30 gives NOC3 = 0.5, and NOC2 stays 0.
                            NOC3 = DateDiff(DateInterval.Minute, Noc0, hs, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) / 60

                        End If

                    Else


                        ' A midnight start with an exit after 01:00 fills both bands, as in the
                        ' overnight case.
                        If he = "00:00" And hs > "01:00" Then

                            NOC3 = 1
                            Dim resin5 As Double = DateDiff(DateInterval.Minute, Noc1, hs, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) / 60
                            NOC2 = resin5

                            '' PARA QUE NOCTURNIDAD NO SEA MAYOR A 5 ''
                            If NOC2 > 5 Then
                                NOC2 = 5
                            End If
                        End If


                        '----------SI ENTRADE HASTA 6 PARA RECOGER NOC2----------'
                        If he <= "06:00" Then
                            '----------PARA NOCTURNIDAD TOTAL SI ENTRADA DESPUES DE LA 1 RECOGE LA ENTRADA----------
                            If he > Noc1 Then
                                ' An entry between 01:00 and 06:00 counts from the entry to the
                                ' exit, not just to 06:00. So 02:00 to 10:00 gives 8 before the
                                ' cap reduces it to 5.
                                NOC2 = DateDiff(DateInterval.Minute, he, hs, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) / 60
                            Else

                                '----------PARA NOCTURNIDAD TOTAL SI ENTRADA ANTES DE LA 1 RECOGE LA 1----------

                                NOC2 = DateDiff(DateInterval.Minute, Noc1, hs, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) / 60


                            End If
                            '----------SI NOC2 > DE 5 ENTONCES ES INFERIOR A 5 ES EL RESULTADO----------'
                            If NOC2 > 5 Then
                                NOC2 = 5
                            End If
                        End If
                    End If

                End If
                AsignacionVariables.HorasDia = Format(HORAS, "0.00")

                ' The client's type decides which bands are stored. Type 2 folds the 22:00 to
                ' midnight hours into NOC3. For example, NOC203 = 2 and NOC3 = 6 become NOC3 = 8
                ' and NOC203 = 0.
                If AsignacionVariables.TIPONOC = "2" Then
                    NOC3 = NOC3 + NOC203
                    NOC203 = Nothing
                End If

                'asignación clientes que no ponemos nocturnidad empleado 1
                If AsignacionVariables.TIPONOC = "3" Then
                    ' Types 3 and 5 drop only the 22:00 to midnight band. NOC2 is never cleared by
                    ' any type.
                    NOC203 = Nothing
                End If
                'asignación clientes que no ponemos nocturnidad
                If AsignacionVariables.TIPONOC = "0" Then
                    NOC203 = Nothing
                    ' Type 0 keeps neither NOC203 nor NOC3.
                    NOC3 = Nothing
                End If
                'asignación clientes que no ponemos nocturnidad empleado 2
                If AsignacionVariables.TIPONOC = "5" Then
                    NOC203 = Nothing
                End If


                If AsignacionVariables.TIPONOC = "4" Then
                    ' Type 4 keeps both bands only for the category "AYUDANTE DE RECEPCIO" and
                    ' clears them for every other category.
                    If AsignacionVariables.CATE = "AYUDANTE DE RECEPCIO" Then
                    Else
                        NOC203 = Nothing
                        NOC3 = Nothing
                    End If
                End If


                ' This second connection is opened outside a Using block. It is closed explicitly
                ' in each Select branch.
                Dim connection2 As New SqlConnection(CadenaConexionPrivavia)
                connection2.Open()

                ' An empty control state is treated as 0, so a record without one can be
                ' confirmed.
                If AsignacionVariables.CONTROLPARTE = "" Then
                    AsignacionVariables.CONTROLPARTE = "0"
                End If

                ' Clicking the hours cell toggles the record. State 0 saves the computed hours and
                ' moves to 2, state 2 zeroes the bands and returns to 0, and any other state is
                ' refused.
                Select Case AsignacionVariables.CONTROLPARTE

                    Case "0"

                        ' N1, N2 and N3 receive NOC203, NOC3 and NOC2 in that order. The statement
                        ' also stores the hours, the times and the observations, and sets the
                        ' three OK flags to 1.
                        If NOC203 = 0 And NOC3 = 0 Then
                            Dim Command2 As New SqlCommand("update Restauracion
                                    set PARTEOK='S', N1 = @param2, N2 = @param3, N3 = @param4, CONTROLPARTE = '2', N1OK = '1', N2OK = '1', N3OK = '1'
                                    ,OBSERVAPARTES = @observa, HORAENTRADA2 = @hent, HORASALIDA2 = @hsal,HORAS2 = @param1
                                    from Restauracion
                                    where id = @id", connection2)

                            Dim Adapter2 As New SqlDataAdapter(Command2)
                            Dim ds2 As New DataTable
                            Command2.Parameters.AddWithValue("@param1", HORAS)
                            Command2.Parameters.AddWithValue("@param2", NOC203)
                            Command2.Parameters.AddWithValue("@param3", NOC3)
                            Command2.Parameters.AddWithValue("@param4", NOC2)
                            Command2.Parameters.AddWithValue("@observa", OBSERVAPARTE)
                            Command2.Parameters.AddWithValue("@hent", HENT)
                            Command2.Parameters.AddWithValue("@hsal", HSAL)
                            Command2.Parameters.AddWithValue("@id", AsignacionVariables.ResID)
                            ' Fill runs the UPDATE through the adapter. No rows come back, so ds2
                            ' stays empty and only the database change matters.
                            Adapter2.Fill(ds2)

                            connection2.Close()

                        Else
                            Dim Command2 As New SqlCommand("update Restauracion
                                    set PARTEOK='S', N1 = @param2, N2 = @param3, N3 = @param4,CONTROLPARTE = '2', N1OK = '1', N2OK = '1', N3OK = '1'
                                    ,OBSERVAPARTES = @observa, HORAENTRADA2 = @hent, HORASALIDA2 = @hsal,HORAS2 = @param1
                                    from Restauracion
                                    where id = @id", connection2)

                            Dim Adapter2 As New SqlDataAdapter(Command2)
                            Dim ds2 As New DataTable
                            Command2.Parameters.AddWithValue("@param1", HORAS)
                            Command2.Parameters.AddWithValue("@param2", NOC203)
                            Command2.Parameters.AddWithValue("@param3", NOC3)
                            Command2.Parameters.AddWithValue("@param4", NOC2)
                            Command2.Parameters.AddWithValue("@observa", OBSERVAPARTE)
                            Command2.Parameters.AddWithValue("@hent", HENT)
                            Command2.Parameters.AddWithValue("@hsal", HSAL)
                            Command2.Parameters.AddWithValue("@id", AsignacionVariables.ResID)
                            Adapter2.Fill(ds2)

                            connection2.Close()

                        End If

                    ' Reverting sets PARTEOK to N and zeroes N1 to N3 whatever was computed above.
                    ' HORAS2, the times and the OK flags written on confirmation are left
                    ' untouched.
                    Case "2"

                        '--------- AUN NO SE HA PASADO POR CONTROLADOR VUELVO A PONER LAS HORAS A 0 
                        Dim Command2 As New SqlCommand("update Restauracion
                                    set PARTEOK='N', N1 = @param2, N2 = @param3, N3 = @param4, CONTROLPARTE = '0'
                                    from Restauracion
                                    where id = @id", connection2)

                        Dim Adapter2 As New SqlDataAdapter(Command2)
                        Dim ds2 As New DataTable
                        Command2.Parameters.AddWithValue("@param1", HORAS)
                        Command2.Parameters.AddWithValue("@param2", 0)
                        Command2.Parameters.AddWithValue("@param3", 0)
                        Command2.Parameters.AddWithValue("@param4", 0)
                        Command2.Parameters.AddWithValue("@id", AsignacionVariables.ResID)
                        Adapter2.Fill(ds2)

                        connection2.Close()

                    ' State 3, or any value other than 0 or 2, shows a message and stops without
                    ' writing.
                    Case Else
                        MsgBox("NO SE PUEDE MODIFICAR, YA ESTA PUNTEADO")
                        Cursor = Cursors.Default
                        connection2.Close()
                        Exit Sub
                End Select


            End If


            ''-------------- MODIFICAR -----------
            If e.ColumnIndex = 13 + sumadatoc Or e.ColumnIndex = 1 Then
                ' The modify and delete actions refuse locked records the same way. This message
                ' path does not reset the cursor.
                If AsignacionVariables.CONTROLPARTE = "3" Then
                    MsgBox("YA PUNTEADO, ES INTOCABLE", MsgBoxStyle.Critical)
                    Exit Sub
                End If
                Using connection As New SqlConnection(CadenaConexionPrivavia)
                connection.Open()
                ' Clicking the modify cell sets PARTEPENDIENTE from PARTEOK. A value of N marks
                ' the record pending, and S, a single space or empty clears it.
                Select Case AsignacionVariables.parteOK

                    Case "N"
                        Dim Command As New SqlCommand("update Restauracion
                                    set PARTEPENDIENTE = 'S'
                                    from Restauracion
                                    where id = @id", connection)
                        Command.Parameters.AddWithValue("@id", AsignacionVariables.ResID)

                        Dim Adapter As New SqlDataAdapter(Command)
                        Dim tabla As New DataTable

                        Adapter.Fill(tabla)

                    Case " "
                        Dim Command As New SqlCommand("update Restauracion
                                    set PARTEPENDIENTE ='N'
                                    from Restauracion
                                    where id = @id", connection)
                        Command.Parameters.AddWithValue("@id", AsignacionVariables.ResID)

                        Dim Adapter As New SqlDataAdapter(Command)
                        Dim tabla As New DataTable

                        Adapter.Fill(tabla)


                    Case ""
                        Dim Command As New SqlCommand("update Restauracion
                                    set PARTEPENDIENTE ='N'
                                    from Restauracion
                                    where id = @id", connection)
                        Command.Parameters.AddWithValue("@id", AsignacionVariables.ResID)

                        Dim Adapter As New SqlDataAdapter(Command)
                        Dim tabla As New DataTable

                        Adapter.Fill(tabla)

                    Case "S"
                        Dim Command As New SqlCommand("update Restauracion
                                    set PARTEPENDIENTE = 'N'
                                    from Restauracion
                                    where id = @id", connection)
                        Command.Parameters.AddWithValue("@id", AsignacionVariables.ResID)

                        Dim Adapter As New SqlDataAdapter(Command)
                        Dim tabla As New DataTable

                        Adapter.Fill(tabla)

                    ' Any other PARTEOK value writes nothing. The Using block still disposes the
                    ' connection on the early exit.
                    Case Else
                        MsgBox("Algo ha fallado, avisa a Dpto de informatica")
                        Cursor = Cursors.Default
                        Exit Sub


                End Select

                End Using

            End If
            ' The delete column is 14 + offset, or column 2. Columns 0 and 1 likewise trigger the
            ' hours and modify actions, whatever the row layout.
            If e.ColumnIndex = 14 + sumadatoc Or e.ColumnIndex = 2 Then
                If AsignacionVariables.CONTROLPARTE = "3" Then
                    MsgBox("YA PUNTEADO, ES INTOCABLE", MsgBoxStyle.Critical)
                    Exit Sub
                End If
                ''--------------- ELIMINAR ---------------
                Dim validacion As MsgBoxResult
                ' The confirmation is asked before the signature check. A Yes does not help if the
                ' worker has already signed.
                validacion = MsgBox("SE VA A ELIMINAR LA PRESENCIA DEL TRABAJADOR " & AsignacionVariables.ResTrabajador, MsgBoxStyle.YesNo, "¿ ESTA SEGURO ?")

                Using connection As New SqlConnection(CadenaConexionPrivavia)
                connection.Open()
                '' SI ESTA PETICION YA HA SIDO FIRMADA
                Dim Command0 As New SqlCommand("SELECT ID FROM RESTAURACION WHERE ID = @id AND (OKENTRADA = 'S' OR OKSALIDA = 'S')", connection)
                ' A record counts as signed when either OKENTRADA or OKSALIDA is S. One matching
                ' row is enough to refuse the deletion.
                Command0.Parameters.AddWithValue("@id", AsignacionVariables.ResID)
                Dim ds0 As New DataTable
                Dim Adapter0 As New SqlDataAdapter(Command0)
                Try
                    Adapter0.Fill(ds0)
                Catch ex As Exception
                    MsgBox("No se ha podido ver si esta verificada", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub
                End Try

                If ds0.Rows.Count > 0 Then
                    MsgBox("Esta petición que quieres eliminar ya esta firmada por el trabajador " & AsignacionVariables.ResTrabajador & " y no se puede eliminar", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Exit Sub
                End If

                ' Deletion is logical. ESTADO becomes C and the user is recorded in
                ' CONTABILIZADOPOR, while the row itself stays in Restauracion.
                If validacion = MsgBoxResult.Yes Then
                    Dim Command As New SqlCommand("UPDATE RESTAURACION
                                                SET ESTADO = 'C', CONTABILIZADOPOR = @usuario
                                                from Restauracion where id = @id", connection)
                    ' When the user name is Nothing, an empty string is stored in its place.
                    Command.Parameters.AddWithValue("@usuario", If(NOMBREACCESO, ""))
                    Command.Parameters.AddWithValue("@id", AsignacionVariables.ResID)

                    Dim Adapter As New SqlDataAdapter(Command)
                    Dim tabla As New DataTable
                    Adapter.Fill(tabla)

                    '' UNA MODIFICACION MAS
                    Dim Command2 As New SqlCommand(" SELECT ISNULL(MAX(IDMODIFICACION), 0) IDMODIFICACION FROM MODIFPETICIONES", connection)
                    Dim Adapter2 As New SqlDataAdapter(Command2)
                    Dim tabla2 As New DataTable
                    Adapter2.Fill(tabla2)

                    ' The next audit id is the current maximum plus one, e.g. 41 gives 42. An empty
                    ' MODIFPETICIONES counts as 0.
                    Dim idmod As Integer = Convert.ToString(tabla2.Rows(0)("IDMODIFICACION"))
                    Dim sum As Integer = idmod + 1


                    ' Every confirmed deletion adds one audit row, with the fixed text ELIMINAR
                    ' PRESENCIA. FECHAMOD receives Date.Now in its text form for the current
                    ' culture, built into the statement.
                    Dim Command3 As New SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, IDPETICION,USUARIO, FECHAMOD, modificacion) 
                VALUES('" & sum & "', @id, @usuario,'" & Date.Now & "', 'ELIMINAR PRESENCIA')", connection)
                    Command3.Parameters.AddWithValue("@id", AsignacionVariables.ResID)
                    Command3.Parameters.AddWithValue("@usuario", If(AsignacionVariables.NOMBREACCESO, ""))
                    Dim Adapter3 As New SqlDataAdapter(Command3)
                    Dim tabla3 As New DataTable
                    Adapter3.Fill(tabla3)

                    connection.Close()
                End If

                End Using
            End If

        End If
        ' Restores the normal cursor after any path that reaches the end, including header clicks
        ' and columns that match no action.
        Cursor = Cursors.Default
    End Sub


End Class
