' Lets a user change the end date and the entry and exit hours of an existing petition, then files
' the change as a request. On load the form copies the petition from shared variables into its
' controls and keeps a second, untouched copy of the dates and hours for later comparison.
' Pressing Enter moves focus from the end-date picker to the entry hour, then the exit hour, then
' the send button. The end date is checked whenever it changes, and the hours are checked when
' Enter is pressed on them. On sending, the edited values are compared with the stored copies to
' build a request text, which is inserted into AGENDA2 and logged in MODIFPETICIONES, and the new
' end date is written to restauracion.
Imports System.Data.SqlClient
Public Class ModificarPeticion
    Dim FechaSalida2, FechaSalida3 As String
    Dim FechaSalida2B, FechaSalida3B As String
    Dim diasdecontrato = "0"

    ''' <summary>
    ''' Form-level connection used by the AGENDA2 insert in Button2_Click, which closes it on each
    ''' of its exit paths.
    ''' </summary>
    Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        MsgBox("Modificar la fecha fin, hora inicio o hora salida del contrato, segudamente se manda automaticamente un email a toda administración y tienes que confirmar la modificacion con una llamada a la guardia de administración", MsgBoxStyle.Information)
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks a new end date against the start date, the original end Resfechafin, today and the
    ''' user's VarAcceso. On the first failed rule it resets the picker to Resfechafin and stops.
    ''' Only a value that passes is copied to DateTimePicker4, which Button2_Click compares with the
    ''' original to detect a date change.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2mc.ValueChanged

        Dim dia3 As String
        Dim dia4 As String
        ' Mid over the Date's string form assumes text shaped dd/MM/yyyy, so day, month and year
        ' are cut out by position.
        dia3 = Mid((DateTimePicker1mc.Value), 1, 2)
        dia4 = Mid((DateTimePicker2mc.Value), 1, 2)

        Dim mes3 As String
        Dim mes4 As String
        mes3 = Mid((DateTimePicker1mc.Value), 4, 2)
        mes4 = Mid((DateTimePicker2mc.Value), 4, 2)


        Dim Año3 As String
        Dim Año4 As String
        Año3 = Mid((DateTimePicker1mc.Value), 7, 4)
        Año4 = Mid((DateTimePicker2mc.Value), 7, 4)

        ' Rebuilt as yyyyMMdd so that plain string comparison orders dates. Example: day 28 of
        ' month 02 and day 01 of month 03 become ...0228 and ...0301, so the later date compares
        ' greater even though "01" < "28".
        FechaSalida2B = Año3 & mes3 & dia3
        FechaSalida3B = Año4 & mes4 & dia4

        If FechaSalida3B < FechaSalida2B Then
            MsgBox("No puede ser inferior a la fecha inicio")
            ' Setting the picker back raises this handler again, this time with the original
            ' value.
            DateTimePicker2mc.Value = Resfechafin
            Exit Sub
        End If

        Dim DiahoyLunes As Date = Mid(DateTimePicker2mc.Value, 1, 10)
        Dim DiahoyLunes2 As Date = Mid(DateAdd("d", -2, (Resfechafin)), 1, 10)
        Dim DiaFinContratoViernes As Date = Mid(Resfechafin, 1, 10)
        Dim DiaHoy As Date = Mid(Date.Now, 1, 10)

        ' Days from the new end date to today, positive when the new end is in the past. Example:
        ' a new end three days ago gives 3.
        Dim dias = DateDiff("d", DiahoyLunes, Mid(Date.Now, 1, 10))


        ' Substitution contracts skip every remaining check and only need an end that is not
        ' before the start.
        If ResTipoContratoVPE <> "SUSTITUCION" Then


            ' Users outside access levels 8 and 10 may only shorten the contract, so any end after
            ' the original end date is rejected.
            If VarAcceso <> "8" And VarAcceso <> "10" Then

                If DiahoyLunes > DiaFinContratoViernes Then
                    MsgBox("Solo para cortar contratos")
                    DateTimePicker2mc.Value = Resfechafin
                    Exit Sub
                End If
            Else
                ' Levels 8 and 10 may move the end later. While the original contract has not yet
                ' ended, they may cut it back at most 2 days into the past: dias = 2 passes and 3
                ' is rejected. Labeldif shows the count.
                Labeldif.Text = dias
                If dias > 2 And Mid(Date.Now, 1, 10) <= DiaFinContratoViernes Then
                    MsgBox("Solo 2 dias para cortar el contrato")
                    DateTimePicker2mc.Value = Resfechafin
                    Exit Sub
                End If
            End If

            ' Apart from the listed access levels, a new end date before today is refused.
            If DiaHoy > DiahoyLunes And VarAcceso <> "8" And VarAcceso <> "10" And VarAcceso <> "14" And VarAcceso <> "13" And VarAcceso <> "2" And VarAcceso <> "80" Then

                MsgBox("No puede ser inferior a la fecha de hoy")
                DateTimePicker2mc.Value = Resfechafin
                Exit Sub
            End If
            'FIN SI NO ES SUSTITUCION
        End If


        DateTimePicker4.Value = DateTimePicker2mc.Value

    End Sub

    ''' <summary>
    ''' Enter on the entry hour only checks its length before moving to the exit hour; the hour
    ''' itself is not parsed here.
    ''' </summary>
    Private Sub MaskedTextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MaskedTextBox1.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Then
            e.Handled = True
        Dim vhora As String = Trim(Me.MaskedTextBox1.Text)
        Dim longi As Integer = vhora.Length
        ' Both literals are converted to numbers, so any trimmed length under 5 fails, which means
        ' anything shorter than four digits plus the separator.
        If longi < "5" Or longi = "1" Then
            MsgBox("LA HORA DEBE TENER 4 CIFRAS")
            Me.ActiveControl = MaskedTextBox1
            Exit Sub
        Else
            Me.ActiveControl = MaskedTextBox2
        End If
        End If
    End Sub

    ''' <summary>
    ''' Enter on the exit hour computes the daily hours from both boxes and enforces the 8-hour
    ''' limit. It then stores the rounded total in AsignacionVariables.CONTAA, copies both hours to
    ''' MaskedTextBox4 and MaskedTextBox3, and focuses the send button.
    ''' </summary>
    Private Sub MaskedTextBox2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MaskedTextBox2.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Then
            e.Handled = True


        Dim vhora As String = Trim(Me.MaskedTextBox2.Text)
        Dim longi As Integer = vhora.Length
        If longi < "5" Or longi = "1" Then
            MsgBox("LA HORA DEBE TENER 4 CIFRAS")
            Me.ActiveControl = MaskedTextBox2
            Exit Sub
        End If

        ' HORAS stays 0 when either mask is incomplete, so the limit check passes and CONTAA
        ' becomes 0.
        Dim HORAS As Double
            If MaskedTextBox2.MaskFull = True And MaskedTextBox1.MaskFull = True Then

                Dim SHORAENTRADA As String
                ' The entry hour and minutes are cut by position (HH at 1, mm at 4) and are used
                ' only when the exit is not after the entry.
                SHORAENTRADA = Mid((MaskedTextBox1.Text), 1, 2)
                Dim SHORASALIDA As String
                SHORASALIDA = Mid((MaskedTextBox2.Text), 1, 2)

                Dim minutose As String
                minutose = Mid((MaskedTextBox1.Text), 4, 2)

                Dim Entrada As Date = Format(MaskedTextBox1.Text, "Short Time")
                Dim Salida As Date = Format(MaskedTextBox2.Text, "Short Time")


                If Salida > Entrada Then
                    TextBox2.Text = DateDiff(DateInterval.Minute, Entrada, Salida) / 60
                    ' HORAS keeps the fraction for the limit check; CONTAA gets it rounded.
                    ' Example: 08:00 to 14:30 shows 6.5 in TextBox2 but stores 6.
                    HORAS = (DateDiff(DateInterval.Minute, Entrada, Salida) / 60)
                Else
                    ' An entry hour after 12 is moved to just after midnight, keeping its
                    ' minutes. An earlier entry hour adds a full day.
                    If SHORAENTRADA > "12" Then
                        ' Two-digit hour strings compare correctly as text. H24 is the hours from
                        ' the entry hour to midnight, and the entry minutes are then measured from
                        ' 00:00. Example: 22:30 to 06:00 gives H24 = 2, plus 5.5 from 00:30 to
                        ' 06:00, for a total of 7.5.
                        Dim H24 As Double
                        H24 = 24 - SHORAENTRADA
                        If minutose = "00" Then
                            Entrada = "00:00"
                            GoTo siguiente19c
                        End If

                        If minutose = "15" Then
                            Entrada = "00:15"
                            GoTo siguiente19c
                        End If

                        If minutose = "30" Then
                            Entrada = "00:30"
                            GoTo siguiente19c
                        End If

                        If minutose = "45" Then
                            Entrada = "00:45"
                            GoTo siguiente19c
                        End If
                        Entrada = "00:" & minutose

siguiente19c:
                        TextBox2.Text = (DateDiff(DateInterval.Minute, Entrada, Salida) / 60) + H24
                        HORAS = (DateDiff(DateInterval.Minute, Entrada, Salida) / 60) + H24
                    Else
                        ' The exit is on the next day, so a full day is added to the difference.
                        TextBox2.Text = (DateDiff(DateInterval.Minute, Entrada, Salida) + 1440) / 60
                        ' Example: 10:00 to 09:00 is -60 minutes; adding 1440 gives 23 hours,
                        ' which then fails the limit.
                        HORAS = (DateDiff(DateInterval.Minute, Entrada, Salida) + 1440) / 60
                    End If
                End If

            End If

        ' Over 8 hours the total is highlighted and focus returns to the entry hour. CONTAA and
        ' the copy boxes keep their previous values.
        If HORAS > 8 Then
            TextBox2.BackColor = Color.Coral
            MsgBox("NO SE PUEDEN PONER MAS DE 8 HORAS")
            MaskedTextBox1.Select()
            Exit Sub
        Else
            ' CInt rounds half to even, so 7.5 stores 8 while 6.5 stores 6.
            AsignacionVariables.CONTAA = CInt(HORAS)
        End If

            ' These copies are filled only after the hours pass the limit.
            MaskedTextBox4.Text = MaskedTextBox1.Text
            MaskedTextBox3.Text = MaskedTextBox2.Text

            Me.ActiveControl = Button2
        End If
    End Sub

    ''' <summary>
    ''' Closes the form for users outside the listed access levels when today is already after the
    ''' contract end; otherwise fills the controls from the shared petition variables.
    ''' </summary>
    Private Sub ModificarPeticion_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        Dim DiaHoy As Date = Mid(Date.Now, 1, 10)
        Dim DiaHoyMAS2 As String = Mid(DateAdd("d", -2, (Date.Now)), 1, 10)
        Dim DiaFinContratoViernes As Date = Mid(Resfechafin, 1, 10)

        'ENTRA AQUI SI ES UN DIA POSTERIOR A LA FECHA FIN
        If DiaHoy > DiaFinContratoViernes And VarAcceso <> "8" And VarAcceso <> "10" And VarAcceso <> "14" And VarAcceso <> "13" And VarAcceso <> "2" And VarAcceso <> "80" Then
            MsgBox("La fecha fin de este contrato es inferior a la fecha de hoy, no se puede modificar.")
            Me.Close()
            Exit Sub
        End If
        ' The default Date text means no end date. It is replaced by a fixed far date so the
        ' picker assignments below receive a valid value.
        If Resfechafin = "01/01/0001 0:00:00" Then Resfechafin = "01/01/2050"
        Dim casfechafin As String = Mid(Resfechafin, 1, 10)

        Try
            TextBox11.Text = cpdmp
            TextBox7.Text = contratomp
            TextBox8.Text = ClienteRes
            TextBox9.Text = Ressubcliente
            TextBox10.Text = Rescategoria
            Cantidad.Text = "1"
            ' The start is set before the end because setting DateTimePicker2mc raises its
            ' ValueChanged handler when the value differs, and that handler compares the end with
            ' DateTimePicker1mc and fills DateTimePicker4.
            DateTimePicker1mc.Value = Mid(Resfechaini, 1, 10)
            DateTimePicker2mc.Value = Mid(Resfechafin, 1, 10)

            DateTimePicker5.Value = Mid(Resfechaini, 1, 10) 'PARA SER GESTIONADA Y EN EL CASO DE DIFERENCIA DE FECHAS.
            DateTimePicker6.Value = Mid(Resfechafin, 1, 10)

            ' MaskedTextBox5 and MaskedTextBox6 keep the original hours; Button2_Click compares
            ' the editable boxes 1 and 2 against them.
            MaskedTextBox1.Text = Reshoraini
            MaskedTextBox2.Text = Reshorafin
            MaskedTextBox5.Text = Reshoraini
            MaskedTextBox6.Text = Reshorafin
            TextBox2.Text = HorasDia
            TextBox3.Text = HorasContrato
            ComboBox1.Text = ResTipoContratoVPE
            TextBox1.Text = ResSalon
            TextBox4.Text = ResGrupo
            TextBox5.Text = PedidoPor
            TextBox6.Text = Resobservaciones
        Catch ex As Exception
            ' An assignment that throws leaves the fields after it unfilled.
            MsgBox("Falta algun dato de algun campo" & Chr(10) & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sends the change: it builds the request text, stores it as an AGENDA2 task, logs it in
    ''' MODIFPETICIONES and updates the petition row in restauracion.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        ' This separate connection only checks that the server is reachable and is closed again at
        ' once.
        Dim Connection As New SqlConnection(CadenaConexionPrivavia)
        Connection.Open()
        If Connection.State = ConnectionState.Open Then

            Me.Cursor = Cursors.Default
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
        End If
        Connection.Close()

        Dim Agenda2 As String = ""

        ' The three checks run in order and the last match wins: hours only, then date only, then
        ' both. The last check overwrites the date-only text when the hours also changed. Dates
        ' compare by their first 10 characters, so the time part is ignored.
        If (MaskedTextBox2.Text <> MaskedTextBox6.Text Or MaskedTextBox1.Text <> MaskedTextBox5.Text) And Mid((DateTimePicker4.Value), 1, 10) = Mid((DateTimePicker6.Value), 1, 10) Then
            Agenda2 = ("SOLICITUD DE MODIFICACION DE PETICION " & Chr(10) & "En la petición: " & ResID & Chr(10) & ", En contrato: " & TextBox7.Text & Chr(10) & ", con el CPD: " & TextBox11.Text & ", hay que cambiar lo siguente:  " & Chr(10) & " Hora entrada y salida anterior: " & MaskedTextBox5.Text & " - " & MaskedTextBox6.Text & "  " & Chr(10) & " " & vbCrLf & "             Hora entrada y salida Nueva: " & MaskedTextBox1.Text & " - " & MaskedTextBox2.Text & " ")
        End If
        If Mid((DateTimePicker4.Value), 1, 10) <> Mid((DateTimePicker6.Value), 1, 10) Then
            Agenda2 = ("SOLICITUD DE MODIFICACION DE PETICION   " & Chr(10) & "En la petición: " & ResID & Chr(10) & ", En contrato: " & TextBox7.Text & Chr(10) & ", con el CPD: " & TextBox11.Text & ", hay que cambiar lo siguente:  " & Chr(10) & "Fecha fin anterior: " & Mid((DateTimePicker6.Value), 1, 10) & vbCrLf & "             " & Chr(10) & "Fecha fin Nueva: " & Mid((DateTimePicker2mc.Value), 1, 10) & "")
        End If

        If (MaskedTextBox2.Text <> MaskedTextBox6.Text Or MaskedTextBox1.Text <> MaskedTextBox5.Text) And Mid((DateTimePicker4.Value), 1, 10) <> Mid((DateTimePicker6.Value), 1, 10) Then

            Agenda2 = ("SOLICITUD DE MODIFICACION DE PETICION   " & Chr(10) & "En la petición: " & ResID & Chr(10) & ", En contrato: " & TextBox7.Text & Chr(10) & ", con el CPD: " & TextBox11.Text & ", hay que cambiar lo siguente:  " & Chr(10) & "Fecha fin anterior: " & Mid((DateTimePicker6.Value), 1, 10) & vbCrLf & "             " & Chr(10) & "Fecha fin Nueva: " & Mid((DateTimePicker2mc.Value), 1, 10) & "  " & Chr(10) & " Hora entrada y salida anterior: " & MaskedTextBox5.Text & " - " & MaskedTextBox6.Text & " " & Chr(10) & " " & vbCrLf & "             Hora entrada y salida Nueva: " & MaskedTextBox1.Text & " - " & MaskedTextBox2.Text & "")
        End If

        ' With no difference from the stored originals, nothing is written.
        If Agenda2 = "" Then
            MsgBox("No encuentro ninguna modificacion, vuele a poner la modificacion")
            ConexionPrivavia.Close()
            Exit Sub
        End If

        Dim DESCRIPCION As String
        DESCRIPCION = Agenda2
        ' Fill opens ConexionPrivavia itself when it is closed and closes it again afterwards. The
        ' returned table stays empty.
        Dim CONSULTA As New SqlCommand("INSERT INTO AGENDA2 (AG2IDEMPLEADO,AG2IDPARAQUIEN,AG2EMPRESA,AG2IDTIPO ,AG2IDRECEPCION,AG2OBSERVACION,AG2IDORIGEN,AG2FECHA) 
                                       VALUES (@IDEMPLEADO,1,1,9,7, @OBSERVACION ,1,@FECHA)", ConexionPrivavia)
        CONSULTA.Parameters.AddWithValue("@IDEMPLEADO", IDEmpleado)
        CONSULTA.Parameters.AddWithValue("@OBSERVACION", DESCRIPCION)
        ' The date is sent as the current time's text in the local culture format.
        CONSULTA.Parameters.AddWithValue("@FECHA", CStr(Date.Now))
        Dim da2 As New SqlClient.SqlDataAdapter(CONSULTA)
        Dim ds2 As New DataTable
        Try
            da2.Fill(ds2)
        Catch ex As Exception
            MsgBox("ERROR AL AÑADIR LA TAREA" & Chr(10) & ex.Message, MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            ConexionPrivavia.Close()
            Exit Sub
        End Try


        ' The log and the date update share Connection6 and run only after the AGENDA2 row is
        ' stored. A failure inside this block leaves the rows written so far in place and skips
        ' the rest.
        Dim Connection6 As New SqlConnection(CadenaConexionPrivavia)
        Try

            Connection6.Open()

            Dim Command3 As New SqlCommand(" SELECT ISNULL(MAX(IDMODIFICACION), 0) IDMODIFICACION FROM MODIFPETICIONES", Connection6)
            Dim da3 As New SqlClient.SqlDataAdapter(Command3)
            Dim ds3 As New DataTable
            da3.Fill(ds3)


            ' An empty table counts as 0. Example: MAX 41 gives the next id 42.
            Dim ContadorNum As Integer = Convert.ToString(ds3.Rows(0)("IDMODIFICACION"))
            ContadorNum = ContadorNum + 1

            'MODIFICACION EN TABLA MODIFPETICIONES
            Dim Command As New SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, IDPETICION,USUARIO, FECHAMOD, MODIFICACION) 
            VALUES(@IDMODIFICACION,@IDPETICION,@USUARIO,@FECHAMOD, 'SOLICITAR MODIFICACION')", Connection6)
            Command.Parameters.AddWithValue("@IDMODIFICACION", CStr(ContadorNum))
            Command.Parameters.AddWithValue("@IDPETICION", If(ResID, ""))
            Command.Parameters.AddWithValue("@USUARIO", If(NOMBREACCESO, ""))
            Command.Parameters.AddWithValue("@FECHAMOD", CStr(Date.Now))
            Dim da4 As New SqlClient.SqlDataAdapter(Command)
            Dim ds4 As New DataTable
            da4.Fill(ds4)

            ' Only the end date and CONTABILIZADA change in restauracion, and CONTABILIZADA is
            ' reset to 'N' even when only the hours changed. New hours reach the database only
            ' inside the AGENDA2 text.
            Dim Command6 As New SqlCommand("update restauracion
                                    set  CONTABILIZADA = 'N',fechafin = @FECHAFIN
                                    From restauracion where id = @ID", Connection6)
            ' The new end date is sent as dd/MM/yyyy text.
            Command6.Parameters.AddWithValue("@FECHAFIN", Format(DateTimePicker2mc.Value, "dd/MM/yyyy"))
            Command6.Parameters.AddWithValue("@ID", If(ResID, ""))
            Dim da8 As New SqlClient.SqlDataAdapter(Command6)
            Dim ds8 As New DataTable
            da8.Fill(ds8)

            Connection6.Close()

        Catch ex As Exception
            MsgBox("Algo falla al intentar alctualizar el registro")
            ConexionPrivavia.Close()
            Connection6.Close()
            Exit Sub
        End Try

        ConexionPrivavia.Close()

            MsgBox("Tarea enviada al gestor con exito.")

        Me.Close()

    End Sub

    ''' <summary>
    ''' Enter on the end-date picker moves focus to the entry hour, starting the Enter chain that
    ''' leads to Button2.
    ''' </summary>
    Private Sub DateTimePicker2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DateTimePicker2mc.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Then
            e.Handled = True
            Me.ActiveControl = MaskedTextBox1

        End If

    End Sub

End Class
