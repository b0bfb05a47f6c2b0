Imports System.Data.SqlClient
Public Class Modificacionesdetectadas
    ''' <summary>
    ''' The picker handlers overwrite FechaSalida2md and FechaSalida3Bmd with yyyyMMdd comparison
    ''' keys, and the search overwrites them with dd/MM/yyyy text. The search rebuilds both before
    ''' it uses them, so only its own format reaches the query.
    ''' </summary>
    Dim FechaSalida2md, FechaSalida3, FechaSalida4, FechaSalida2Bmd, FechaSalida3Bmd As String
    ''' <summary>
    ''' Before each search, dt8 receives the table the grid is currently bound to, so that table's
    ''' rows can be cleared. On the first search the grid has no source and dt8 ends up Nothing.
    ''' </summary>
    Dim dt8, dt8X As New DataTable
    Dim CADENA2 As String = ""
    Dim SUMA As String
    Dim TotalHoras As New DataGridViewTextBoxColumn
    ''' <summary>
    ''' The delegation clause persists across searches. It starts as an empty string, and if the
    ''' combo selection matches none of the cases, the clause from the previous search is reused
    ''' unchanged.
    ''' </summary>
    Dim CADENAdELEGACION As Object = ""
    Dim HENT, HSAL As Object
    Dim HORAS As Decimal
    Dim dtLimpia2 As New DataTable
    Dim CADENAPEDAL, CADENAMODI, CADENAERRORES As Object
    ''' <summary>
    ''' This is the unbound OK checkbox column, inserted at index 0 on the first search only. It
    ''' shifts every query column one place right, which is why the layout code and CellClick count
    ''' query columns from index 1.
    ''' </summary>
    Dim celda As New DataGridViewCheckBoxColumn
    Dim dtLimpia3 As New DataTable
    ''' <summary>
    ''' Stays 0 until the first search has inserted the OK column and applied the header layout,
    ''' then becomes 1 so later searches don't insert the column again.
    ''' </summary>
    Dim primer As Integer = 0
    ''' <summary>
    ''' Reset to an empty string at the start of every search and rebuilt from the two status
    ''' checkboxes.
    ''' </summary>
    Dim CADENAFILTRO As Object
    ''' <summary>
    ''' Builds a yyyyMMdd key for each picker by slicing the picker value's string form: characters
    ''' 1-2 give the day, 4-5 the month and 7-10 the year. This assumes the string form is
    ''' dd/MM/yyyy. Because the keys are fixed-width digits, comparing them as strings matches
    ''' calendar order.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePickerMD1.ValueChanged
        Dim DIAS As String = DateTimePickerMD1.Value
        Dim DIAS1 As String = Mid(DIAS, 1, 2)
        Dim DIAS2 As String = DateTimePickerMD2.Value
        Dim DIAS2b As String = Mid(DIAS2, 1, 2)
        Dim MES1 As String = Mid(DateTimePickerMD1.Value, 4, 2)
        Dim MES2 As String = Mid(DateTimePickerMD2.Value, 4, 2)
        Dim FECHA1 As String = DateTimePickerMD1.Value
        Dim AÑO1 As String = Mid(FECHA1, 7, 4)
        Dim FECHA2 As String = DateTimePickerMD2.Value
        Dim AÑO2 As String = Mid(FECHA2, 7, 4)
        FechaSalida2md = AÑO1 + MES1 + DIAS1
        FechaSalida3 = AÑO2 + MES2 + DIAS2b
        ' Example: a start key of yyyy0305 against an end key of yyyy0301 compares greater, so the
        ' end picker is moved up to the start date. The result is a one-day range rather than an
        ' inverted one.
        If FechaSalida2md > FechaSalida3 Then
            FechaSalida2md = DIAS1 & "/" & MES1 & "/" & AÑO1
            ' Assigning the dd/MM/yyyy string converts it back to a Date. The change fires
            ' DateTimePicker2_ValueChanged, which now sees equal keys and changes nothing, so the
            ' two handlers don't loop.
            DateTimePickerMD2.Value = FechaSalida2md
        End If
    End Sub
    ''' <summary>
    ''' Mirrors the start-date handler from the other side: if the end date is moved before the
    ''' start date, the start picker is pulled back to the end date. The keys are built the same
    ''' way.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePickerMD2.ValueChanged
        Dim DIAS As String = DateTimePickerMD1.Value
        Dim DIAS1 As String = Mid(DIAS, 1, 2)
        Dim DIAS2 As String = DateTimePickerMD2.Value
        Dim DIAS2b As String = Mid(DIAS2, 1, 2)
        Dim MES1 As String = Mid(DateTimePickerMD1.Value, 4, 2)
        Dim MES2 As String = Mid(DateTimePickerMD2.Value, 4, 2)
        Dim FECHA1 As String = DateTimePickerMD1.Value
        Dim AÑO1 As String = Mid(FECHA1, 7, 4)
        Dim FECHA2 As String = DateTimePickerMD2.Value
        Dim AÑO2 As String = Mid(FECHA2, 7, 4)
        FechaSalida2Bmd = AÑO1 + MES1 + DIAS1
        FechaSalida3Bmd = AÑO2 + MES2 + DIAS2b
        If FechaSalida3Bmd < FechaSalida2Bmd Then
            FechaSalida3Bmd = DIAS2b & "/" & MES2 & "/" & AÑO2
            ' Setting the start picker fires DateTimePicker1_ValueChanged, which finds equal keys
            ' and stops there.
            DateTimePickerMD1.Value = FechaSalida3Bmd
        End If
    End Sub
    ''' <summary>
    ''' Runs the main search. It clears the grid, builds optional SQL fragments from the status
    ''' checkboxes, the delegation combo and the text boxes, and fills RESTAURACION rows joined to
    ''' CONTRA for the chosen dates. It then applies the column layout once, colours rows, and hides
    ''' rows that need no action.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6MODDT.Click
        Cursor = Cursors.WaitCursor
        ' The rows of the currently bound table are emptied first, so the grid shows nothing while
        ' the new query runs. On the very first search DataSource is Nothing and this step is
        ' skipped.
        dtLimpia3 = DataGridView1MODDT.DataSource
        If dtLimpia3 IsNot Nothing Then
            dtLimpia3.Rows.Clear()
        End If
        ' The loop below finds this column by the name "OK", so the name must match.
        celda.Name = "OK"
        celda.HeaderText = "OK"
        celda.Width = 40
        Dim cnsherco3 As New SqlConnection(CadenaConexionPrivavia)
        cnsherco3.Open()
        Dim CADENADNI As String = ""
        ' This client-id clause is never put into a query. The branch that uses CADENADNI starts
        ' it again from an empty string, and the other branch runs only when TextBox4MODDT is
        ' empty.
        If TextBox4MODDT.Text <> "" Then
            If CADENADNI = "" Then
                CADENADNI = " AND IDCLIENTE = '" & TextBox4MODDT.Text & "'"
            End If
        End If
        ' Status checkboxes: box 3 alone keeps rows whose OKNOVACION is not yet 'S' (it is 'N' or
        ' null) and whose hours differ. Box 4 alone keeps rows marked 'S'. Both together keep any
        ' row with a non-zero difference. Neither adds no status filter.
        CADENAFILTRO = ""
        If CheckBox3MODDT.Checked = True And CheckBox4MODDT.Checked = False Then
            If CADENAFILTRO = "" Then
                CADENAFILTRO = " AND (OKNOVACION = 'N' or OKNOVACION is null) and horas2-horas <> 0"
            Else
                CADENAFILTRO = CADENAFILTRO + " AND (OKNOVACION = 'N' or OKNOVACION is null) and horas2-horas <> 0"
            End If
        End If
        If CheckBox3MODDT.Checked = False And CheckBox4MODDT.Checked = True Then
            If CADENAFILTRO = "" Then
                CADENAFILTRO = " AND OKNOVACION = 'S'"
            Else
                CADENAFILTRO = CADENAFILTRO + " AND OKNOVACION = 'S'"
            End If
        End If
        If CheckBox3MODDT.Checked = True And CheckBox4MODDT.Checked = True Then
            If CADENAFILTRO = "" Then
                CADENAFILTRO = " and horas2-horas <> 0"
            Else
                CADENAFILTRO = CADENAFILTRO + " and horas2-horas <> 0"
            End If
        End If
        ' Each named delegation sets valorEmpresa and valorCentro and filters on both. These
        ' shared values stay set after the search.
        Select Case ComboBox5MODDT.SelectedItem
            Case "Madrid"
                valorCentro = "1"
                valorEmpresa = "1"
                CADENAdELEGACION = " And (EMPRESA = '" & valorEmpresa & "' AND CENTRO = '" & valorCentro & "')"
            Case "Guadalajara"
                valorCentro = "19"
                valorEmpresa = "1"
                CADENAdELEGACION = " And (EMPRESA = '" & valorEmpresa & "' AND CENTRO = '" & valorCentro & "')"
            Case "Malaga"
                valorCentro = "2"
                valorEmpresa = "1"
                CADENAdELEGACION = " And (EMPRESA = '" & valorEmpresa & "' AND CENTRO = '" & valorCentro & "')"
            Case "Sevilla"
                valorCentro = "3"
                valorEmpresa = "1"
                CADENAdELEGACION = " And (EMPRESA = '" & valorEmpresa & "' AND CENTRO = '" & valorCentro & "')"
            ' TODAS filters on company only, using whatever valorEmpresa currently holds. After
            ' any of the four listed delegations has been chosen, that value is "1".
            Case "TODAS"
                CADENAdELEGACION = " And (EMPRESA = '" & valorEmpresa & "')"
        End Select

        If cnsherco3.State = ConnectionState.Open Then
            ' The date pieces are sliced again here with the same dd/MM/yyyy positions as the
            ' picker handlers. DateTimePickerFREAL is sliced the same way for the exact end-date
            ' search.
            Dim DIAS As String = DateTimePickerMD1.Value
            Dim DIAS1 As String = Mid(DIAS, 1, 2)
            Dim DIAS2 As String = DateTimePickerMD2.Value
            Dim DIAS2b As String = Mid(DIAS2, 1, 2)
            Dim MES1 As String = Mid(DateTimePickerMD1.Value, 4, 2)
            Dim MES2 As String = Mid(DateTimePickerMD2.Value, 4, 2)
            Dim FECHA1 As String = DateTimePickerMD1.Value
            Dim AÑO1 As String = Mid(FECHA1, 7, 4)
            Dim FECHA2 As String = DateTimePickerMD2.Value
            Dim AÑO2 As String = Mid(FECHA2, 7, 4)
            Dim DIAS3 As String = DateTimePickerFREAL.Value
            Dim DIAS3b As String = Mid(DIAS3, 1, 2)
            Dim MES3 As String = Mid(DateTimePickerFREAL.Value, 4, 2)
            Dim FECHA3 As String = DateTimePickerFREAL.Value
            Dim AÑO3 As String = Mid(FECHA3, 7, 4)
            ' FiltroAdminData1 and FiltroAdminData2 receive the raw picker values, alongside the
            ' FiltroAdmin text values set in the filtered branch below.
            FiltroAdminData1 = DateTimePickerMD1.Value
            FiltroAdminData2 = DateTimePickerMD2.Value
            ' The three date parameters are sent as dd/MM/yyyy text, not as Date values.
            FechaSalida2md = DIAS1 & "/" & MES1 & "/" & AÑO1
            FechaSalida3Bmd = DIAS2b & "/" & MES2 & "/" & AÑO2
            Dim FECHA6 As Object = DIAS3b & "/" & MES3 & "/" & AÑO3
            Dim CADENAFECHIN As String = ""
            ' When CheckBoxreal is unchecked, rows are matched by FECHAINICIO within the inclusive
            ' picker range. When it is checked, only the date range is replaced: rows whose
            ' ctfechafinreal equals the FREAL picker date are matched instead.
            If CheckBoxreal.Checked = False Then
                CADENAFECHIN = " (FECHAINICIO >= @FECHADESDE and FECHAINICIO <= @FECHAHASTA) "
            Else
                CADENAFECHIN = " ctfechafinreal = @FECHAREAL"
            End If
            ' A second clear of the bound table. By this point it is the same table emptied at the
            ' start of the method.
            dt8 = DataGridView1MODDT.DataSource
            If dt8 IsNot Nothing Then
                dt8.Rows.Clear()
            End If

            ' This unfiltered query runs only when all four text boxes are empty. Any text in the
            ' worker name, SYDANIA number, client name or client id sends the search to the
            ' filtered branch.
            If TextBox3MODDT.Text = "" And TextBox1MODDT.Text = "" And TextBox6MODDT.Text = "" And TextBox4MODDT.Text = "" Then
                ' Horastrabajadas is a correlated subquery. It sums HORAS2 over every 'diario de
                ' contrato' row of the same contract that is not in state C, F or P, regardless of
                ' the date filter. Diferencia is HORAS2 minus HORAS for the row itself.
                Dim CADENAMUESTRA As Object = "Select id, CPD, CONTRATO, IDCLIENTE, CLIENTE, SUBCLIENTE, IDCATEGORIA, CATEGORIA, CONVERT(varchar,[ctfechaini],103) as Inicio, 
            CONVERT(varchar,[ctfechafinprev],103) as FIn, HORAENTRADA, HORASALIDA2, cthorassemana as HorasContrato, 
            (SELECT SUM(HORAS2) AS LLEVA FROM RESTAURACION as r1 WHERE r1.CONTRATO  = RESTAURACION.contrato AND ( TIPOCONTRATO = 'diario de contrato')
            AND (( ESTADO <> 'C' and ESTADO <> 'F' and ESTADO <> 'P') or ESTADO is null) ) as Horastrabajadas,HORAS2,
            horas2-horas as Diferencia, IDTRABAJADOR,TRABAJADOR, OBSERVACIONES, tipocontrato, DOBLA,OKNOVACION,fechainicio
            from RESTAURACION INNER JOIN no3" & ModoSG & ".dbo.CONTRA ON CONTRATO=ctcontrato
            where " & CADENAFECHIN & " and ( TIPOCONTRATO = 'diario de contrato')         
            and LETRACONTRATO <> 'M'  AND (( ESTADO <> 'C' and ESTADO <> 'F' and ESTADO <> 'P') or ESTADO is null)  
             " & CADENAdELEGACION & "   " & CADENAFILTRO & "
            order by IDTRABAJADOR"
                Dim cmdMUESTRAS As New SqlCommand(CADENAMUESTRA, cnsherco3)
                ' All three date parameters are always added. The where clause references only the
                ' one or two that CADENAFECHIN contains, and the extra ones are not used.
                cmdMUESTRAS.Parameters.AddWithValue("@FECHADESDE", FechaSalida2md)
                cmdMUESTRAS.Parameters.AddWithValue("@FECHAHASTA", FechaSalida3Bmd)
                cmdMUESTRAS.Parameters.AddWithValue("@FECHAREAL", CStr(FECHA6))
                Dim dadMUESTRAS As New SqlDataAdapter(cmdMUESTRAS)
                Dim dtMUESTRAS As New DataTable
                dadMUESTRAS.Fill(dtMUESTRAS)

                DataGridView1MODDT.DataSource = dtMUESTRAS
                ' The layout is index-based. Index 0 is OK, 1 is id (hidden), 2 to 19 follow the
                ' select list from CPD to OBSERVACIONES, 20 to 22 are tipocontrato, DOBLA and
                ' OKNOVACION (hidden), and 23 is fechainicio. Changing the select order would
                ' mislabel columns here.
                If primer = 0 Then
                    DataGridView1MODDT.Columns.Insert(0, celda)
                    DataGridView1MODDT.Columns(1).Visible = False
                    DataGridView1MODDT.Columns(2).HeaderText = "CPD"
                    DataGridView1MODDT.Columns(2).Width = 65
                    DataGridView1MODDT.Columns(3).HeaderText = "Cont."
                    DataGridView1MODDT.Columns(3).Width = 60
                    DataGridView1MODDT.Columns(4).HeaderText = "Nº CLI"
                    DataGridView1MODDT.Columns(4).Width = 30
                    DataGridView1MODDT.Columns(5).HeaderText = "Cliente"
                    DataGridView1MODDT.Columns(5).Width = 180
                    DataGridView1MODDT.Columns(6).HeaderText = "Subcliente"
                    DataGridView1MODDT.Columns(6).Width = 180
                    DataGridView1MODDT.Columns(7).HeaderText = "ID"
                    DataGridView1MODDT.Columns(7).Width = 40
                    DataGridView1MODDT.Columns(8).HeaderText = "Categoria"
                    DataGridView1MODDT.Columns(8).Width = 150
                    DataGridView1MODDT.Columns(9).HeaderText = "Inicio"
                    DataGridView1MODDT.Columns(9).Width = 70
                    DataGridView1MODDT.Columns(10).HeaderText = "Fin"
                    DataGridView1MODDT.Columns(10).Width = 70
                    DataGridView1MODDT.Columns(11).HeaderText = "Ent."
                    DataGridView1MODDT.Columns(11).Width = 45
                    DataGridView1MODDT.Columns(12).HeaderText = "Sal."
                    DataGridView1MODDT.Columns(12).Width = 45
                    DataGridView1MODDT.Columns(13).HeaderText = "Cont."
                    DataGridView1MODDT.Columns(13).Width = 50
                    DataGridView1MODDT.Columns(14).HeaderText = "Trab"
                    DataGridView1MODDT.Columns(14).Width = 40
                    DataGridView1MODDT.Columns(15).HeaderText = "Horas"
                    DataGridView1MODDT.Columns(15).Width = 40
                    DataGridView1MODDT.Columns(16).HeaderText = "Dif"
                    DataGridView1MODDT.Columns(16).Width = 40
                    DataGridView1MODDT.Columns(17).HeaderText = "SYDANIA"
                    DataGridView1MODDT.Columns(17).Width = 50
                    DataGridView1MODDT.Columns(18).HeaderText = "Trabajador"
                    DataGridView1MODDT.Columns(18).Width = 180
                    DataGridView1MODDT.Columns(19).HeaderText = "Observaciones"
                    DataGridView1MODDT.Columns(19).Width = 150
                    ' The hidden columns 20 to 22 still carry data: the colouring loop reads
                    ' tipocontrato, DOBLA and OKNOVACION by name, and CellClick reads OKNOVACION
                    ' from cell 22.
                    DataGridView1MODDT.Columns(20).Visible = False
                    DataGridView1MODDT.Columns(21).Visible = False
                    DataGridView1MODDT.Columns(22).Visible = False
                    DataGridView1MODDT.Columns(23).HeaderText = "Fecha"
                    DataGridView1MODDT.Columns(23).Width = 70
                    primer = 1
                End If
            Else

                ' Name and SYDANIA number exclude each other. A name clears the SYDANIA box first, so the
                ' name wins when both are filled.
                CADENADNI = ""
                If TextBox1MODDT.Text <> "" Then
                    TextBox3MODDT.Text = ""
                    ' The name is matched as a substring, because the parameter below wraps the
                    ' text in % on both sides.
                    CADENADNI = "TRABAJADOR like @TRABAJADOR"
                    FiltroAdminNom = TextBox1MODDT.Text
                End If
                If TextBox3MODDT.Text <> "" Then
                    TextBox1MODDT.Text = ""
                    CADENADNI = "IDTRABAJADOR = @IDTRABAJADOR"
                    FiltroAdminSYDANIA = TextBox3MODDT.Text
                End If
                ' Client name and client id are added to whichever worker clause is present,
                ' joined with AND.
                If TextBox6MODDT.Text <> "" Then
                    FiltroAdminCli = TextBox6MODDT.Text
                    If CADENADNI = "" Then
                        CADENADNI = "CLIENTE like @CLIENTE"
                    Else
                        CADENADNI = CADENADNI + " and CLIENTE like @CLIENTE"
                    End If
                End If
                If TextBox4MODDT.Text <> "" Then
                    FiltroAdminIdCli = TextBox4MODDT.Text
                    If CADENADNI = "" Then
                        CADENADNI = "IDCLIENTE = @IDCLIENTE"
                    Else
                        CADENADNI = CADENADNI + " and IDCLIENTE = @IDCLIENTE"
                    End If
                End If
                ' Example: a worker name plus a client id gives " AND TRABAJADOR like @TRABAJADOR
                ' and IDCLIENTE = @IDCLIENTE". If the text boxes are all empty, no clause is
                ' added.
                If CADENADNI <> "" Then
                    CADENADNI = " AND " & CADENADNI
                End If

                Dim CADENAMUESTRA3 As Object = "Select id, CPD, CONTRATO, IDCLIENTE, CLIENTE, SUBCLIENTE, IDCATEGORIA, CATEGORIA, CONVERT(varchar,[ctfechaini],103) as Inicio, 
            CONVERT(varchar,[ctfechafinprev],103) as FIn, HORAENTRADA, HORASALIDA2, cthorassemana as HorasContrato, 
            (SELECT SUM(HORAS2) AS LLEVA FROM RESTAURACION as r1 WHERE r1.CONTRATO  = RESTAURACION.contrato AND ( TIPOCONTRATO = 'diario de contrato')
            AND (( ESTADO <> 'C' and ESTADO <> 'F' and ESTADO <> 'P') or ESTADO is null) ) as Horastrabajadas,HORAS2,
            horas2-horas as Diferencia, IDTRABAJADOR,TRABAJADOR, OBSERVACIONES, tipocontrato, DOBLA,OKNOVACION,fechainicio
            from RESTAURACION INNER JOIN no3" & ModoSG & ".dbo.CONTRA ON CONTRATO=ctcontrato
            where " & CADENAFECHIN & " and ( TIPOCONTRATO = 'diario de contrato')       
            and LETRACONTRATO <> 'M' AND (( ESTADO <> 'C' and ESTADO <> 'F' and ESTADO <> 'P') or ESTADO is null)  
             " & CADENAdELEGACION & "  " & CADENADNI & " " & CADENAFILTRO & "
            order by IDTRABAJADOR"
                Dim cmdMUESTRAS3 As New SqlCommand(CADENAMUESTRA3, cnsherco3)
                cmdMUESTRAS3.Parameters.AddWithValue("@FECHADESDE", FechaSalida2md)
                cmdMUESTRAS3.Parameters.AddWithValue("@FECHAHASTA", FechaSalida3Bmd)
                cmdMUESTRAS3.Parameters.AddWithValue("@FECHAREAL", CStr(FECHA6))
                ' Every parameter is added even when its clause is absent. An empty box becomes
                ' "%%" or an empty string, which matters only when the clause is present.
                cmdMUESTRAS3.Parameters.AddWithValue("@TRABAJADOR", "%" & TextBox1MODDT.Text & "%")
                cmdMUESTRAS3.Parameters.AddWithValue("@IDTRABAJADOR", TextBox3MODDT.Text)
                cmdMUESTRAS3.Parameters.AddWithValue("@CLIENTE", "%" & TextBox6MODDT.Text & "%")
                cmdMUESTRAS3.Parameters.AddWithValue("@IDCLIENTE", TextBox4MODDT.Text)
                Dim dadMUESTRAS3 As New SqlDataAdapter(cmdMUESTRAS3)
                Dim dtMUESTRAS3 As New DataTable
                dadMUESTRAS3.Fill(dtMUESTRAS3)
                DataGridView1MODDT.DataSource = dtMUESTRAS3
                ' Same one-time layout as the unfiltered branch, guarded by the shared primer
                ' flag. Whichever branch runs first applies it.
                If primer = 0 Then
                    DataGridView1MODDT.Columns.Insert(0, celda)
                    DataGridView1MODDT.Columns(1).Visible = False
                    DataGridView1MODDT.Columns(2).HeaderText = "CPD"
                    DataGridView1MODDT.Columns(2).Width = 65
                    DataGridView1MODDT.Columns(3).HeaderText = "Cont."
                    DataGridView1MODDT.Columns(3).Width = 60
                    DataGridView1MODDT.Columns(4).HeaderText = "Nº CLI"
                    DataGridView1MODDT.Columns(4).Width = 30
                    DataGridView1MODDT.Columns(5).HeaderText = "Cliente"
                    DataGridView1MODDT.Columns(5).Width = 180
                    DataGridView1MODDT.Columns(6).HeaderText = "Subcliente"
                    DataGridView1MODDT.Columns(6).Width = 180
                    DataGridView1MODDT.Columns(7).HeaderText = "ID"
                    DataGridView1MODDT.Columns(7).Width = 40
                    DataGridView1MODDT.Columns(8).HeaderText = "Categoria"
                    DataGridView1MODDT.Columns(8).Width = 150
                    DataGridView1MODDT.Columns(9).HeaderText = "Inicio"
                    DataGridView1MODDT.Columns(9).Width = 70
                    DataGridView1MODDT.Columns(10).HeaderText = "Fin"
                    DataGridView1MODDT.Columns(10).Width = 70
                    DataGridView1MODDT.Columns(11).HeaderText = "Ent."
                    DataGridView1MODDT.Columns(11).Width = 45
                    DataGridView1MODDT.Columns(12).HeaderText = "Sal."
                    DataGridView1MODDT.Columns(12).Width = 45
                    DataGridView1MODDT.Columns(13).HeaderText = "Cont."
                    DataGridView1MODDT.Columns(13).Width = 50
                    DataGridView1MODDT.Columns(14).HeaderText = "Trab"
                    DataGridView1MODDT.Columns(14).Width = 40
                    DataGridView1MODDT.Columns(15).HeaderText = "Horas"
                    DataGridView1MODDT.Columns(15).Width = 40
                    DataGridView1MODDT.Columns(16).HeaderText = "Dif"
                    DataGridView1MODDT.Columns(16).Width = 40
                    DataGridView1MODDT.Columns(17).HeaderText = "SYDANIA"
                    DataGridView1MODDT.Columns(17).Width = 50
                    DataGridView1MODDT.Columns(18).HeaderText = "Trabajador"
                    DataGridView1MODDT.Columns(18).Width = 180
                    DataGridView1MODDT.Columns(19).HeaderText = "Observaciones"
                    DataGridView1MODDT.Columns(19).Width = 150
                    DataGridView1MODDT.Columns(20).Visible = False
                    DataGridView1MODDT.Columns(21).Visible = False
                    DataGridView1MODDT.Columns(22).Visible = False
                    DataGridView1MODDT.Columns(23).HeaderText = "Fecha"
                    DataGridView1MODDT.Columns(23).Width = 70
                    primer = 1
                End If

            End If

            ' The count is taken before the loop hides rows, so it includes rows that end up
            ' hidden.
            Label1.Text = DataGridView1MODDT.Rows.Count.ToString

            ' Colouring rules: DOBLA D marks the worker orange and Z light blue, client 200 is
            ' violet, and tipocontrato colours the category. Diferencia colours the subclient
            ' green when above 0 and coral when below 0, and hides the row when it equals 0.
            For Each FILA As DataGridViewRow In DataGridView1MODDT.Rows
                If FILA.Cells("FIN").Value > FILA.Cells("INICIO").Value Then
                    FILA.Cells("FIN").Style.BackColor = Color.Beige
                End If
                If FILA.Cells("DOBLA").Value IsNot System.DBNull.Value Then
                    If FILA.Cells("DOBLA").Value = "D" Then
                        FILA.Cells("TRABAJADOR").Style.BackColor = Color.Orange
                    End If
                    If FILA.Cells("DOBLA").Value = "Z" Then
                        FILA.Cells("TRABAJADOR").Style.BackColor = Color.LightBlue
                    End If
                End If
                If FILA.Cells("IDCLIENTE").Value = "200" Then
                    FILA.Cells("CLIENTE").Style.BackColor = Color.BlueViolet
                End If
                ' Convert.ToString turns a null OKNOVACION into an empty string, so only 'S'
                ' checks the box and both N and null leave it unchecked.
                If Convert.ToString(FILA.Cells("OKNOVACION").Value) = "S" Then
                    Dim ImgCell3 As DataGridViewCheckBoxCell = FILA.Cells("OK")
                    ImgCell3.Value = CBool(True)
                Else
                    Dim ImgCell3 As DataGridViewCheckBoxCell = FILA.Cells("OK")
                    ImgCell3.Value = CBool(False)
                End If
                If Trim(FILA.Cells("tipocontrato").Value) IsNot System.DBNull.Value Then
                    If Trim(FILA.Cells("tipocontrato").Value) = "DIARIO DE CONTRATO" Then
                        FILA.Cells("CATEGORIA").Style.BackColor = Color.DarkOrange
                    End If
                    If Trim(FILA.Cells("tipocontrato").Value) = "DIARIO" Then
                        FILA.Cells("CATEGORIA").Style.BackColor = Color.YellowGreen
                    End If
                End If
                If Trim(FILA.Cells("Diferencia").Value) IsNot System.DBNull.Value Then
                    If Trim(FILA.Cells("Diferencia").Value) > 0 Then
                        FILA.Cells("subcliente").Style.BackColor = Color.LightSeaGreen
                    End If
                    If Trim(FILA.Cells("Diferencia").Value) = 0 Then
                        ' DataGridView refuses to hide the row that is its current row and throws
                        ' instead. The empty Catch lets the loop go on, and that row stays
                        ' visible.
                        Dim PINTAR As Integer = DataGridView1MODDT.Rows.IndexOf(FILA)
                        Try
                            DataGridView1MODDT.Rows(PINTAR).Visible = False
                        Catch ex As Exception
                        End Try
                    End If
                    If Trim(FILA.Cells("Diferencia").Value) < 0 Then
                        FILA.Cells("subcliente").Style.BackColor = Color.LightCoral
                    End If
                    ' A row counts as fully worked when its contract is 40 hours with at least 40
                    ' worked, or 8 hours with at least 8 worked. Example: HorasContrato 40 and
                    ' Horastrabajadas 42 turns the subclient grey and, with box 3 checked, hides
                    ' the row even if its difference is non-zero.
                    If (Trim(FILA.Cells("HorasContrato").Value) = 40 And Trim(FILA.Cells("Horastrabajadas").Value) >= 40) Or (Trim(FILA.Cells("HorasContrato").Value) = 8 And Trim(FILA.Cells("Horastrabajadas").Value) >= 8) Then
                        FILA.Cells("subcliente").Style.BackColor = Color.Gainsboro
                        If CheckBox3MODDT.Checked = True Then
                            Dim PINTAR As Integer = DataGridView1MODDT.Rows.IndexOf(FILA)
                            Try
                                DataGridView1MODDT.Rows(PINTAR).Visible = False
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                End If
            Next

            ' The connection is closed only after the loop, so it stays open while the rows are
            ' coloured.
            cnsherco3.Close()
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
            Exit Sub
        End If

        Cursor = Cursors.Default
        ' CADENAPEDAL is cleared after each completed search.
        CADENAPEDAL = ""
    End Sub
    ''' <summary>
    ''' The client lookup starts from the fourth character typed and queries on every keystroke
    ''' after that. It uses CadenaConexionSYDANIA, not the connection used for the main search, and
    ''' skips blocked clients.
    ''' </summary>
    Private Sub TextBox6_TextChanged(sender As Object, e As EventArgs) Handles TextBox6MODDT.TextChanged
        If TextBox6MODDT.TextLength > 3 Then
            ' The suggestion grid is shown as soon as the text reaches four characters, before the
            ' query runs.
            DataGridView2MODDT.Visible = True
            Dim CnPesca As New SqlConnection(CadenaConexionSYDANIA)
            CnPesca.Open()
            If CnPesca.State = ConnectionState.Open Then
                Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
                Exit Sub
            End If
            Dim CmdPesca3 As New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO <> 'S' )  AND CLNOMBRE LIKE @NOMBRE 
                                        ORDER BY CLNOMBRE", CnPesca)
            ' The client name is matched anywhere in CLNOMBRE.
            CmdPesca3.Parameters.AddWithValue("@NOMBRE", "%" & TextBox6MODDT.Text & "%")
            Dim dt9 As New DataTable
            Dim dad3 As New SqlDataAdapter(CmdPesca3)
            dad3.Fill(dt9)
            ' The current cell is deselected before the new table is bound, so no earlier
            ' suggestion stays highlighted.
            If DataGridView2MODDT.CurrentCell IsNot Nothing Then
                DataGridView2MODDT.CurrentCell.Selected = False
            End If
            DataGridView2MODDT.DataSource = dt9
            DataGridView2MODDT.EnableHeadersVisualStyles = False
            DataGridView2MODDT.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            DataGridView2MODDT.ColumnHeadersVisible = False
            ' The client code stays in column 0, hidden, because the double-click handler reads it
            ' from there.
            DataGridView2MODDT.Columns(0).Visible = False
            DataGridView2MODDT.Columns(1).Width = 240
            Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Copies the chosen client's code into the client-id box and its name into the client-name
    ''' box.
    ''' </summary>
    Private Sub DataGridView2_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2MODDT.CellContentDoubleClick
        TextBox4MODDT.Text = Convert.ToString(DataGridView2MODDT.CurrentRow.Cells(0).Value)
        ' Setting the name fires TextBox6_TextChanged again, which re-runs the lookup and shows
        ' the grid again when the name has more than three characters. The grid must therefore be
        ' hidden after this line, not before.
        TextBox6MODDT.Text = Convert.ToString(DataGridView2MODDT.CurrentRow.Cells(1).Value)
        DataGridView2MODDT.Visible = False
    End Sub
    ''' <summary>
    ''' Clears both client filters. The name box becomes empty, so its TextChanged handler runs no
    ''' lookup.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        TextBox4MODDT.Text = ""
        TextBox6MODDT.Text = ""
    End Sub
    ''' <summary>
    ''' After a header click, this reapplies the search loop's colours, checkbox values and
    ''' full-hours hiding. Unlike the search loop, it does not hide rows whose Diferencia is 0.
    ''' </summary>
    Private Sub DataGridView1_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1MODDT.ColumnHeaderMouseClick
        For Each FILA As DataGridViewRow In DataGridView1MODDT.Rows
            If FILA.Cells("FIN").Value > FILA.Cells("INICIO").Value Then
                FILA.Cells("FIN").Style.BackColor = Color.Beige
            End If
            If FILA.Cells("DOBLA").Value IsNot System.DBNull.Value Then
                If FILA.Cells("DOBLA").Value = "D" Then
                    FILA.Cells("TRABAJADOR").Style.BackColor = Color.Orange
                End If
                If FILA.Cells("DOBLA").Value = "Z" Then
                    FILA.Cells("TRABAJADOR").Style.BackColor = Color.LightBlue
                End If
            End If
            If FILA.Cells("IDCLIENTE").Value = "200" Then
                FILA.Cells("CLIENTE").Style.BackColor = Color.BlueViolet
            End If
            If Convert.ToString(FILA.Cells("OKNOVACION").Value) = "S" Then
                Dim ImgCell3 As DataGridViewCheckBoxCell = FILA.Cells("OK")
                ImgCell3.Value = CBool(True)
            Else
                Dim ImgCell3 As DataGridViewCheckBoxCell = FILA.Cells("OK")
                ImgCell3.Value = CBool(False)
            End If
            If Trim(FILA.Cells("tipocontrato").Value) IsNot System.DBNull.Value Then
                If Trim(FILA.Cells("tipocontrato").Value) = "DIARIO DE CONTRATO" Then
                    FILA.Cells("CATEGORIA").Style.BackColor = Color.DarkOrange
                End If
                If Trim(FILA.Cells("tipocontrato").Value) = "DIARIO" Then
                    FILA.Cells("CATEGORIA").Style.BackColor = Color.YellowGreen
                End If
            End If
            If Trim(FILA.Cells("Diferencia").Value) IsNot System.DBNull.Value Then
                If Trim(FILA.Cells("Diferencia").Value) > 0 Then
                    FILA.Cells("subcliente").Style.BackColor = Color.LightSeaGreen
                End If
                If Trim(FILA.Cells("Diferencia").Value) < 0 Then
                    FILA.Cells("subcliente").Style.BackColor = Color.LightCoral
                End If
                If (Trim(FILA.Cells("HorasContrato").Value) = 40 And Trim(FILA.Cells("Horastrabajadas").Value) >= 40) Or (Trim(FILA.Cells("HorasContrato").Value) = 8 And Trim(FILA.Cells("Horastrabajadas").Value) >= 8) Then
                    FILA.Cells("subcliente").Style.BackColor = Color.Gainsboro
                    If CheckBox3MODDT.Checked = True Then
                        Dim PINTAR As Integer = DataGridView1MODDT.Rows.IndexOf(FILA)
                        Try
                            DataGridView1MODDT.Rows(PINTAR).Visible = False
                        Catch ex As Exception
                        End Try
                    End If
                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' The row id (cell 1) and its loaded OKNOVACION (cell 22) are read on every cell click. Cell 1
    ''' and cell 22 are the hidden id and OKNOVACION columns, as positioned by the OK column at
    ''' index 0. Only a click in the OK column of a data row writes anything.
    ''' </summary>
    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1MODDT.CellClick
        ResID = Convert.ToString(DataGridView1MODDT.CurrentRow.Cells(1).Value)
        ResCONF = Convert.ToString(DataGridView1MODDT.CurrentRow.Cells(22).Value)
        If e.ColumnIndex = 0 AndAlso e.RowIndex >= 0 Then
            Dim cnsherco3 As New SqlConnection(CadenaConexionPrivavia)
            cnsherco3.Open()
            ' The new log id is MAX + 1; an empty MODIFPETICIONES counts as 0.
            Dim CmdMODIF As New SqlCommand(" SELECT ISNULL(MAX(IDMODIFICACION), 0) IDMODIFICACION FROM MODIFPETICIONES", cnsherco3)
            Dim dadMODIF As New SqlDataAdapter(CmdMODIF)
            Dim dtMODIF As New DataTable
            dadMODIF.Fill(dtMODIF)
            ' The max id comes back as an Integer or 0, goes through a string, and is converted to
            ' Integer again. Example: a highest IDMODIFICACION of 41 gives a new entry id of 42.
            Dim NUEVO As Integer = Convert.ToString(dtMODIF.Rows(0).Item("IDMODIFICACION"))
            NUEVO = NUEVO + 1
            ' As the OK box shows it, 'S' switches the row to 'N' and anything else (N, null) to 'S'.
            ' The grid cell is not refreshed, so ResCONF keeps the loaded value until the next search.
            If ResCONF <> "S" Then
                ' The flag is written to RESTAURACION first, and then a MODIFPETICIONES entry
                ' records the action, the row id, the trimmed user name and the current time.
                Dim CmdMODIF3 As New SqlCommand("update Restauracion set OKNOVACION = 'S' from Restauracion where id = @ID", cnsherco3)
                CmdMODIF3.Parameters.AddWithValue("@ID", ResID)
                Dim dadMODIF3 As New SqlDataAdapter(CmdMODIF3)
                Dim dtMODIF3 As New DataTable
                ' Fill is used to run the statement. An UPDATE or INSERT returns no result set, so
                ' the table stays empty and serves only to execute the command.
                dadMODIF3.Fill(dtMODIF3)
                Dim CmdMODIF4 As New SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, IDPETICION,USUARIO, FECHAMOD, modificacion) 
                                            VALUES(@IDMODIFICACION, @ID, @USUARIO, @FECHAMOD,
                                            'HACER NOVACION')", cnsherco3)
                ' The id and the timestamp are sent as text, and the timestamp uses the current
                ' culture's DateTime string form.
                CmdMODIF4.Parameters.AddWithValue("@IDMODIFICACION", CStr(NUEVO))
                CmdMODIF4.Parameters.AddWithValue("@ID", ResID)
                CmdMODIF4.Parameters.AddWithValue("@USUARIO", Trim(NOMBREACCESO))
                CmdMODIF4.Parameters.AddWithValue("@FECHAMOD", CStr(DateTime.Now))
                Dim dadMODIF4 As New SqlDataAdapter(CmdMODIF4)
                Dim dtMODIF4 As New DataTable
                dadMODIF4.Fill(dtMODIF4)
            Else
                ' The 'S' path mirrors the other branch: it writes 'N' and logs QUITAR NOVACION
                ' with the same MAX + 1 id, user and time.
                Dim CmdMODIF3 As New SqlCommand("update Restauracion set OKNOVACION = 'N' from Restauracion where id = @ID", cnsherco3)
                CmdMODIF3.Parameters.AddWithValue("@ID", ResID)
                Dim dadMODIF3 As New SqlDataAdapter(CmdMODIF3)
                Dim dtMODIF3 As New DataTable
                dadMODIF3.Fill(dtMODIF3)
                Dim CmdMODIF4 As New SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, IDPETICION,USUARIO, FECHAMOD, modificacion) 
                                            VALUES(@IDMODIFICACION, @ID, @USUARIO, @FECHAMOD,
                                            'QUITAR NOVACION')", cnsherco3)
                CmdMODIF4.Parameters.AddWithValue("@IDMODIFICACION", CStr(NUEVO))
                CmdMODIF4.Parameters.AddWithValue("@ID", ResID)
                CmdMODIF4.Parameters.AddWithValue("@USUARIO", Trim(NOMBREACCESO))
                CmdMODIF4.Parameters.AddWithValue("@FECHAMOD", CStr(DateTime.Now))
                Dim dadMODIF4 As New SqlDataAdapter(CmdMODIF4)
                Dim dtMODIF4 As New DataTable
                dadMODIF4.Fill(dtMODIF4)
            End If
            ' The connection is closed only on the OK-column path, the only path that opens it.
            cnsherco3.Close()
        End If
    End Sub

End Class
