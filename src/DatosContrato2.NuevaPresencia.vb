' Handles the save click on the contract-data form. It checks one day's entry and exit times for a
' contract, inserts a 'DIARIO DE CONTRATO' row into Restauracion and refreshes the form. Control
' runs straight through one event handler: the date is rebuilt as text from the picker, and the
' hours are computed from the two masked boxes, with overnight shifts wrapped past midnight. Any
' failed check shows a message, restores the cursor and exits before anything is written. Before
' the insert, the handler reads the contract row matched by NEXO into the form's shared fields,
' warns about other presences on the same day and refuses periods listed in CLIENTESCERRADOS.
' After the insert it reloads the grid for the chosen year and month, the hour total and the
' client labels, then moves the picker to the next day.
Imports System.Data.SqlClient
Imports License
Imports Newtonsoft.Json

Partial Public Class DatosContrato2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each early exit in this handler first resets the cursor that is set to WaitCursor just
    ''' below. Keep that pairing when adding new checks, or the form keeps the busy cursor after a
    ''' rejected save.
    ''' </summary>
    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3DC.Click
        'GUARDAR RESTAURACION

        Me.Cursor = Cursors.WaitCursor
        ' The date is taken as text from the picker's value. Characters 1–2, 4–5 and 7–10 are
        ' joined with slashes into USUARIOTXT, which becomes both FECHAINICIO and FECHAFIN. For a
        ' value whose text starts "dd/MM/yyyy", the result is those same ten characters, so these
        ' positions depend on how the current culture prints the date.
        Dim mesap As String = Mid(DateTimePicker1DC.Value, 1, 2)
        Dim anop As String = Mid(DateTimePicker1DC.Value, 4, 2)
        Dim dianp As String

        dianp = Mid(DateTimePicker1DC.Value, 7, 4)
        USUARIOTXT = ""

        Dim fechap As Integer

        fechap = mesap & anop & dianp

        USUARIOTXT = mesap & "/" & anop & "/" & dianp
        DiasSemanal = 0
        ' Counts the contract days with both ends included: when fechi2 and fechs2 are the same
        ' day, DateDiff gives 0 and DiasSemanal becomes 1.
        DiasSemanal = DateDiff("d", fechi2, fechs2) + 1

        ' A project entry is required only for client "72" in company "1" with department 1 or 2.
        ' The message tells the user to type 0 when there is none, so an empty box never reaches
        ' the insert for that combination.
        If TextBoxpDC.Text = "" And Cli = "72" And valorEmpresa = "1" And (IDDPTO = "1" Or IDDPTO = "2") Then
            MsgBox("Falta poner el proyecto, si no tiene pon 0")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' The chosen day must lie between fechi2 and fechs2, both ends included; without this the
        ' insert below would record a presence outside the contract period.
        If USUARIOTXT < fechi2 Or USUARIOTXT > fechs2 Then
            MsgBox("Fecha no incluida en al contrato")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        Dim horasTecleadas As Double
        ' First hour check, on the value typed in TextBox2DC before any recalculation. Text that
        ' does not parse as a number skips this check. Client "531" is exempt from the 8-hour cap
        ' here and in the later check on the computed hours.
        If Double.TryParse(TextBox2DC.Text, horasTecleadas) AndAlso horasTecleadas > 8 AndAlso CLI <> "531" Then

            MsgBox("NO SE PUEDEN PONER MAS DE 8 HORAS")
            Me.Cursor = Cursors.Default
            Exit Sub
        Else
        End If


        Dim VARHORAS2, VARHORAS3, VardiaH, linCLI, LINCLI2, CARLETRA As Integer

        ' Label6 holds the contract's total hours, written at the end of the previous save.
        VARHORAS2 = CInt(Label6.text)
        If TextBox2DC.Text <> "" Then VARHORAS3 = CInt(TextBox2DC.Text)
        Dim horacorta1 As String
        horacorta1 = MaskedTextBox1DC.Text
        Dim longitud1 As Integer = horacorta1.Length
        Dim horacorta2 As String
        horacorta2 = MaskedTextBox2DC.Text
        Dim longitud2 As Integer = horacorta2.Length
        ' Each time must be five characters long: two hour digits, the separator and two minute
        ' digits. The hour and minutes are later read by position (1–2 and 4–5), so a shorter text
        ' stops the save and moves focus to that box.
        If longitud1 < "5" Then
            MsgBox("LA HORA DEBE TENER 4 CIFRAS")
            Me.ActiveControl = MaskedTextBox1DC
            Me.Cursor = Cursors.Default
            Exit Sub
        Else
        End If
        If longitud2 < "5" Then
            MsgBox("LA HORA DEBE TENER 4 CIFRAS")
            Me.ActiveControl = MaskedTextBox2DC
            Me.Cursor = Cursors.Default
            Exit Sub
        Else
        End If

        Dim mihora2 As Double

        ' Hours are recomputed only when both masks are complete. Otherwise mihora2 stays 0 and
        ' TextBox2DC keeps whatever the user typed, and that typed value is what gets stored.
        If MaskedTextBox2DC.MaskFull = True And MaskedTextBox1DC.MaskFull = True Then
            Dim horaentrada2, horasalida2 As String

            Dim horaentrada3, horasalida3 As DateTime

            horaentrada2 = Mid(MaskedTextBox1DC.Text, 1, 2)
            horasalida2 = Mid(MaskedTextBox2DC.Text, 1, 2)
            Dim horaentrada4 = Mid(MaskedTextBox1DC.Text, 4, 2)



            ' Both times become DateTime values with the same date part and only a clock time, so
            ' the comparison and DateDiff below depend only on hours and minutes.
            horaentrada3 = Format(MaskedTextBox1DC.Text, "Short Time")
            horasalida3 = Format(MaskedTextBox2DC.Text, "Short Time")

            Dim autohoras As String


            ' Same-day shift: the difference in minutes divided by 60, so 08:00 to 12:30 gives 270
            ' / 60 = 4.5 hours.
            If horasalida3 > horaentrada3 Then
                'si la hora de entrada es menor que la de salida


                TextBox2DC.Text = DateDiff(DateInterval.Minute, horaentrada3, horasalida3, vbSunday, vbFirstJan1) / 60
                ' mihora2 keeps the fractional hours, the same value shown in the text box.
                mihora2 = DateDiff(DateInterval.Minute, horaentrada3, horasalida3, vbSunday, vbFirstJan1) / 60

            Else
                '******************************************************************
                ' si la entrada es mayor que la salida 
                '******************************************************************
                If horaentrada2 > "12" Then

                    ' Overnight shift starting after noon. quedahoras is the whole hours from the
                    ' entry hour to midnight. The entry is then moved to hour 00 with its own
                    ' minutes, so DateDiff measures from just after midnight to the exit.
                    Dim horatrabajadas, quedahoras As Double
                    quedahoras = 24 - horaentrada2

                    ' The entry minutes are kept. With entry 22:30 the entry
                    ' becomes 00:30, so the difference to the exit counts from half past midnight.
                    If horaentrada4 <> "00" Then
                        ' Every branch yields "00:" followed by the entry minutes; the separate
                        ' 15, 30 and 45 cases give the same result as the general one.
                        If horaentrada4 = "15" Then
                            horaentrada3 = "00:15"
                        ElseIf horaentrada4 = "30" Then
                            horaentrada3 = "00:30"
                        ElseIf horaentrada4 = "45" Then
                            horaentrada3 = "00:45"
                        Else
                            horaentrada3 = "00:" & horaentrada4
                        End If

                    Else
                        horaentrada3 = "00:00"
                    End If


                    ' Worked case: entry 22:30 and exit 06:00 give quedahoras 24 − 22 = 2. From
                    ' 00:30 to 06:00 is 330 minutes, or 5.5 hours, so the total is 7.5 hours, the
                    ' real length of the shift.
                    TextBox2DC.Text = DateDiff(DateInterval.Minute, horaentrada3, horasalida3, vbSunday, vbFirstJan1) / 60 + quedahoras
                    mihora2 = DateDiff(DateInterval.Minute, horaentrada3, horasalida3, vbSunday, vbFirstJan1) / 60 + quedahoras
                Else
                    ' ABRIL 2023
                    TextBox2DC.Text = (DateDiff(DateInterval.Minute, horaentrada3, horasalida3, vbSunday, vbFirstJan1) + 1440) / 60
                    ' Exit not after an entry at or before 12: a full day of 1440 minutes is
                    ' added. So 10:00 to 09:00 gives (−60 + 1440) / 60 = 23 hours, and equal times
                    ' give 24. Both then fail the 8-hour check below unless the client is "531".
                    mihora2 = (DateDiff(DateInterval.Minute, horaentrada3, horasalida3, vbSunday, vbFirstJan1) + 1440) / 60

                End If
            End If

        End If

        ' This check uses mihora2, which holds the computed hours in every branch.
        If mihora2 > 8 And CLI <> "531" Then

            ' The coral background marks the hours box as the rejected value, and focus goes back
            ' to the entry time so the user can correct the range.
            TextBox2DC.BackColor = Color.Coral
            MsgBox("NO SE PUEDEN PONER MAS DE 8 HORAS")

            MaskedTextBox1DC.Select()
            Me.Cursor = Cursors.Default

            Exit Sub
        Else
        End If

        HorasDia = mihora2

        ' The date text is rebuilt exactly as at the start of the handler. The picker has not
        ' changed in between, so USUARIOTXT gets the same value again.
        Dim mesap3 As String = Mid(DateTimePicker1DC.Value, 1, 2)
        Dim anop3 As String = Mid(DateTimePicker1DC.Value, 4, 2)
        Dim dianp3 As String

        dianp3 = Mid(DateTimePicker1DC.Value, 7, 4)
        USUARIOTXT = ""

        Dim fechap3 As Integer

        fechap3 = mesap3 & anop3 & dianp3

        USUARIOTXT = mesap3 & "/" & anop3 & "/" & dianp3

        Dim miinterfecha As Date = DateTimePicker1DC.Value
        ' The moment of saving, stored as text in FECHARECEPCION through @recepcion.
        Dim mihora3 As DateTime = DateTime.Now()

        Dim introducidas As Integer = 1

        ' Can and the Res* fields are shared across the partial class. They are set here, before
        ' the database steps, so they hold this entry's date and times even when a later step
        ' exits without saving.
        Can = 1

        Resfechaini = USUARIOTXT
        Resfechafin = USUARIOTXT

        Reshoraini = MaskedTextBox1DC.Text
        Reshorafin = MaskedTextBox2DC.Text
        ' The stored hours come from the text box, so HorasDia set earlier is replaced here.
        HorasDia = TextBox2DC.Text
        Try
            ' porcentaje1 is this day's share of Varinicial in proportion to Canthoras, and it is
            ' stored as PARCIALIDAD. For example, 4 hours with Varinicial 100 and Canthoras 40
            ' gives 4 × 100 / 40 = 10.00. The result is formatted to two decimals. If the
            ' calculation throws, the exception is swallowed and porcentaje1 keeps its previous
            ' value.
            porcentaje1 = (HorasDia * Varinicial) / Canthoras
            porcentaje1 = Format(porcentaje1, "0.00")
        Catch ex As Exception

        End Try


        ' Looks up the category name for CAT in CATEGO. The contract row read further down assigns
        ' CATE again, from its CATEGORIA column, before the insert.
        Dim ComCATE As New SqlCommand("SELECT canombre FROM CATEGO WHERE (cacodigo = @cat)", ConexionSYDANIA)
        ComCATE.Parameters.AddWithValue("@cat", CAT & "")
        Dim AdaptadorCATE As New SqlDataAdapter(ComCATE)

        Dim DatosCATE As New DataTable
        Try
            AdaptadorCATE.Fill(DatosCATE)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        CATE = Convert.ToString(DatosCATE.Rows(0).Item("canombre"))

        ' Finds other daily presences of the same worker in the same company on the same date,
        ' skipping rows whose ESTADO is C, F or P; rows with a NULL ESTADO are counted. The worker
        ' and company come from the shared fields as they stand before the contract row below
        ' refreshes them.
        Dim ComCOMPRO As New SqlCommand("SELECT  idtrabajador, FECHAINICIO, sum(horas) as totalhoras,cliente FROM Restauracion WHERE 
                                        idtrabajador = @idtrab AND (ESTADO IS NULL OR ( ESTADO <> 'C' and ESTADO <> 'F' AND ESTADO <> 'P' )) AND
                                        (tipocontrato = 'DIARIO DE CONTRATO' ) and EMPRESA = @empresa and
                                         ((FECHAINICIO = @fecha))
                                        group by idtrabajador, FECHAINICIO,cliente", ConexionPrivavia)
        ComCOMPRO.Parameters.AddWithValue("@idtrab", ResTrabajadorSYDANIA & "")
        ComCOMPRO.Parameters.AddWithValue("@empresa", valorEmpresa & "")
        ComCOMPRO.Parameters.AddWithValue("@fecha", USUARIOTXT)
        Dim AdaptadorCOMPRO As New SqlDataAdapter(ComCOMPRO)

        Dim DatosCOMPRO As New DataTable
        Try
            AdaptadorCOMPRO.Fill(DatosCOMPRO)
        Catch ex As Exception
            MsgBox("No se ha podido comprobar si tiene mas presencias este dia", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        Dim OTRASPRESENCIAS As Double


        ' Grouping by client can return several rows, but only the first row's client and total
        ' appear in the question. Answering No ends the save without writing; Yes carries on
        ' towards the insert.
        If DatosCOMPRO.Rows.Count > 0 Then
            OTRASPRESENCIAS = Convert.ToDouble(DatosCOMPRO.Rows(0).Item("totalhoras"))

            Dim result9 As MsgBoxResult

            result9 = MsgBox("EL TRABAJADOR " & ResTrabajador & " YA TIENE UNA PETICION ASIGNADA EL MISMO DIA EN " & Trim(Convert.ToString(DatosCOMPRO.Rows(0).Item("CLIENTE"))) & " CON " & OTRASPRESENCIAS & " HORAS", MsgBoxStyle.YesNo, "¿SE LA ASIGNAMOS TAMBIEN?")

            If result9 = MsgBoxResult.No Then
                Me.Cursor = Cursors.Default
                Exit Sub
            Else
                OTRASPRESENCIAS = OTRASPRESENCIAS + Convert.ToDouble(TextBox2DC.Text)
            End If


        End If

        ' The new ID is one more than the largest ID in Restauracion, so 1500 becomes 1501; it is
        ' bound as @id.
        Dim ComMAX As New SqlCommand(" SELECT MAX(ID) ID FROM Restauracion", ConexionPrivavia)
        Dim AdaptadorMAX As New SqlDataAdapter(ComMAX)

        Dim DatosMAX As New DataTable
        Try
            AdaptadorMAX.Fill(DatosMAX)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        Dim nummax As Integer
        nummax = Convert.ToString(DatosMAX.Rows(0).Item("ID"))
        nummax = nummax + 1

        ' Cadena1 is extra SQL text appended to the grid reload query. Because it is cleared just
        ' before, the year clause always takes the first branch, and the month clause is appended
        ' after it.
        Cadena1 = ""
        ANNO = ComboBox5DC.SelectedItem
        If Cadena1 = "" Then
            Cadena1 = " AND YEAR(fechainicio)='" & ComboBox5DC.SelectedItem & "' "
        Else
            Cadena1 = Cadena1 & " AND YEAR(fechainicio)='" & ComboBox5DC.SelectedItem & "'"
        End If
        Dim ent As Object
        ent = ComboBox7DC.SelectedItem

        ' Maps the Spanish month name in ComboBox7DC to its number for MES and the MONTH filter.
        ' With "MARZO", Cadena1 ends with " AND MONTH(fechainicio)='3'" and MES is "3". A
        ' selection matching none of the names adds no month filter and leaves MES as it was.
        Select Case ent

            Case Is = "ENERO"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='1'"
                    MES = "1"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='1'"
                    MES = "1"
                End If

            Case Is = "FEBRERO"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='2'"
                    MES = "2"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='2'"
                    MES = "2"
                End If

            Case Is = "MARZO"
                MES = "3"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='3'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='3'"
                End If

            Case Is = "ABRIL"
                MES = "4"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='4'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='4'"
                End If


            Case Is = "MAYO"
                MES = "5"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='5'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='5'"
                End If

            Case Is = "JUNIO"
                MES = "6"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='6'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='6'"
                End If

            Case Is = "JULIO"
                MES = "7"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='7'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='7'"
                End If

            Case Is = "AGOSTO"
                MES = "8"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='8'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='8'"
                End If


            Case Is = "SEPTIEMBRE"
                MES = "9"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='9'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='9'"
                End If

            Case Is = "OCTUBRE"
                MES = "10"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='10'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='10'"
                End If

            Case Is = "NOVIEMBRE"
                MES = "11"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='11'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='11'"
                End If

            Case Is = "DICIEMBRE"
                MES = "12"
                If Cadena1 = "" Then
                    Cadena1 = " AND MONTH(fechainicio)='12'"
                Else
                    Cadena1 = Cadena1 & " AND MONTH(fechainicio)='12'"
                End If


        End Select

        ' Reads the contract's own rows for NEXO, leaving out daily presences and 'PRESENCIA SIN'
        ' rows. With no match the save stops with a "contract not found" message; otherwise only
        ' the first row is used.
        Dim ComANTE As New SqlCommand("select ID, FECHAINICIO, FECHAFIN, FECHARECEPCION, HORAENTRADA, HORASALIDA, HORAENTRADA2, HORASALIDA2, RECIBIDOPOR,
                                                    IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, CLIENTE, SUBCLIENTE, CATEGORIA, SALON, GRUPO, pedidopor, observaciones,CONFIRMADO,RESUELTA,
                                                    MODIFICADA, CONTABILIZADA, IDPADRE,TIPOCONTRATO, horas, EMPRESA, CENTRO, HORASCONTRATO, departamento, IDTRABAJADOR, TRABAJADOR, CPD, NEXO,
                                                    LETRACONTRATO,NOVOFACTURAR,NOVOFUNCIONES,NOVOSERVICIO,NOVODIMENSION,NOVOSALON,NOVOEVENTO, DNI, IDDPTO, PROYECTO,idpadre,SERVICIOOETT,HABITAOHORAS, linea,contraserv,zona,IDMULTIPLE,zona2
                                                    from  Restauracion where NEXO = @nexo and (TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN') ", ConexionPrivavia)
        ComANTE.Parameters.AddWithValue("@nexo", NEXO & "")

        Dim AdaptadorANTE As New SqlDataAdapter(ComANTE)

        Dim DatosANTE As New DataTable
        Try
            AdaptadorANTE.Fill(DatosANTE)

        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        If DatosANTE.Rows.Count = 0 Then
            MsgBox("No se ha encontrado el contrato", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' The first row's values overwrite the shared fields one by one. These are the values
        ' bound to the insert, so the new daily row inherits client, category, company, centre,
        ' worker and the other contract data from this row.
        ResIDPadre = Convert.ToString(DatosANTE.Rows(0).Item("IDPADRE"))
        Cli = Convert.ToString(DatosANTE.Rows(0).Item("IDCLIENTE"))
        CLI2 = Convert.ToString(DatosANTE.Rows(0).Item("IDSUBCLIENTE"))
        CAT = Convert.ToString(DatosANTE.Rows(0).Item("IDCATEGORIA"))
        CliE = Convert.ToString(DatosANTE.Rows(0).Item("CLIENTE"))
        CLIE2 = Convert.ToString(DatosANTE.Rows(0).Item("SUBCLIENTE"))
        CATE = Convert.ToString(DatosANTE.Rows(0).Item("CATEGORIA"))
        PedidoPor = Convert.ToString(DatosANTE.Rows(0).Item("pedidopor"))
        Observa = Convert.ToString(DatosANTE.Rows(0).Item("observaciones"))
        ResTipoContrato = Convert.ToString(DatosANTE.Rows(0).Item("TIPOCONTRATO"))
        valorEmpresa = Convert.ToString(DatosANTE.Rows(0).Item("EMPRESA"))
        valorCentro = Convert.ToString(DatosANTE.Rows(0).Item("CENTRO"))
        HorasContrato = Convert.ToString(DatosANTE.Rows(0).Item("HORASCONTRATO"))
        Dpto = Convert.ToString(DatosANTE.Rows(0).Item("departamento"))
        ResTrabajadorSYDANIA = Convert.ToString(DatosANTE.Rows(0).Item("IDTRABAJADOR"))
        ResTrabajador = Convert.ToString(DatosANTE.Rows(0).Item("TRABAJADOR"))
        cpd = Convert.ToString(DatosANTE.Rows(0).Item("CPD"))
        VarLinea = Convert.ToString(DatosANTE.Rows(0).Item("linea"))
        VarContraServ = Convert.ToString(DatosANTE.Rows(0).Item("contraserv"))
        NEXO = Convert.ToString(DatosANTE.Rows(0).Item("NEXO"))
        Dim FECHAFIN As String = Convert.ToString(DatosANTE.Rows(0).Item("FECHAFIN"))
        letra = Convert.ToString(DatosANTE.Rows(0).Item("LETRACONTRATO"))
        NOVOFACTURAR = Convert.ToString(DatosANTE.Rows(0).Item("NOVOFACTURAR"))
        NOVOFUNCIONES = Convert.ToString(DatosANTE.Rows(0).Item("NOVOFUNCIONES"))
        NOVOSERVICIO = Convert.ToString(DatosANTE.Rows(0).Item("NOVOSERVICIO"))
        DNI = Convert.ToString(DatosANTE.Rows(0).Item("DNI"))
        NOVODIMENSION = Convert.ToString(DatosANTE.Rows(0).Item("NOVODIMENSION"))
        NOVOSALON = Convert.ToString(DatosANTE.Rows(0).Item("NOVOSALON"))
        NOVOEVENTO = Convert.ToString(DatosANTE.Rows(0).Item("NOVOEVENTO"))
        VarIDDPTO = Convert.ToString(DatosANTE.Rows(0).Item("IDDPTO"))
        VarProyecto = Convert.ToString(DatosANTE.Rows(0).Item("PROYECTO"))
        VarServicioOEtt = Convert.ToString(DatosANTE.Rows(0).Item("SERVICIOOETT"))
        VarHabitaoHoras = Convert.ToString(DatosANTE.Rows(0).Item("HABITAOHORAS"))
        VarIDMULTIPLE = Convert.ToString(DatosANTE.Rows(0).Item("IDMULTIPLE"))
        ' Zone values are copied only for company "1"; for any other company both zones are stored
        ' as empty strings.
        If valorEmpresa = "1" Then
            VarZona = Convert.ToString(DatosANTE.Rows(0).Item("zona"))
            Varzonafax = Convert.ToString(DatosANTE.Rows(0).Item("zona2"))
        Else
            VarZona = ""
            Varzonafax = ""
        End If

        ' The month (positions 4–5) and year (7–10) of the date text select the CLIENTESCERRADOS
        ' period for this company, centre, client and subclient.
        Dim testmes As String = Mid(USUARIOTXT, 4, 2)
        Dim testanno As String = Mid(USUARIOTXT, 7, 4)


        Dim commes As New SqlCommand("SELECT * FROM CLIENTESCERRADOS
         WHERE  ccEMPRESA = @empresa AND ccCENTRO = @centro and 
         CCIDCLIENTE = @cli AND CCIDSUBCLIENTE = @cli2 and ccmes = @mes AND 
         ccyear = @anno", ConexionPrivavia)
        commes.Parameters.AddWithValue("@empresa", valorEmpresa)
        commes.Parameters.AddWithValue("@centro", valorCentro)
        commes.Parameters.AddWithValue("@cli", Cli)
        commes.Parameters.AddWithValue("@cli2", CLI2)
        commes.Parameters.AddWithValue("@mes", testmes)
        commes.Parameters.AddWithValue("@anno", testanno)
        Dim adaptadormes As New SqlDataAdapter(commes)
        Dim dadordmes As New DataTable
        adaptadormes.Fill(dadordmes)

        Dim noveFactu As Integer = dadordmes.Rows.Count

        ' Any matching row means the period is closed and the save stops, unless VarAcceso is
        ' "10".
        If noveFactu > 0 And VarAcceso <> "10" Then

            MsgBox("Ya esta facturada, para cualquier cambio habla con Andres")
            Me.Cursor = Cursors.Default

            Exit Sub

        Else

        End If

        ' The new row is always marked CONFIRMADO 'S', RESUELTA 'S', MODIFICADA 'N' and
        ' CONTABILIZADA 'S', with TIPOCONTRATO 'DIARIO DE CONTRATO'. That type is what the
        ' same-day check and the grid reload filter on. @fecha fills both FECHAINICIO and
        ' FECHAFIN, @entrada and @salida fill both time pairs, and @param1 fills both horas and
        ' horas2.
        Dim ComGUARDAR As New SqlCommand("INSERT INTO Restauracion (ID, FECHAINICIO, FECHAFIN, FECHARECEPCION, HORAENTRADA, HORASALIDA, RECIBIDOPOR, 
            IDCLIENTE, IDSUBCLIENTE, IDCATEGORIA, CLIENTE, SUBCLIENTE, CATEGORIA, SALON, GRUPO, pedidopor, observaciones,CONFIRMADO,RESUELTA,
            MODIFICADA, CONTABILIZADA, IDPADRE,TIPOCONTRATO, horas, EMPRESA, CENTRO, HORASCONTRATO,departamento, IDTRABAJADOR, TRABAJADOR, CPD, NEXO,HORAENTRADA2, 
            HORASALIDA2,horas2, LETRACONTRATO,NOVOFACTURAR,NOVOFUNCIONES,NOVOSERVICIO,NOVODIMENSION,NOVOSALON,NOVOEVENTO, 
            DNI, IDDPTO, PROYECTO,SERVICIOOETT,HABITAOHORAS,PARCIALIDAD, linea,contraserv,zona,IDMULTIPLE,version,zona2) 
            VALUES(@id,@fecha,@fecha,@recepcion,@entrada,
            @salida,@recibido,
            @cli,@cli2,@cat,@clie,@clie2,@cate,@salon,@grupo,
            @pedido,@observa,'S' ,'S','N','S',@idpadre,'DIARIO DE CONTRATO',
            @param1,@empresa,@centro,@horascontrato,@dpto,@idtrab
            ,@trab,@cpd,@nexo,@entrada,
            @salida, @param1, @letra,@novofacturar,@novofunciones,@novoservicio,@novodimension,
            @novosalon,@novoevento,@dni,@iddpto,@proyecto,@servett,
            @habita,@param2,@linea,@contraserv,@zona,@idmultiple,@version,@zona2)", ConexionPrivavia)
        ' The insert runs through an adapter Fill. An INSERT returns no result set, so
        ' DatosGUARDAR stays empty and only an exception signals failure.
        Dim ADAPTADORGUARDAR As New SqlDataAdapter(ComGUARDAR)

        Dim DatosGUARDAR As New DataTable
        ' The hours are bound as @param1, and the share computed above is bound as @param2 for
        ' PARCIALIDAD.
        ComGUARDAR.Parameters.AddWithValue("@param1", HorasDia)
        ComGUARDAR.Parameters.AddWithValue("@param2", porcentaje1)
        ComGUARDAR.Parameters.AddWithValue("@id", nummax)
        ComGUARDAR.Parameters.AddWithValue("@fecha", USUARIOTXT)
        ComGUARDAR.Parameters.AddWithValue("@recepcion", CStr(mihora3))
        ComGUARDAR.Parameters.AddWithValue("@entrada", MaskedTextBox1DC.Text)
        ComGUARDAR.Parameters.AddWithValue("@salida", MaskedTextBox2DC.Text)
        ComGUARDAR.Parameters.AddWithValue("@recibido", NOMBREACCESO & "")
        ComGUARDAR.Parameters.AddWithValue("@cli", Cli)
        ComGUARDAR.Parameters.AddWithValue("@cli2", CLI2)
        ComGUARDAR.Parameters.AddWithValue("@cat", CAT)
        ComGUARDAR.Parameters.AddWithValue("@clie", CliE)
        ComGUARDAR.Parameters.AddWithValue("@clie2", CLIE2)
        ComGUARDAR.Parameters.AddWithValue("@cate", CATE)
        ComGUARDAR.Parameters.AddWithValue("@salon", TextBox3DC.Text)
        ComGUARDAR.Parameters.AddWithValue("@grupo", TextBox1DC.Text)
        ComGUARDAR.Parameters.AddWithValue("@pedido", PedidoPor)
        ComGUARDAR.Parameters.AddWithValue("@observa", Observa)
        ComGUARDAR.Parameters.AddWithValue("@idpadre", ResIDPadre)
        ComGUARDAR.Parameters.AddWithValue("@empresa", valorEmpresa)
        ComGUARDAR.Parameters.AddWithValue("@centro", valorCentro)
        ComGUARDAR.Parameters.AddWithValue("@horascontrato", HorasContrato)
        ComGUARDAR.Parameters.AddWithValue("@dpto", Dpto)
        ComGUARDAR.Parameters.AddWithValue("@idtrab", ResTrabajadorSYDANIA)
        ComGUARDAR.Parameters.AddWithValue("@trab", ResTrabajador)
        ComGUARDAR.Parameters.AddWithValue("@cpd", cpd)
        ComGUARDAR.Parameters.AddWithValue("@nexo", NEXO)
        ComGUARDAR.Parameters.AddWithValue("@letra", letra)
        ComGUARDAR.Parameters.AddWithValue("@novofacturar", NOVOFACTURAR)
        ComGUARDAR.Parameters.AddWithValue("@novofunciones", NOVOFUNCIONES)
        ComGUARDAR.Parameters.AddWithValue("@novoservicio", NOVOSERVICIO)
        ComGUARDAR.Parameters.AddWithValue("@novodimension", NOVODIMENSION)
        ComGUARDAR.Parameters.AddWithValue("@novosalon", NOVOSALON)
        ComGUARDAR.Parameters.AddWithValue("@novoevento", NOVOEVENTO)
        ComGUARDAR.Parameters.AddWithValue("@dni", DNI)
        ComGUARDAR.Parameters.AddWithValue("@iddpto", VarIDDPTO)
        ' The project text is trimmed before storing, so a value made only of spaces is stored as
        ' an empty string.
        ComGUARDAR.Parameters.AddWithValue("@proyecto", Trim(TextBoxpDC.Text))
        ComGUARDAR.Parameters.AddWithValue("@servett", VarServicioOEtt)
        ComGUARDAR.Parameters.AddWithValue("@habita", VarHabitaoHoras)
        ComGUARDAR.Parameters.AddWithValue("@linea", VarLinea)
        ComGUARDAR.Parameters.AddWithValue("@contraserv", VarContraServ)
        ComGUARDAR.Parameters.AddWithValue("@zona", VarZona)
        ComGUARDAR.Parameters.AddWithValue("@idmultiple", VarIDMULTIPLE)
        ' Appending "" turns a Nothing VERSIONsgt into an empty string, so the parameter is always
        ' given a value.
        ComGUARDAR.Parameters.AddWithValue("@version", VERSIONsgt & "")
        ComGUARDAR.Parameters.AddWithValue("@zona2", Varzonafax)
        Try
            ADAPTADORGUARDAR.Fill(DatosGUARDAR)

        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' Reloads the grid with the contract's daily rows for NEXO, limited to the year and month
        ' in Cadena1 and ordered by date. The new row therefore appears only if its date falls in
        ' the selected month and year.
        Dim ComCARGADEF As New SqlCommand("Select cliente, subcliente,FECHAINICIO, HORAENTRADA, HORASALIDA, horas, salon, grupo,proyecto,id, nexo,NOVOFACTURAR,NOVOFUNCIONES,
                                    NOVOSERVICIO,NOVODIMENSION,NOVOSALON,NOVOEVENTO, idpadre,contrato,observaciones
                                    FROM RESTAURACION WHERE NEXO = @nexo and (TIPOCONTRATO = 'DIARIO DE CONTRATO') " & Cadena1 & "  
                                    order by FECHAINICIO", ConexionPrivavia)
        ComCARGADEF.Parameters.AddWithValue("@nexo", Trim(NEXO))
        Dim adaptadorcargadef As New SqlDataAdapter(ComCARGADEF)

        Dim dadorcargadef As New DataTable
        Try
            adaptadorcargadef.Fill(dadorcargadef)

        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' Column positions follow the SELECT list: 0–8 are cliente to proyecto, 9–18 (id to
        ' contrato) are hidden, and 19 is observaciones. Changing the SELECT order shifts every
        ' index here.
        DataGridView1DC.DataSource = dadorcargadef
        DataGridView1DC.Columns.Item(0).HeaderText = "Cliente"
        DataGridView1DC.Columns.Item(0).Width = 260
        DataGridView1DC.Columns.Item(1).HeaderText = "Subcliente"
        DataGridView1DC.Columns.Item(1).Width = 210
        DataGridView1DC.Columns.Item(2).HeaderText = "Fecha"
        DataGridView1DC.Columns.Item(2).Width = 75
        DataGridView1DC.Columns.Item(3).HeaderText = "Entrada"
        DataGridView1DC.Columns.Item(3).Width = 55
        DataGridView1DC.Columns.Item(4).HeaderText = "Salida"
        DataGridView1DC.Columns.Item(4).Width = 55
        DataGridView1DC.Columns.Item(5).HeaderText = "Horas"
        DataGridView1DC.Columns.Item(5).Width = 50
        DataGridView1DC.Columns.Item(6).HeaderText = "Ubicación"
        DataGridView1DC.Columns.Item(6).Width = 150
        DataGridView1DC.Columns.Item(7).HeaderText = "Grupo"
        DataGridView1DC.Columns.Item(7).Width = 150

        DataGridView1DC.Columns.Item(8).HeaderText = "Proyecto"
        DataGridView1DC.Columns.Item(8).Width = 100

        DataGridView1DC.Columns.Item(9).Visible = False
        DataGridView1DC.Columns.Item(10).Visible = False
        DataGridView1DC.Columns.Item(11).Visible = False
        DataGridView1DC.Columns.Item(12).Visible = False
        DataGridView1DC.Columns.Item(13).Visible = False
        DataGridView1DC.Columns.Item(14).Visible = False
        DataGridView1DC.Columns.Item(15).Visible = False
        DataGridView1DC.Columns.Item(16).Visible = False
        DataGridView1DC.Columns.Item(17).Visible = False
        DataGridView1DC.Columns.Item(18).Visible = False
        DataGridView1DC.Columns.Item(19).HeaderText = "Observación interna"
        DataGridView1DC.Columns.Item(19).Width = 150
        DataGridView1DC.Columns.Item(19).HeaderCell.Style.BackColor = Color.Orange

        DataGridView1DC.Columns.Item(0).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns.Item(1).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns.Item(2).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns.Item(3).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns.Item(4).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns.Item(5).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns.Item(6).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns.Item(7).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1DC.Columns.Item(8).HeaderCell.Style.BackColor = Color.Orange


        ' The subquery sums the hours of all daily rows for NEXO and repeats that total on each
        ' returned row. The outer query returns every row with that NEXO, and only the first is
        ' read, for the worker name and the total.
        Dim ComCARGAHORAS As New SqlCommand("Select (SELECT sum(horas) FROM Restauracion WHERE NEXO = @nexo and TIPOCONTRATO = 'DIARIO DE CONTRATO') as TotalHoras,
                                    TRABAJADOR, cliente, HorasContrato, contrato,HORAENTRADA, HORASALIDA, HORAENTRADA2, HORASALIDA2, salon, grupo, horas,idpadre
                                    FROM RESTAURACION WHERE NEXO = @nexo ", ConexionPrivavia)
        ComCARGAHORAS.Parameters.AddWithValue("@nexo", NEXO)
        Dim AdaptadorCARGAHORAS As New SqlDataAdapter(ComCARGAHORAS)

        Dim DatosCARGAHORAS As New DataTable
        Try
            AdaptadorCARGAHORAS.Fill(DatosCARGAHORAS)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        Label10DC.Text = Convert.ToString(DatosCARGAHORAS.Rows(0).Item("TRABAJADOR"))
        ' The picker moves one day forward so the next entry defaults to the following day.
        DateTimePicker1DC.Value = DateTimePicker1DC.Value.AddDays(1)
        If Convert.ToString(DatosCARGAHORAS.Rows(0).Item("TotalHoras")) Is DBNull.Value Then
            Label6.Text = "0"
        Else
            ' SUM over no rows is NULL, which Convert.ToString turns into an empty string, and
            ' that empty text is shown as "0". Label6 then holds the total that the next save
            ' reads into VARHORAS2.
            Label6.Text = Convert.ToString(DatosCARGAHORAS.Rows(0).Item("TotalHoras"))

            If Label6.Text = "" Then
                Label6.Text = "0"
            End If


        End If

        ' The client name for both labels comes from the contract's own row, not from the daily
        ' rows.
        Dim ComCliente As New SqlCommand("Select cliente FROM RESTAURACION WHERE NEXO = @nexo and (TIPOCONTRATO <> 'DIARIO DE CONTRATO' and TIPOCONTRATO <> 'PRESENCIA SIN')", ConexionPrivavia)
        ComCliente.Parameters.AddWithValue("@nexo", NEXO)

        Dim AdaptadorCliente As New SqlDataAdapter(ComCliente)

        Dim DatosCliente As New DataTable
        Try
            AdaptadorCliente.Fill(DatosCliente)

        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        Label11.Text = Convert.ToString(DatosCliente.Rows(0).Item("cliente"))
        Label7DC.Text = Convert.ToString(DatosCliente.Rows(0).Item("cliente"))
        Me.Cursor = Cursors.Default

        ' Focus returns to the date picker, already moved to the next day, ready for the next
        ' entry.
        DateTimePicker1DC.Select()

    End Sub


End Class
