' Handles shift times typed into the grid and two other grid actions. When the exit time of the
' current row is edited, four-digit HHMM entries are rewritten as HH:MM into the class fields HENT
' and HSAL, and the client's night-work TIPO is read from NOCTURNIDADES. Ordinary hours and
' night-hour bands are then computed and written back into the row, with intermediate results kept
' in AsignacionVariables. A button marks matching Restauracion rows as pending, using client
' filters appended to the class string CadenaVP1. A mouse handler sums the selected cells into a
' label.
Imports System.Data.SqlClient

Partial Public Class VerificarPeticiones
    Inherits Form

    ''' <summary>
    ''' Runs each time the current cell becomes dirty; n is a column offset added to every time
    ''' column index so the same logic serves rows whose time pair sits three columns further right.
    ''' </summary>
    Private Sub DataGridView1_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView1VPADM.CurrentCellDirtyStateChanged
        'SI TIENE NOCTURNIDADES
        Dim n As Integer = 0
        Try
            ' An empty first cell means the times are read three columns to the right.
            If DataGridView1VPADM.CurrentRow.Cells(0 + n).Value Is Nothing Then
                n = n + 3
            End If
            ' Nothing is computed while the exit cell is still DBNull.
            If DataGridView1VPADM.CurrentRow.Cells(10 + n).Value Is DBNull.Value Then
            Else
                Try
                    ' If either time at the current offset is shorter than four characters, the
                    ' next pair three columns on is tried; a missing column throws, which is
                    ' swallowed and leaves n unchanged.
                    If Len(Trim(DataGridView1VPADM.CurrentRow.Cells(9 + n).Value)) < 4 Or Len(Trim(DataGridView1VPADM.CurrentRow.Cells(10 + n).Value)) < 4 Then
                        n = n + 3

                    End If
                Catch ex As Exception

                End Try

                ' Reaching the ElseIf means both lengths are at least 4; a pair already in HH:MM
                ' form (length 5 each) falls to Exit Sub, so re-editing formatted times does not
                ' recalculate.
                If Len(Trim(DataGridView1VPADM.CurrentRow.Cells(9 + n).Value)) < 4 Or Len(Trim(DataGridView1VPADM.CurrentRow.Cells(10 + n).Value)) < 4 Then
                    MsgBox("El formato no es el correcto (HHHH)")
                    Exit Sub
                ElseIf Len(Trim(DataGridView1VPADM.CurrentRow.Cells(9 + n).Value)) = 4 Or Len(Trim(DataGridView1VPADM.CurrentRow.Cells(10 + n).Value)) = 4 Then
                    If Len(Trim(DataGridView1VPADM.CurrentRow.Cells(9 + n).Value)) = 4 Then
                        ' "0830" becomes "08:30" in HENT; when only one of the pair has four
                        ' characters, the other of HENT/HSAL keeps the value set by an earlier
                        ' call.
                        HENT = Mid(Trim(Convert.ToString(DataGridView1VPADM.CurrentRow.Cells(9 + n).Value)), 1, 2) + ":" + Mid(Trim(Convert.ToString(DataGridView1VPADM.CurrentRow.Cells(9 + n).Value)), 3, 2)

                        DataGridView1VPADM.CurrentRow.Cells(9 + n).Value = HENT
                    End If
                    If Len(Trim(DataGridView1VPADM.CurrentRow.Cells(10 + n).Value)) = 4 Then
                        HSAL = Mid(Trim(Convert.ToString(DataGridView1VPADM.CurrentRow.Cells(10 + n).Value)), 1, 2) + ":" + Mid(Trim(Convert.ToString(DataGridView1VPADM.CurrentRow.Cells(10 + n).Value)), 3, 2)

                        DataGridView1VPADM.CurrentRow.Cells(10 + n).Value = HSAL
                    End If
                Else
                    Exit Sub
                End If

                Try
                    Dim cn As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
                    cn.Open()

                    If cn.State = ConnectionState.Open Then
                        Me.Cursor = Cursors.WaitCursor
                    Else
                        MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If

                    '----> cogemos las nocturnidades (TIPO) del cliente
                    Dim DMNT As New SqlCommand("SELECT IDCLIENTE, TIPO FROM NOCTURNIDADES WHERE IDCLIENTE = @IDCLIENTE AND EMPRESA = @EMPRESA AND CENTRO = @CENTRO", cn)
                    ' If(x, "") turns a Nothing field into an empty string before it is sent as a
                    ' parameter.
                    DMNT.Parameters.AddWithValue("@IDCLIENTE", If(AsignacionVariables.Cli, ""))
                    DMNT.Parameters.AddWithValue("@EMPRESA", If(AsignacionVariables.valorEmpresa, ""))
                    DMNT.Parameters.AddWithValue("@CENTRO", If(AsignacionVariables.valorCentro, ""))
                    Dim DTNT As New DataTable
                    Dim DANT As New SqlDataAdapter(DMNT)
                    DANT.Fill(DTNT)

                    Try
                        ' Only the first matching row's TIPO is used; no rows raises an index
                        ' error, caught here as "nocturnidad not defined".
                        AsignacionVariables.TIPONOC = Convert.ToString(DTNT.Rows(0)("TIPO"))
                    Catch
                        MsgBox("No se ha definido la nocturnidad de este cliente", MsgBoxStyle.Critical)
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try

                    '----> cerramos conexión
                    cn.Close()

                Catch ex As Exception
                    ' Any failure opening the connection or running the query ends the handler
                    ' here.
                    MsgBox("Error al buscar la nocturnidad de este cliente", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try

                '############################################################################################################################

                Dim celda As DataGridViewCell = DataGridView1VPADM.CurrentCell  'Posicionamos en la nueva celda
                ' Row and column are kept so the same cell can be made current again at the end.
                Dim col = celda.ColumnIndex 'Capturamos en la variable col la columna actual
                Dim ren = celda.RowIndex
                Dim noct As Decimal = 0
                Dim noct7a9 As Decimal = 0
                Dim HHI2 As String = Mid(HENT, 1, 2)
                Dim HHF2 As String = Mid(HSAL, 1, 2)
                Dim MMI2 As String = Mid(HENT, 4, 2)
                ' The HH:MM text becomes a DateTime with a time part only, so comparisons and
                ' DateDiff work on time of day.
                Dim HI As DateTime = Format(HENT, "Short Time")
                Dim HF As DateTime = Format(HSAL, "Short Time")

                '------> CALCULO HORAS ORDINARIAS <------

                Dim horaor As Decimal = DateDiff(DateInterval.Minute, HI, HF) / 60

                '----> inicio
                If horaor < 0 Then
                    ' A negative difference means the exit is on the next day, e.g. 22:00 to 06:00
                    ' gives -16 + 24 = 8.
                    horaor = horaor + 24
                Else
                    Dim FP21 As DateTime = "22:00"
                    Dim FP22 As DateTime = "00:00"
                    Dim FP61 As DateTime = "06:00"

                    '----> salida mayor que entrada
                    If HF > HI Then
                        ' The Else branch is reached only with HF >= HI, so this covers an exit
                        ' later than the entry.
                        horaor = DateDiff(DateInterval.Minute, HI, HF) / 60
                    Else
                        '---> entrada mayor que las 12
                        If HHI2 >= "12" Then

                            ' Equal entry and exit from noon on count as a full day: 14:00 to
                            ' 14:00 gives totalhoy 10 plus 14 hours from 00:00 = 24.
                            Dim totalhoy As Double = 24 - HHI2

                            '---> control de minutos (añadir tiempo de hoy)
                            '1º- cambiar la hora de entrada o quitar el horario ordinario de hoy
                            Select Case (MMI2)
                                ' Only quarter-hour minutes move the entry to 00:MM; other minutes
                                ' leave HI equal to HF, so the result is just totalhoy.
                                Case "00"
                                    HI = "00:00"
                                Case "15"
                                    HI = "00:15"
                                Case "30"
                                    HI = "00:30"
                                Case "45"
                                    HI = "00:45"
                            End Select
                            horaor = DateDiff(DateInterval.Minute, HI, HF) / 60 + totalhoy
                        Else
                            ' Equal times before noon give a difference of 0 hours.
                            horaor = DateDiff(DateInterval.Minute, HF, HI) / 60
                        End If

                    End If

                End If
                ' Ordinary hours go to column 11+n as text with two decimals, e.g. "8.00".
                DataGridView1VPADM.CurrentRow.Cells(11 + n).Value = Format(horaor, "0.00")

                '------> CALCULO HORAS NOCTURNAS <------

                Dim HI2 As DateTime = Convert.ToDateTime(HENT)
                Dim HF2 As DateTime = Convert.ToDateTime(HSAL)
                Dim hhhaux As Decimal = 0

                If Convert.ToDouble(horaor) < Convert.ToDouble("0") Then
                    horaor = horaor + 24
                End If


                ' HorasDia keeps the same two-decimal hours in AsignacionVariables for use outside
                ' this handler.
                AsignacionVariables.HorasDia = Format(horaor, "0.00")

                HI2 = Format(HENT, "Short Time")
                HF2 = Format(HSAL, "Short Time")
                Dim FP1 As DateTime = "22:00"
                Dim FP2 As DateTime = "00:00"
                Dim FP6 As DateTime = "06:00"
                Dim FP7 As DateTime = "01:00"

                ' For every client except "52", noct collects hours between 22:00 and midnight and
                ' noct7a9 hours between midnight and 06:00.
                If AsignacionVariables.Cli <> "52" Then
                    Dim VHNC1 As Double = DateDiff(DateInterval.Minute, HI2, HF2) / 60
                    '----> CÁLCULO 22:00 - 06:00
                    If VHNC1 < 0 Then
                        If HI2 > "22:00" Then
                            ' Overnight shift starting after 22:00: 23:00 gives -23 + 24 = 1 hour;
                            ' any earlier start counts the full 2 hours.
                            noct = DateDiff(DateInterval.Minute, HI2, FP2) / 60 + 24 'COGEMOS HORAS NOCTURNAS DEL PRIMER DÍA
                        Else
                            noct = 2
                        End If

                        If HF2 >= "06:00" Then
                            noct7a9 = 6
                        Else
                            ' An exit before 06:00 counts hours after midnight, e.g. 04:30 gives
                            ' 4.5; from 06:00 on the band is capped at 6.
                            noct7a9 = DateDiff(DateInterval.Minute, FP2, HF2) / 60 'COGEMOS HORAS NOCTURNAS DEL SEGUNDO DÍA
                        End If
                    Else

                        '----> de 22:00 a 06:00
                        If HF2 <= "23:59" And HF2 >= "22:00" Or HF2 = "00:00" Then
                            ' Same-day exit between 22:00 and midnight, e.g. 23:30 gives 1.5 hours
                            ' after 22:00.
                            noct = DateDiff(DateInterval.Minute, FP1, HF2) / 60
                        End If


                        '----> horas de 00:00 a 06:00
                        If HI2 = "00:00" Then
                            ' A shift starting at midnight counts up to the exit, capped at 6.
                            noct7a9 = DateDiff(DateInterval.Minute, FP2, HF2) / 60
                            If noct7a9 > 6 Then
                                noct7a9 = 6
                            End If
                        End If

                        '----> Horas entre 00:00 y 06:00
                        If HI2 < "06:00" And HI2 <> "00:00" Then

                            ' Entry before 06:00 counts to the exit or to 06:00, whichever comes
                            ' first, e.g. 03:00 to 09:00 gives 3.
                            If HF2 <= "06:00" Then
                                noct7a9 = DateDiff(DateInterval.Minute, HI2, HF2) / 60
                            Else
                                noct7a9 = DateDiff(DateInterval.Minute, HI2, FP6) / 60
                            End If

                            If noct7a9 > 6 Then
                                noct7a9 = 6
                            End If
                        End If
                    End If

                Else
                    'SÓLO PARA ESTE CLIENTE   ------------------------------
                    Dim VHNC1 As Double = DateDiff(DateInterval.Minute, HI2, HF2) / 60

                    '----> CÁLCULO 22:00 - 06:00
                    If VHNC1 < 0 Then
                        ' Client "52" uses different bands: noct7a9 holds the 00:00–01:00 hour and
                        ' hhhaux the hours from 01:00, capped at 5; e.g. 20:00 to 04:00 gives 1
                        ' and 3.
                        If HF2 >= "01:00" Then
                            noct7a9 = 1
                            hhhaux = DateDiff(DateInterval.Minute, FP7, HF2) / 60
                            If hhhaux > 5 Then
                                hhhaux = 5
                            End If
                        End If

                        If HF2 < "01:00" Then
                            ' An overnight exit before 01:00 counts only the minutes after
                            ' midnight.
                            noct7a9 = DateDiff(DateInterval.Minute, FP2, HF2) / 60
                        End If
                    Else

                        '----> de 00:00 a 01:00
                        If HI2 = "00:00" And HF2 > "01:00" Then
                            ' A same-day shift from midnight past 01:00 takes the full first hour
                            ' plus hours after 01:00.
                            noct7a9 = 1
                            hhhaux = DateDiff(DateInterval.Minute, FP7, HF2) / 60
                            If hhhaux > 5 Then
                                hhhaux = 5
                            End If
                        End If

                        '----> Horas entre 01:00 y 06:00
                        If HI2 <= "06:00" Then
                            If HI2 > "01:00" Then
                                hhhaux = DateDiff(DateInterval.Minute, HI2, HF2) / 60
                            Else
                                hhhaux = DateDiff(DateInterval.Minute, FP7, HF2) / 60
                            End If
                            If hhhaux > 5 Then
                                hhhaux = 5
                            End If
                        End If
                    End If
                End If
                AsignacionVariables.HorasDia = Format(horaor, "0.00")

                '############################################ TRATAMIENTO NOCTURNIDAD
                If AsignacionVariables.TIPONOC = 2 Then  '7-9

                    noct7a9 = noct7a9 + noct
                    noct = 0
                End If
                If AsignacionVariables.TIPONOC = 3 Then '22-6   - 7

                    noct = 0
                End If

                If AsignacionVariables.TIPONOC = 0 Then '19-01 - 4

                    noct = 0
                    noct7a9 = 0

                End If

                If AsignacionVariables.TIPONOC = 5 Then '20-07  5

                    noct = 0

                End If

                If AsignacionVariables.TIPONOC = 4 Then  '21-7   6
                    If AsignacionVariables.CATE <> "AYUDANTE DE RECEPCIO" Then
                        noct = 0
                        noct7a9 = 0
                    End If
                End If
                ' The result columns 16–18 are fixed indices, without the offset n used for the
                ' time columns.
                DataGridView1VPADM.CurrentRow.Cells(16).Value = noct
                DataGridView1VPADM.CurrentRow.Cells(17).Value = noct7a9
                DataGridView1VPADM.CurrentRow.Cells(18).Value = hhhaux

                Try
                    ' Making the remembered cell current again keeps the editing position after
                    ' the row was written.
                    celda = DataGridView1VPADM.Rows(ren).Cells(col) 'Nos posicionamos en la celda actual
                    DataGridView1VPADM.CurrentCell = celda 'Activamos dicha celda
                Catch ex As Exception
                    Me.Cursor = Cursors.Default
                End Try

                Me.Cursor = Cursors.Default
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub Button6_Click_1(sender As Object, e As EventArgs) Handles Button6VPADM.Click
        ' Asks for confirmation, then requires a subclient before anything is changed.
        Dim msg As MsgBoxResult = MsgBox("SE VA A DESPUNTEAR TODAS ESTAS PETICIONES COMO NO RECIBIDAS", MsgBoxStyle.YesNo, "¿ ESTA SEGURO ?")
        If msg = vbYes Then
            If ComboBox3VPADM.SelectedValue IsNot Nothing Then
                ' SelectedIndex -1 means no item is chosen even if SelectedValue is set.
                If ComboBox3VPADM.SelectedIndex.ToString <> "-1" Then
                    AsignacionVariables.CLI2 = ComboBox3VPADM.SelectedValue.ToString
                Else
                    MsgBox("Tienes que seleccionar un subcliente")
                    Exit Sub
                End If
            Else
                MsgBox("Tienes que seleccionar un subcliente")
                Exit Sub
            End If
            ' With CheckBox4 unchecked the update is limited to one client; the id has its quotes
            ' doubled so it can sit inside a SQL literal.
            If CheckBox4VPADM.Checked = False Then
                If ComboBox4VPADM.SelectedValue Is Nothing Then
                    MsgBox("Tienes que seleccionar un cliente")
                    Exit Sub
                End If
                AsignacionVariables.Cli = ComboBox4VPADM.SelectedValue.ToString
                ' CadenaVP1 is not cleared in this method, so each click appends its conditions to
                ' whatever it already holds.
                If CadenaVP1 = "" Then
                    CadenaVP1 = "IDCLIENTE = '" + Replace(AsignacionVariables.Cli, "'", "''") + "'"
                Else
                    CadenaVP1 = CadenaVP1 & " and IDCLIENTE = '" & Replace(AsignacionVariables.Cli, "'", "''") & "'"
                End If

                ' With CheckBox1 unchecked the subclient condition is added as well.
                If CheckBox1.Checked = False Then
                    If ComboBox3VPADM.SelectedValue IsNot Nothing Then
                        If ComboBox3VPADM.SelectedIndex.ToString <> "-1" Then
                            AsignacionVariables.CLI2 = ComboBox3VPADM.SelectedValue.ToString
                            If CadenaVP1 = "" Then
                                CadenaVP1 = "IDSUBCLIENTE = '" + Replace(AsignacionVariables.CLI2, "'", "''") + "'"
                            Else
                                CadenaVP1 = CadenaVP1 & " and IDsubCLIENTE = '" & Replace(AsignacionVariables.CLI2, "'", "''") & "'"
                            End If

                        End If
                    End If

                End If
            End If


            Dim CNSH As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
            CNSH.Open()
            Try
            ' Sets PARTEPENDIENTE to 'S' on child rows (IDPADRE not null) of the two contract
            ' types whose ESTADO is neither 'C' nor 'F' or is null, within the date range,
            ' department, company and centre.
            Dim DMSH As New SqlCommand("update Restauracion
                                    set PARTEPENDIENTE='S'
                                    from Restauracion
                                    WHERE  DEPARTAMENTO = @DEPARTAMENTO and  (fechainicio >= @FECHADESDE and fechainicio <= @FECHAHASTA) AND 
                (EMPRESA = @EMPRESA AND CENTRO = @CENTRO)  and IDPADRE IS NOT NULL  and ( TIPOCONTRATO = 'DIARIO DE CONTRATO' OR TIPOCONTRATO = 'CONTRATO SIN PARTE')  and (( ESTADO <> 'C' and ESTADO <> 'F' ) or estado is null)
                 " & If(CadenaVP1 = "", "", " AND " & CadenaVP1) & "", CNSH)
            DMSH.Parameters.AddWithValue("@DEPARTAMENTO", If(AsignacionVariables.Dpto, ""))
            ' The date bounds are passed as the text held in USUARIOTXT and USUARIOTXT2.
            DMSH.Parameters.AddWithValue("@FECHADESDE", If(AsignacionVariables.USUARIOTXT, ""))
            DMSH.Parameters.AddWithValue("@FECHAHASTA", If(AsignacionVariables.USUARIOTXT2, ""))
            DMSH.Parameters.AddWithValue("@EMPRESA", If(AsignacionVariables.valorEmpresa, ""))
            DMSH.Parameters.AddWithValue("@CENTRO", If(AsignacionVariables.valorCentro, ""))
            Dim DASH As New SqlDataAdapter(DMSH)
            Dim DTSH As New DataTable
            ' Fill runs the UPDATE; the table stays empty since the statement returns no rows.
            DASH.Fill(DTSH)
            Finally
                ' The connection is closed even when the update fails; an exception still
                ' propagates and skips the final message.
                CNSH.Close()
            End Try
            MsgBox("Todos NO recibidos")
        End If

    End Sub

    ''' <summary>
    ''' Adds up the selected cells each time a mouse button is released over the grid.
    ''' </summary>
    Private Sub DataGridView1VPADM_MouseUp(sender As Object, e As MouseEventArgs) Handles DataGridView1VPADM.MouseUp
        Dim total As Double

        Try
            For Each celda As Windows.Forms.DataGridViewCell In DataGridView1VPADM.SelectedCells
                ' DBNull cells and values that cannot be converted to Double are skipped.
                If celda.Value Is DBNull.Value Then
                Else
                    Try
                        total += Convert.ToDouble(celda.Value)

                    Catch ex As Exception

                    End Try

                End If
            Next
            ' E.g. cells holding 8.00, 2 and text give 10.
            Label6totalesvp.Text = total.ToString

        Catch ex As Exception

        End Try
    End Sub
End Class
