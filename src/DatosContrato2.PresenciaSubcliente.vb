' Records one worked day against a running contract for the chosen subclient when the picture box
' is clicked. It validates the selections and times, works out the day's hours, and checks the day
' against the contract period, the worker's other active day rows and closed billing months. It
' then copies the parent contract row found by NEXO into form-wide fields, finds the contracting
' line valid on that day, and inserts the day row plus, when the worker has no current assignment
' for the client, a one-day contraxref assignment, both in one transaction on ConexionPrivavia.
' Finally it reloads the day list for the chosen year and month, refreshes the total and name
' labels and moves the date picker one day forward. Many fields it uses, such as valorEmpresa,
' valorCentro, NEXO and ResTrabajadorSYDANIA, are shared and rewritten midway, so the early checks
' see their values from before the click.
Imports System.Data.SqlClient
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports System.Math
Imports Microsoft.Reporting.WinForms


Partial Public Class DatosContrato2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every failed check or query shows a message, puts the default cursor back and leaves the
    ''' method. From the insert onward each exit also closes ConexionPrivavia, so nothing
    ''' half-written stays.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1DC.Click
        ' horasdifs stays 0 when either time mask is incomplete. The 8-hour test below then
        ' passes, and the stored hours come from whatever TextBox2DC already holds.
        Dim horasdifs As Double
        Me.Cursor = Cursors.WaitCursor
        ' Mid reads the picker's date through its default string form. Positions 1-2, 4-5 and 7-10
        ' are day, month and year when that form is dd/mm/yyyy. USUARIOTXT is rebuilt as that text
        ' and passed as the date parameter in the queries below.
        Dim vardia As String = Mid(Me.DateTimePicker1DC.Value, 1, 2)
        Dim varmes As String = Mid(Me.DateTimePicker1DC.Value, 4, 2)
        Dim varyear As String = Mid(Me.DateTimePicker1DC.Value, 7, 4)
        USUARIOTXT = ""
        Dim FechaOriginal As Integer = vardia & varmes & varyear
        USUARIOTXT = vardia & "/" & varmes & "/" & varyear

        DiasSemanal = 0
        ' Counts the days of the contract period with both ends included: fechi2 on the 1st and
        ' fechs2 on the 7th give a difference of 6, plus 1, so 7.
        DiasSemanal = DateDiff("d", fechi2, fechs2) + 1

        ' Either an empty combo text or a selected value of 0 stops the click before any query.
        ' The selected value becomes CLI2, the subclient code used later in the centre,
        ' billing-lock and assignment queries.
        If ComboBox3DC.Text = "" Or ComboBox3DC.SelectedValue = 0 Then
            MsgBox("Falta seleccionar el Subcliente")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        CLI2 = ComboBox3DC.SelectedValue
        ' The job choice is required only when valorEmpresa, as it stands before the contract read
        ' further down, is not "1".
        If (ComboBox1DC.Text = "" Or ComboBox1DC.SelectedValue = 0) And valorEmpresa <> "1" Then
            MsgBox("Falta seleccionar el trabajo a efectuar")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' CDate turns the rebuilt text back into a date, so the comparison is by date, not by
        ' text. The day must lie between fechi2 and fechs2, both included.
        If CDate(USUARIOTXT) < fechi2 Or CDate(USUARIOTXT) > fechs2 Then
            MsgBox("Fecha no incluida en al contrato")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        'COMPROBACION SI QUIERE PASARSE HABER SI LE DICE QUE NO
        '00000000000000000000000000000000000000000000000000000000000000000000000000000000000000000
        Dim horasTecleadas As Double
        ' This checks the hours as typed, before any calculation. Text that does not parse as a
        ' number passes this test. Client 531 is never limited.
        If Double.TryParse(TextBox2DC.Text, horasTecleadas) AndAlso horasTecleadas > 8 AndAlso Cli <> "531" Then
            MsgBox("NO SE PUEDEN PONER MAS DE 8 HORAS")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        '00000000000000000000000000000000000000000000000000000000000000000000000000000000000000000


        Dim horasant As Integer
        Dim horasact As Integer
        horasant = (Label6.Text)
        If TextBox2DC.Text <> "" Then horasact = (TextBox2DC.Text)

        ' COMPROBACION DE HORAS INCOMPLETAS

        '"00000000000000000000000000000000000000000000000000000000000000000000000000000000000000000

        Dim lent As String
        Dim lent2 As String
        lent = MaskedTextBox1DC.Text
        Dim largo1 As Integer = lent.Length
        lent2 = MaskedTextBox2DC.Text
        Dim largo2 As Integer = lent2.Length
        ' Each time text must have at least five characters, the length of a time written HH:MM.
        ' The length is compared numerically with "5" after conversion. A shorter text stops the
        ' click and puts the focus on that box.
        If largo1 < "5" Then
            MsgBox("LA HORA DEBE TENER 4 CIFRAS")
            Me.ActiveControl = Me.MaskedTextBox1DC
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        If largo2 < "5" Then
            MsgBox("LA HORA DEBE TENER 4 CIFRAS")
            Me.ActiveControl = Me.MaskedTextBox2DC
            Me.Cursor = Cursors.Default
            Exit Sub
        End If


        '"00000000000000000000000000000000000000000000000000000000000000000000000000000000000000000
        '                                      _ - CALCULO DE HORAS- _
        'MODIFICADO(12/08/2020)
        If MaskedTextBox2DC.MaskFull And MaskedTextBox1DC.MaskFull = True Then

            Dim horaentrada As String
            Dim horasalida As String
            Dim minutos As String
            Dim xxesp As String
            ' The entry hour and entry minutes feed the midnight case below. horaentrada > "12"
            ' compares two-digit text, so entry hours "13" to "23" take the midnight branch and
            ' "00" to "12" do not.
            horaentrada = Mid(MaskedTextBox1DC.Text, 1, 2)
            horasalida = Mid(MaskedTextBox2DC.Text, 1, 2)
            minutos = Mid(MaskedTextBox1DC.Text, 4, 2)
            ' dt and dt2 carry only a time of day on the same base date, so DateDiff in minutes
            ' gives exit minus entry within a single day.
            Dim dt As Date = Format(MaskedTextBox1DC.Text, "Short Time")
            Dim dt2 As Date = Format(MaskedTextBox2DC.Text, "Short Time")
            If dt2 > dt Then
                ' Example: 08:00 to 14:30 is 390 minutes, which divided by 60 gives 6.5. The
                ' textbox shows that quotient as text.
                TextBox2DC.Text = DateDiff(DateInterval.Minute, dt, dt2) / 60
                ' horasdifs is a Double, so it keeps the fraction, as the textbox does.
                horasdifs = DateDiff(DateInterval.Minute, dt, dt2) / 60
            Else
                ' Exit not after entry with an entry hour past 12 is treated as a shift that
                ' crosses midnight. diferencia is the hours from the entry hour to 24, and the entry is
                ' moved to the same minute past midnight. Example: 22:30 to 06:00 gives diferencia = 2,
                ' then 00:30 to 06:00 is 330 minutes = 5.5, total 7.5.
                If horaentrada > "12" Then
                    Dim diferencia As Double
                    diferencia = 24 - horaentrada
                    ' Each of the quarter-hour branches yields the same time the Else branch would
                    ' build from that minute value. Any two-digit minute becomes that minute past
                    ' midnight.
                    If minutos = "00" Then
                        dt = CDate("00:00")
                    ElseIf minutos = "15" Then
                        dt = CDate("00:15")
                    ElseIf minutos = "30" Then
                        dt = CDate("00:30")
                    ElseIf minutos = "45" Then
                        dt = CDate("00:45")
                    Else
                        dt = CDate("00:" & minutos)
                    End If

                    TextBox2DC.Text = DateDiff(DateInterval.Minute, dt, dt2) / 60 + diferencia
                    horasdifs = DateDiff(DateInterval.Minute, dt, dt2) / 60 + diferencia
                Else
                    ' Entry at 12 or earlier with exit not after it, including equal times, is
                    ' also a shift past midnight: 24 hours are added to exit minus entry.
                    TextBox2DC.Text = (DateDiff(DateInterval.Minute, dt, dt2) + 1440) / 60
                    horasdifs = (DateDiff(DateInterval.Minute, dt, dt2) + 1440) / 60

                End If

            End If
        End If
        '"00000000000000000000000000000000000000000000000000000000000000000000000000000000000000000

        If horasdifs > 8 And Cli <> "531" Then
            ' Tests the hours from the calculation above. Client 531 is exempt, as
            ' in the text check earlier.
            TextBox2DC.BackColor = Color.Coral
            MsgBox("NO SE PUEDEN PONER MAS DE 8 HORAS")
            MaskedTextBox1DC.Select()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If


        ' HorasDia takes the calculated hours here but is set again below from TextBox2DC. The
        ' stored value is therefore the textbox text: the calculation when both masks were full,
        ' the typed hours otherwise.
        HorasDia = horasdifs
        Dim vardia2 As String = Mid(DateTimePicker1DC.Value, 1, 2)
        Dim varmes2 As String = Mid(DateTimePicker1DC.Value, 4, 2)
        Dim varyear2 As String = Mid(DateTimePicker1DC.Value, 7, 4)
        USUARIOTXT = ""
        FechaOriginal = vardia2 & varmes2 & varyear2
        ' Built the same way from the same picker value as above, so USUARIOTXT holds the same
        ' dd/mm/yyyy text.
        USUARIOTXT = vardia2 & "/" & varmes2 & "/" & varyear2

        Dim dateinit As Date = DateTimePicker1DC.Value
        ' dayfin is the moment of the click. Its string form is written as FECHARECEPCION of the
        ' new row.
        Dim dayfin As Date = Now
        Dim ContUser = 1

        ' These shared fields describe the single day being entered: the same date as start and
        ' end, and the raw entry and exit texts.
        Can = 1
        Resfechaini = USUARIOTXT
        Resfechafin = USUARIOTXT
        Reshoraini = MaskedTextBox1DC.Text
        Reshorafin = MaskedTextBox2DC.Text
        HorasDia = TextBox2DC.Text
        'PARA CALCULO DE PORCENTAJES
        Try
            ' Share of contract hours: HorasDia times Varinicial divided by Canthoras, formatted
            ' to two decimals. Example: 4 hours, Varinicial 100 and Canthoras 8 give 50.00. The
            ' result is written to PARCIALIDAD. If the calculation throws, porcentaje1 keeps the
            ' value it held before.
            porcentaje1 = ((HorasDia * Varinicial) / Canthoras)
            porcentaje1 = Format(porcentaje1, "0.00")
        Catch ex As Exception
        End Try


        ' Looks up the category name for CAT as it stands before the contract read. A failed query
        ' stops the click here. CATE is later replaced by the contract's CATEGORIA before anything
        ' is written.
        Dim cmC3 As New SqlCommand("SELECT canombre FROM CATEGO WHERE (cacodigo = @cat)", ConexionSYDANIA)
        cmC3.Parameters.AddWithValue("@cat", CAT & "")
        Dim adC3 As New SqlDataAdapter(cmC3)
        Dim dtC3 As New DataTable()

        Try
            adC3.Fill(dtC3)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        CATE = Convert.ToString(dtC3.Rows(0)("canombre"))
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'COMPROBAR SI EL TRABAJADOR PUEDE TENER LA REPETICION
        Dim cmC1 As New SqlCommand("SELECT  idtrabajador, FECHAINICIO, sum(horas) as totalhoras,cliente FROM Restauracion WHERE 
                                        idtrabajador = @trabajador AND (ESTADO IS NULL OR ( ESTADO <> 'C' and ESTADO <> 'F' AND ESTADO <> 'P' )) AND
                                        (tipocontrato = 'DIARIO DE CONTRATO' ) and EMPRESA = @empresa and
                                         ((FECHAINICIO = @fecha))
                                        group by idtrabajador, FECHAINICIO,cliente", ConexionPrivavia)
        ' ResTrabajadorSYDANIA and valorEmpresa are used as they stand on entry. The contract read
        ' further down reassigns both, so this check sees whatever they held before the click.
        cmC1.Parameters.AddWithValue("@trabajador", ResTrabajadorSYDANIA & "")
        cmC1.Parameters.AddWithValue("@empresa", valorEmpresa & "")
        cmC1.Parameters.AddWithValue("@fecha", USUARIOTXT)
        Dim adC1 As New SqlDataAdapter(cmC1)
        Dim dtC1 As New DataTable()
        Try
            adC1.Fill(dtC1)
        Catch ex As Exception
            MsgBox("No se ha podido comprobar si tiene mas presencias este dia", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' A row here means the worker already has an active day row on this date for the same
        ' company. Active means ESTADO is empty or not C, F or P. Rows are grouped by client, and
        ' only the first group's client and hours appear in the question. Answering No stops the
        ' click.
        If dtC1.Rows.Count > 0 Then
            Dim totalhoras1 As Double = Convert.ToDouble(dtC1.Rows(0)("totalhoras"))
            If MsgBox("EL TRABAJADOR " & ResTrabajador & " YA TIENE UNA PETICION ASIGNADA EL MISMO DIA EN " & Trim(Convert.ToString(dtC1.Rows(0)("CLIENTE"))) & " CON " & totalhoras1 & " HORAS", MsgBoxStyle.YesNo, "¿SE LA ASIGNAMOS TAMBIEN?") = MsgBoxResult.No Then
                Me.Cursor = Cursors.Default
                Exit Sub
            Else
                totalhoras1 = totalhoras1 + Convert.ToDouble(TextBox2DC.Text)
            End If
        End If

        '''''''''''''''''''''''''''''''''''''''''''''''
        'NUMERACION DE LA PETICION
        Dim cmC As New SqlCommand(" SELECT MAX(ID) ID FROM Restauracion", ConexionPrivavia)
        ' The new row's ID is the table's highest ID plus one, read before the transaction begins.
        ' For example, a highest ID of 1200 gives 1201.
        Dim adC As New SqlDataAdapter(cmC)
        Dim dtC As New DataTable()
        Try
            adC.Fill(dtC)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        Dim cf15 As Integer = Convert.ToString(dtC.Rows(0)("ID"))
        cf15 = cf15 + 1

        'ZONA IMPOSIBLE DE HACERLO CON ARRAY (O SI??)
        '00000000000000000000000000000000000000000000000000000000000000000000000000000000000

        Cadena1 = ""
        ' Cadena1 is emptied just above, so the year is always added in the first form. ANNO keeps
        ' the selected year, and the text built here is pasted into the day-list query at the end.
        ANNO = ComboBox5DC.SelectedItem
        If Cadena1 = "" Then
            Cadena1 = " AND YEAR(fechainicio)='" & ComboBox5DC.SelectedItem & "' "
        Else
            Cadena1 = Cadena1 & " AND YEAR(fechainicio)='" & ComboBox5DC.SelectedItem & "'"
        End If

        ' The month case appends its number and sets MES. With ABRIL the filter ends in AND
        ' MONTH(fechainicio)='4' and MES is "4". A month text matching no case leaves only the
        ' year filter, and MES keeps its earlier value.
        Select Case ComboBox7DC.SelectedItem
            Case "ENERO"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='1'"
                    MES = "1"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='1'"
                    MES = "1"
                End If
            Case "FEBRERO"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='2'"
                    MES = "2"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='2'"
                    MES = "2"
                End If
            Case "MARZO"
                MES = "3"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='3'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='3'"
                End If
            Case "ABRIL"
                MES = "4"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='4'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='4'"
                End If
            Case "MAYO"
                MES = "5"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='5'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='5'"
                End If
            Case "JUNIO"
                MES = "6"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='6'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='6'"
                End If
            Case "JULIO"
                MES = "7"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='7'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='7'"
                End If
            Case "AGOSTO"
                MES = "8"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='8'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='8'"
                End If
            Case "SEPTIEMBRE"
                MES = "9"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='9'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='9'"
                End If
            Case "OCTUBRE"
                MES = "10"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='10'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='10'"
                End If
            Case "NOVIEMBRE"
                MES = "11"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='11'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='11'"
                End If

            Case "DICIEMBRE"
                MES = "12"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='12'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='12'"
                End If


        End Select

        '00000000000000000000000000000000000000000000000000000000000000000000000000000000000
        '
        'CONSULTAMOS EL CONTRATO
        Dim cmC2 As New SqlCommand("select ID, FECHAINICIO, FECHAFIN, FECHARECEPCION, HORAENTRADA, HORASALIDA, HORAENTRADA2, HORASALIDA2, RECIBIDOPOR,
                                                    IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, CLIENTE, SUBCLIENTE, CATEGORIA, SALON, GRUPO, pedidopor, observaciones,CONFIRMADO,RESUELTA,
                                                    MODIFICADA, CONTABILIZADA, IDPADRE,TIPOCONTRATO, horas, EMPRESA, CENTRO, HORASCONTRATO, departamento, IDTRABAJADOR, TRABAJADOR, CPD, NEXO,
                                                    LETRACONTRATO,NOVOFACTURAR,NOVOFUNCIONES,NOVOSERVICIO,NOVODIMENSION,NOVOSALON,NOVOEVENTO, DNI, IDDPTO, PROYECTO,idpadre,SERVICIOOETT,HABITAOHORAS, linea,contraserv,zona,
                                                    contrato,zona2
                                                    from  Restauracion where NEXO = @nexo and (TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN') ", ConexionPrivavia)
        ' The contract is the row with this NEXO that is neither a day row nor PRESENCIA SIN. Row
        ' 0 of this table supplies every contract field copied below, and also the cliente shown
        ' at the end.
        cmC2.Parameters.AddWithValue("@nexo", NEXO & "")
        Dim adC2 As New SqlDataAdapter(cmC2)
        Dim dtC2 As New DataTable()
        Try
            adC2.Fill(dtC2)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        '''''''''''''''''''

        Dim cmC6 As New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE,cclzona, cclfax FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @cli) AND ( CLEMPRESA = @empresa AND CLCENTRO = @centro ) and cclCENTROCLIENTE = @cli2 AND 
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'    and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.'", ConexionSYDANIA)
        ' Finds the subclient centre for Cli and CLI2 within valorEmpresa and valorCentro as they
        ' stand before the contract read. Blocked centres and the listed placeholder names are
        ' skipped.
        cmC6.Parameters.AddWithValue("@cli", Cli & "")
        cmC6.Parameters.AddWithValue("@empresa", valorEmpresa & "")
        cmC6.Parameters.AddWithValue("@centro", valorCentro & "")
        cmC6.Parameters.AddWithValue("@cli2", CLI2 & "")

        Dim adC6 As New SqlDataAdapter(cmC6)
        Dim dtC6 As New DataTable()

        Try
            adC6.Fill(dtC6)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' With no matching centre row, the zone and fax are left empty.
        VarZona = ""
        varzona2 = ""
        Varzonafax = ""
        Try
            ' cclzona goes to both VarZona and varzona2. cclfax goes to Varzonafax, which is
            ' written to the zona2 column. A missing row leaves all three empty.
            VarZona = Convert.ToString(dtC6.Rows(0)("cclzona"))
            varzona2 = Convert.ToString(dtC6.Rows(0)("cclzona"))
            Varzonafax = Convert.ToString(dtC6.Rows(0)("cclfax"))
        Catch ex As Exception
        End Try


        '''''''''''''''''''
        'PON RESTAURACION
        ResIDPadre = Convert.ToString(dtC2.Rows(0)("IDPADRE"))
        ' From here the contract row overwrites the shared fields, including valorEmpresa,
        ' ResTrabajadorSYDANIA and NEXO, which the checks above used with their earlier values.
        CAT = Convert.ToString(dtC2.Rows(0)("IDCATEGORIA"))
        CliE = TextBox8DC.Text
        CLIE2 = ComboBox3DC.Text
        CATE = Convert.ToString(dtC2.Rows(0)("CATEGORIA"))
        PedidoPor = Convert.ToString(dtC2.Rows(0)("pedidopor"))
        Observa = Convert.ToString(dtC2.Rows(0)("observaciones"))
        ResTipoContrato = Convert.ToString(dtC2.Rows(0)("TIPOCONTRATO"))

        valorEmpresa = Convert.ToString(dtC2.Rows(0)("EMPRESA"))
        ' Only "99" survives this step. Madrid sets "1" and hides the centre label and selector,
        ' but any value other than "99" is then replaced by the contract's CENTRO. Any other item
        ' leaves whatever valorCentro held before.
        Select Case ComboBox2DC.SelectedItem
            Case "Madrid"
                valorCentro = "1"
                Me.Label1.Visible = False
                Me.ComboBox2DC.Visible = False
            Case "Servicios internos"
                valorCentro = "99"
            Case Else

        End Select
        If valorCentro <> "99" Then
            valorCentro = Convert.ToString(dtC2.Rows(0)("CENTRO"))
        End If
        HorasContrato = Convert.ToString(dtC2.Rows(0)("HORASCONTRATO"))
        Dpto = Convert.ToString(dtC2.Rows(0)("departamento"))
        ResTrabajadorSYDANIA = Convert.ToString(dtC2.Rows(0)("IDTRABAJADOR"))
        ResTrabajador = Convert.ToString(dtC2.Rows(0)("TRABAJADOR"))
        ' cpd is always written as the fixed text "9999999999".
        cpd = "9999999999"
        NEXO = Convert.ToString(dtC2.Rows(0)("NEXO"))

        Dim fehaf As String = Convert.ToString(dtC2.Rows(0)("FECHAFIN"))
        letra = Convert.ToString(dtC2.Rows(0)("LETRACONTRATO"))
        NOVOFACTURAR = Convert.ToString(dtC2.Rows(0)("NOVOFACTURAR"))
        NOVOFUNCIONES = Convert.ToString(dtC2.Rows(0)("NOVOFUNCIONES"))
        NOVOSERVICIO = Convert.ToString(dtC2.Rows(0)("NOVOSERVICIO"))
        DNI = Convert.ToString(dtC2.Rows(0)("DNI"))
        NOVODIMENSION = Convert.ToString(dtC2.Rows(0)("NOVODIMENSION"))
        NOVOSALON = Convert.ToString(dtC2.Rows(0)("NOVOSALON"))
        NOVOEVENTO = Convert.ToString(dtC2.Rows(0)("NOVOEVENTO"))
        VarIDDPTO = Convert.ToString(dtC2.Rows(0)("IDDPTO"))
        VarProyecto = Convert.ToString(dtC2.Rows(0)("PROYECTO"))

        VarServicioOEtt = Convert.ToString(dtC2.Rows(0)("SERVICIOOETT"))
        VarHabitaoHoras = Convert.ToString(dtC2.Rows(0)("HABITAOHORAS"))

        Dim mesfact As String
        Dim yearfact As String
        ' The billing month and year are positions 4-5 and 7-10 of the dd/mm/yyyy text.
        mesfact = Mid(USUARIOTXT, 4, 2)
        yearfact = Mid(USUARIOTXT, 7, 4)

        Dim rej As New SqlCommand("SELECT * FROM CLIENTESCERRADOS
         WHERE  ccEMPRESA = @empresa AND ccCENTRO = @centro and 
         CCIDCLIENTE = @cli AND CCIDSUBCLIENTE = @cli2 and ccmes = @mes AND 
         ccyear = @anio", ConexionPrivavia)
        ' A CLIENTESCERRADOS row for this company, centre, client, subclient, month and year
        ' blocks the day, unless VarAcceso is "10".
        rej.Parameters.AddWithValue("@empresa", valorEmpresa)
        rej.Parameters.AddWithValue("@centro", valorCentro)
        rej.Parameters.AddWithValue("@cli", Cli & "")
        rej.Parameters.AddWithValue("@cli2", CLI2 & "")
        rej.Parameters.AddWithValue("@mes", mesfact)
        rej.Parameters.AddWithValue("@anio", yearfact)
        Dim ade As New SqlDataAdapter(rej)
        Dim dtt As New DataTable()
        ade.Fill(dtt)
        Dim rowcount As Integer = dtt.Rows.Count
        If rowcount > 0 And VarAcceso <> "10" Then
            MsgBox("Ya esta facturada, para cualquier cambio habla con Julián")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If


        '00000000000000000000000'
        Dim cpp As String

        ' cpp keeps the contract value untrimmed and is what the day row stores. contrato is the
        ' trimmed copy used for the contraxref lookup and the new assignment.
        cpp = (Convert.ToString(dtC2.Rows(0)("contrato")))

        ' Both sides are strings, so this is a text comparison. An empty value or "0" stops the
        ' click, while "123" passes.
        If Convert.ToString(dtC2.Rows(0)("contrato")) > "0" Then
            contrato = Trim(Convert.ToString(dtC2.Rows(0)("contrato")))
        Else
            MsgBox("La petición no tiene asignado nº de contrato, avisa a administración para que se lo asigne", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        'LINEA DE CONTRATACION.-----------------------------------
        Dim CadenaLinea As String
        Dim LineaEmpresa As String = ""
        Dim LineaCliente As String = ""
        CadenaLinea = ""
        ' Every branch builds the same filter text; only the company and client values differ.
        ' With valorEmpresa "1" and a zone, the zone's first character is the company and
        ' characters 2 to 4 are the client, so zone "2345" gives "2" and "345". Otherwise the
        ' contract company and TextBox11DC are used.
        If VarZona <> "" Then
            If valorEmpresa = "1" Then
                CadenaLinea = "sliempresa = @sliempresa AND slicliente = @slicliente"
                LineaEmpresa = Mid(VarZona, 1, 1)
                LineaCliente = Mid(VarZona, 2, 3)
            Else
                CadenaLinea = "sliempresa = @sliempresa AND slicliente = @slicliente"
                LineaEmpresa = valorEmpresa
                LineaCliente = Me.TextBox11DC.Text
            End If
        Else
            CadenaLinea = "sliempresa = @sliempresa AND slicliente = @slicliente"
            LineaEmpresa = valorEmpresa
            LineaCliente = Me.TextBox11DC.Text
        End If
        ' The database name is built from "no3" and ModoSG, so ModoSG decides which database's
        ' servlineas table is read. The contraxref statements below are built the same way.
        Dim cmC13 As New SqlCommand("SELECT [sliempresa]
      ,[slicentro]
      ,[sliservcontra]
      ,[slilinea]
      ,[slicliente]
      ,[slicencli]
      ,[sliobservaciones]
        FROM [no3" & ModoSG & "].[dbo].[servlineas]
        where " & CadenaLinea & " AND slicentro = @centro AND 
         ((slifechaini <= @fecha and slifechafinprev is null) or 
        (slifechaini <= @fecha and [slifechafinprev] >= @fecha))

        order by sliempresa, slicliente", ConexionPrivavia)
        ' A line is valid on the day when it started on or before it and its planned end is empty
        ' or not earlier. The row of the chosen line (VarLinea) supplies VarContraServ, else the
        ' first row in sliempresa and slicliente order.
        cmC13.Parameters.AddWithValue("@sliempresa", LineaEmpresa)
        cmC13.Parameters.AddWithValue("@slicliente", LineaCliente)
        cmC13.Parameters.AddWithValue("@centro", valorCentro)
        cmC13.Parameters.AddWithValue("@fecha", USUARIOTXT)


        Dim dt13 As DataTable = New DataTable()

        Dim adaptador13 As New SqlDataAdapter(cmC13)
        Try
            adaptador13.Fill(dt13)
            If dt13.Rows.Count > 0 Then
                VarContraServ = Convert.ToString(dt13.Rows(0)("sliservcontra"))
                ' The loop does not stop at a match. When several rows have slilinea equal to
                ' VarLinea, the last one in the sort order supplies VarContraServ.
                For Each FilaLinea As DataRow In dt13.Rows
                    If Convert.ToString(FilaLinea("slilinea")) = VarLinea Then VarContraServ = Convert.ToString(FilaLinea("sliservcontra"))
                Next
            Else
                ' An empty result and a failed query give the same message. Both stop the click
                ' before anything is written.
                MsgBox("No encuentro la linea de contratación, selecciona una y si no hay, habla con Tomás o Informatica para que incluya la zona", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox("No encuentro la linea de contratación, selecciona una y si no hay, habla con Tomás o Informatica para que incluya la zona", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        'FIN LINEA DE CONTRATACION.-------------------------------------
        Dim cmC3PP As New SqlCommand("INSERT INTO Restauracion (ID, FECHAINICIO, FECHAFIN, FECHARECEPCION, HORAENTRADA, HORASALIDA, RECIBIDOPOR, 
            IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, CLIENTE, SUBCLIENTE, CATEGORIA, SALON, GRUPO, pedidopor, observaciones,CONFIRMADO,RESUELTA,
            MODIFICADA, CONTABILIZADA, IDPADRE,TIPOCONTRATO, horas, EMPRESA, CENTRO, HORASCONTRATO,departamento, IDTRABAJADOR, TRABAJADOR, CPD, NEXO,HORAENTRADA2, 
            HORASALIDA2,horas2, LETRACONTRATO,NOVOFACTURAR,NOVOFUNCIONES,NOVOSERVICIO,NOVODIMENSION,NOVOSALON,NOVOEVENTO, 
            DNI, IDDPTO, PROYECTO,SERVICIOOETT,HABITAOHORAS,PARCIALIDAD,estado, linea,contraserv,zona,version,contrato,zona2) 
            VALUES(@id,@fecha,@fecha,@fecharecepcion,@horaentrada,
            @horasalida,@recibidopor,
            @cli,@cli2,@cat,@clie,@clie2,@cate,@salon,@grupo,
            @pedidopor,@observa,'S' ,'S','N','S',@idpadre,'DIARIO DE CONTRATO',
            @param1,@empresa,@centro,@horascontrato,@dpto,@idtrabajador
            ,@trabajador,@cpd,@nexo,@horaentrada,
            @horasalida, @param1, @letra,@novofacturar,@novofunciones,@novoservicio,@novodimension,
            @novosalon,@novoevento,@dni,@iddpto,@proyecto,@servicioett,
            @habitaohoras,@param2,'L',@linea,@contraserv,@zona,@version,@contrato,@zona2)", ConexionPrivavia)
        ' The day is both FECHAINICIO and FECHAFIN. HORAENTRADA2 and HORASALIDA2 repeat the first
        ' times, and horas and horas2 both take HorasDia. The row is written as DIARIO DE CONTRATO
        ' with CONFIRMADO, RESUELTA and CONTABILIZADA 'S', MODIFICADA 'N', estado 'L', and
        ' porcentaje1 as PARCIALIDAD.
        cmC3PP.Parameters.AddWithValue("@id", cf15)
        cmC3PP.Parameters.AddWithValue("@fecha", USUARIOTXT)
        cmC3PP.Parameters.AddWithValue("@fecharecepcion", CStr(dayfin))
        cmC3PP.Parameters.AddWithValue("@horaentrada", MaskedTextBox1DC.Text)
        cmC3PP.Parameters.AddWithValue("@horasalida", MaskedTextBox2DC.Text)
        cmC3PP.Parameters.AddWithValue("@recibidopor", NOMBREACCESO & "")
        cmC3PP.Parameters.AddWithValue("@cli", Cli & "")
        cmC3PP.Parameters.AddWithValue("@cli2", CLI2 & "")
        cmC3PP.Parameters.AddWithValue("@cat", CAT)
        cmC3PP.Parameters.AddWithValue("@clie", CliE)
        cmC3PP.Parameters.AddWithValue("@clie2", CLIE2)
        cmC3PP.Parameters.AddWithValue("@cate", CATE)
        cmC3PP.Parameters.AddWithValue("@salon", TextBox3DC.Text)
        cmC3PP.Parameters.AddWithValue("@grupo", TextBox1DC.Text)
        cmC3PP.Parameters.AddWithValue("@pedidopor", PedidoPor)
        cmC3PP.Parameters.AddWithValue("@observa", Observa)
        cmC3PP.Parameters.AddWithValue("@idpadre", ResIDPadre)
        cmC3PP.Parameters.AddWithValue("@empresa", valorEmpresa)
        cmC3PP.Parameters.AddWithValue("@centro", valorCentro)
        cmC3PP.Parameters.AddWithValue("@horascontrato", HorasContrato)
        cmC3PP.Parameters.AddWithValue("@dpto", Dpto)
        cmC3PP.Parameters.AddWithValue("@idtrabajador", ResTrabajadorSYDANIA)
        cmC3PP.Parameters.AddWithValue("@trabajador", ResTrabajador)
        cmC3PP.Parameters.AddWithValue("@cpd", cpd)
        cmC3PP.Parameters.AddWithValue("@nexo", NEXO)
        cmC3PP.Parameters.AddWithValue("@letra", letra & "")
        cmC3PP.Parameters.AddWithValue("@novofacturar", NOVOFACTURAR & "")
        cmC3PP.Parameters.AddWithValue("@novofunciones", NOVOFUNCIONES & "")
        cmC3PP.Parameters.AddWithValue("@novoservicio", NOVOSERVICIO & "")
        cmC3PP.Parameters.AddWithValue("@novodimension", NOVODIMENSION & "")
        cmC3PP.Parameters.AddWithValue("@novosalon", NOVOSALON & "")
        cmC3PP.Parameters.AddWithValue("@novoevento", NOVOEVENTO & "")
        cmC3PP.Parameters.AddWithValue("@dni", DNI & "")
        cmC3PP.Parameters.AddWithValue("@iddpto", VarIDDPTO & "")
        cmC3PP.Parameters.AddWithValue("@proyecto", Trim(TextBoxpDC.Text))
        cmC3PP.Parameters.AddWithValue("@servicioett", VarServicioOEtt & "")
        cmC3PP.Parameters.AddWithValue("@habitaohoras", VarHabitaoHoras & "")
        cmC3PP.Parameters.AddWithValue("@linea", VarLinea & "")
        cmC3PP.Parameters.AddWithValue("@contraserv", VarContraServ & "")
        cmC3PP.Parameters.AddWithValue("@zona", VarZona & "")
        cmC3PP.Parameters.AddWithValue("@version", VERSIONsgt & "")
        cmC3PP.Parameters.AddWithValue("@contrato", cpp)
        cmC3PP.Parameters.AddWithValue("@zona2", Varzonafax & "")
        'ACBA AL INSERT PARA NOVEDADES
        Dim adC3PP As New SqlDataAdapter(cmC3PP)
        Dim dtC3PP As New DataTable()
        ' These two parameters can be added after the adapter is built because parameters are only
        ' read when the command runs.
        cmC3PP.Parameters.AddWithValue("@param1", HorasDia)
        cmC3PP.Parameters.AddWithValue("@param2", porcentaje1)
        ' The day row and its assignment are written in one transaction, so a failed step below
        ' leaves neither. Closing the connection rolls back what is not committed.
        Dim trDia As SqlTransaction = Nothing
        Try
            ' The connection is opened before Fill because Fill leaves an already open connection
            ' open, which keeps the transaction alive for the commands below. Each command run on
            ' this connection while the transaction is pending must carry trDia, or SqlClient
            ' refuses it. Here Fill runs the INSERT, and its DataTable stays empty.
            ConexionPrivavia.Open()
            trDia = ConexionPrivavia.BeginTransaction()
            cmC3PP.Transaction = trDia
            adC3PP.Fill(dtC3PP)

        Catch ex As Exception
            ConexionPrivavia.Close()

            MsgBox("No se ha podido crear la presencia de otro centro", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        'PONER CONTRAXREF
        'SOLO ALTAS----------------------------------------------------


        'ver si existe el contrato
        Dim cmCR As New SqlCommand("select [cxtipsal],[cxcatesalario],[cxhorasdia]  FROM [no3" & ModoSG & "].[dbo].[contraxref] 
        where cxtipoxcontra = 'cse' and cxempresa = @empresa and [cxcentrocontrato] = @centro
          and cxcontrato = @contrato and [cxtrabajador] = @trabajador and 
          ([cxfechafinreal] is null or cxfechafinreal >= @fecha)", ConexionPrivavia)
        ' The day row is written but not committed when this runs. Any exit from here on closes the
        ' connection, which takes that row back, and the list stays as it was. The lookup needs an
        ' open 'cse' contract for this worker whose real end is empty or not before the day. With
        ' no such row, Rows(0) throws inside the Try and the message is shown.
        cmCR.Parameters.AddWithValue("@empresa", valorEmpresa)
        cmCR.Parameters.AddWithValue("@centro", valorCentro)
        cmCR.Parameters.AddWithValue("@contrato", Trim(contrato))
        cmCR.Parameters.AddWithValue("@trabajador", ResTrabajadorSYDANIA)
        cmCR.Parameters.AddWithValue("@fecha", USUARIOTXT)
        Dim adCR As New SqlDataAdapter(cmCR)
        Dim dtCR As New DataTable()
        Dim cxtipsal
        Dim cxcatesalario
        Dim cxhorasdia
        cmCR.Transaction = trDia
        Try
            adCR.Fill(dtCR)
            ' cxtipsal and cxcatesalario come from the worker's open 'cse' contract and are copied
            ' into the new assignment below.
            cxtipsal = Convert.ToString(dtCR.Rows(0)("cxtipsal"))
            cxcatesalario = Convert.ToString(dtCR.Rows(0)("cxcatesalario"))
            cxhorasdia = Convert.ToString(dtCR.Rows(0)("cxhorasdia"))
        Catch ex As Exception
            ConexionPrivavia.Close()
            MsgBox("No se ha podido encontrar el contrato inicial", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' Asignar contrato
        Dim cmC1F As New SqlCommand("select * from contraxref
        where (cxfechafinprev >= @fecha ) and cxcliente = @cli and cxempresa = @empresa and cxtrabajador = @trabajador and [cxcentrocontrato] = @centro
        and cxcausabaja is null", ConexionSYDANIA)
        ' This check runs on ConexionSYDANIA, outside trDia. It looks for an assignment for this
        ' client, company, worker and centre with no leave cause and a planned end on or after the
        ' day.
        cmC1F.Parameters.AddWithValue("@fecha", USUARIOTXT)
        cmC1F.Parameters.AddWithValue("@cli", Cli & "")
        cmC1F.Parameters.AddWithValue("@empresa", valorEmpresa)
        cmC1F.Parameters.AddWithValue("@trabajador", ResTrabajadorSYDANIA)
        cmC1F.Parameters.AddWithValue("@centro", valorCentro)
        Dim adC1F As New SqlDataAdapter(cmC1F)
        Dim dtC1F As New DataTable()
        Try
            adC1F.Fill(dtC1F)
        Catch ex As Exception
            ConexionPrivavia.Close()
            MsgBox("No se ha podido ver las aginaciones actuales", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' With no current assignment, a one-day 'CSE' assignment is inserted: start, planned end
        ' and real end are all the day, the leave cause is '1', and HorasDia fills the weekly,
        ' daily and Monday hours. With one, no assignment is written and only the day row is
        ' committed.
        If dtC1F.Rows.Count = 0 Then
            Dim cmCRP As New SqlCommand("INSERT INTO [no3" & ModoSG & "].[dbo].[contraxref] ([cxempresa]
            ,[cxcentrocontrato] ,[cxcontrato] ,[cxcentroxcontra] ,[cxtipoxcontra] ,[cxcodigoxcontra] ,[cxlineaxcontra] ,[cxtrabajador] ,[cxcliente] ,[cxcencli] ,[cxfechaini] ,[cxfechafinprev]  ,[cxfechafinreal] ,[cxcausabaja]
            ,[cxcatepuesto] ,[cxcatesalario] ,[cxtipsal] ,[cxhorassemana] ,[cxhorasdia] ,[cxhorlun]  ,[cxsatisfechocliente] ,[cxsatisfechotrabajador] ,[cxfechaultmodif] ,[cxsuplencia] ) 
              VALUES(@empresa,@centro,@contrato,@centro,'CSE',
              @contraserv,@linea,@trabajador,@cli,@cli2,@fecha,@fecha,@fecha,'1',@cat,
              @catesalario,@tipsal,@param1 ,@param1,@param1,'S','S',@fechamodif,'N')", ConexionPrivavia)
            cmCRP.Parameters.AddWithValue("@empresa", valorEmpresa)
            cmCRP.Parameters.AddWithValue("@centro", valorCentro)
            cmCRP.Parameters.AddWithValue("@contrato", contrato)
            cmCRP.Parameters.AddWithValue("@contraserv", VarContraServ & "")
            cmCRP.Parameters.AddWithValue("@linea", VarLinea & "")
            cmCRP.Parameters.AddWithValue("@trabajador", ResTrabajadorSYDANIA)
            cmCRP.Parameters.AddWithValue("@cli", Cli & "")
            cmCRP.Parameters.AddWithValue("@cli2", CLI2 & "")
            cmCRP.Parameters.AddWithValue("@fecha", USUARIOTXT)
            cmCRP.Parameters.AddWithValue("@cat", CAT)
            cmCRP.Parameters.AddWithValue("@catesalario", cxcatesalario & "")
            cmCRP.Parameters.AddWithValue("@tipsal", cxtipsal & "")
            ' fechaultmodif is today's date as text, while the other dates are the worked day.
            cmCRP.Parameters.AddWithValue("@fechamodif", CStr(Now.Date))
            Dim adCRP As New SqlDataAdapter(cmCRP)
            Dim dtCRP As New DataTable()
            cmCRP.Parameters.AddWithValue("@param1", HorasDia)
            cmCRP.Transaction = trDia
            Try
                adCRP.Fill(dtCRP)
            Catch ex As Exception
                ConexionPrivavia.Close()
                MsgBox("No se ha podido hacer la asignacion", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
        End If
        ' The commit makes the day row and any new assignment permanent together. After the close,
        ' later Fill calls on this connection open and close it themselves.
        trDia.Commit()
        ConexionPrivavia.Close()

        '''''''''''''''''''''''''''''''''''''''''''''''''''
        'EMPEZAMOS A METER DIAS
        '''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim cmCDias As New SqlCommand("Select cliente, subcliente,FECHAINICIO, HORAENTRADA, HORASALIDA, horas, salon, grupo,proyecto,id, nexo,NOVOFACTURAR,NOVOFUNCIONES,
                                    NOVOSERVICIO,NOVODIMENSION,NOVOSALON,NOVOEVENTO, idpadre,contrato,observaciones
                                    FROM RESTAURACION WHERE NEXO = @nexo and (TIPOCONTRATO = 'DIARIO DE CONTRATO')" & Cadena1 & "   
                                    order by FECHAINICIO", ConexionPrivavia)
        ' Lists the day rows of the same NEXO, restricted by Cadena1 to the selected year and
        ' month and ordered by date. A newly entered day shows only when it falls in that month.
        cmCDias.Parameters.AddWithValue("@nexo", Trim(NEXO))
        Dim dt3 As DataTable = New DataTable()
        Dim adaptador As New SqlDataAdapter(cmCDias)
        Try
            adaptador.Fill(dt3)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' Column indexes follow the SELECT order. Columns 0 to 7 and 19 are shown with headers and
        ' widths, and 8 to 18 are hidden.
        DataGridView1DC.DataSource = dt3
        DataGridView1DC.Columns(0).HeaderText = "Cliente"
        DataGridView1DC.Columns(0).Width = 260
        DataGridView1DC.Columns(1).HeaderText = "Subcliente"
        DataGridView1DC.Columns(1).Width = 210
        DataGridView1DC.Columns(2).HeaderText = "Fecha"
        DataGridView1DC.Columns(2).Width = 75
        DataGridView1DC.Columns(3).HeaderText = "Entrada"
        DataGridView1DC.Columns(3).Width = 55
        DataGridView1DC.Columns(4).HeaderText = "Salida"
        DataGridView1DC.Columns(4).Width = 55
        DataGridView1DC.Columns(5).HeaderText = "Horas"
        DataGridView1DC.Columns(5).Width = 50
        DataGridView1DC.Columns(6).HeaderText = "Ubicación"
        DataGridView1DC.Columns(6).Width = 150
        DataGridView1DC.Columns(7).HeaderText = "Grupo"
        DataGridView1DC.Columns(7).Width = 150
        DataGridView1DC.Columns(8).HeaderText = "Proyecto"
        DataGridView1DC.Columns(8).Visible = False
        DataGridView1DC.Columns(9).Visible = False
        DataGridView1DC.Columns(10).Visible = False
        DataGridView1DC.Columns(11).Visible = False
        DataGridView1DC.Columns(12).Visible = False
        DataGridView1DC.Columns(13).Visible = False
        DataGridView1DC.Columns(14).Visible = False
        DataGridView1DC.Columns(15).Visible = False
        DataGridView1DC.Columns(16).Visible = False
        DataGridView1DC.Columns(17).Visible = False
        DataGridView1DC.Columns(18).Visible = False
        DataGridView1DC.Columns(19).HeaderText = "Observación interna"
        DataGridView1DC.Columns(19).Width = 150
        ' Headers 0 to 8 and 19 are coloured, including hidden column 8.
        DataGridView1DC.Columns(19).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(0).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(1).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(2).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(3).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(4).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(5).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(6).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(7).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns(8).HeaderCell.Style.BackColor = Color.Orange
        'CONSULTA RESTAURACION -TOTAL HORAS
        Dim cmC4 As New SqlCommand("Select (SELECT sum(horas) FROM Restauracion WHERE NEXO = @nexo and TIPOCONTRATO = 'DIARIO DE CONTRATO') as TotalHoras,
                                    TRABAJADOR, cliente, HorasContrato, contrato,HORAENTRADA, HORASALIDA, HORAENTRADA2, HORASALIDA2, salon, grupo, horas,idpadre
                                    FROM RESTAURACION WHERE NEXO = @nexo", ConexionPrivavia)
        ' Returns one row per row with this NEXO. Each row carries the same TotalHoras subquery:
        ' the hours of all the contract's day rows across every month, not only the listed month.
        cmC4.Parameters.AddWithValue("@nexo", NEXO)
        Dim adC4 As New SqlDataAdapter(cmC4)
        Dim dtC4 As New DataTable()
        Try
            adC4.Fill(dtC4)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        'CONSULTA RESTAURACION -TOTAL CLIENTE
        Dim cmC5 As New SqlCommand("Select  cliente
                                    FROM RESTAURACION WHERE NEXO = @nexo and (TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN')  ", ConexionPrivavia)
        cmC5.Parameters.AddWithValue("@nexo", NEXO)
        Dim adC5 As New SqlDataAdapter(cmC5)
        Dim dtC5 As New DataTable()
        Try
            adC5.Fill(dtC5)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        'DAM DATOS
        Label10DC.Text = Convert.ToString(dtC4.Rows(0)("TRABAJADOR"))
        ' Moving the picker forward sets up the next click for the following day; a day entered on
        ' the 14th leaves the picker on the 15th.
        DateTimePicker1DC.Value = DateTimePicker1DC.Value.AddDays(1)
        ' Convert.ToString turns a NULL sum, as when no day rows exist, into an empty string. The
        ' inner test then shows that empty string as "0".
        If Convert.ToString(dtC4.Rows(0)("TotalHoras")) Is DBNull.Value Then

            Label6.Text = "0"
        Else
            Label6.Text = Convert.ToString(dtC4.Rows(0)("TotalHoras"))
            If Label6.Text = "" Then
                Label6.Text = "0"
            End If
        End If
        ' Both labels show the client of the contract row, the first non-day row of this NEXO.
        Label11.Text = Convert.ToString(dtC5.Rows(0)("cliente"))
        Label7DC.Text = Convert.ToString(dtC5.Rows(0)("cliente"))

        Me.Cursor = Cursors.Default
        ' Focus returns to the date picker so the next day can be entered straight away.
        DateTimePicker1DC.Select()

    End Sub


End Class
