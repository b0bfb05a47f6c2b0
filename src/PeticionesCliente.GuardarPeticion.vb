' Saves a new client request from the form's NPC controls when PictureBox2NPC is clicked. The
' handler checks the client, hours, times, dates and quantity, reads the server's current time and
' the category's department, then inserts one row into PETICIONESCLIENTES and rebuilds the grid of
' pending requests. Each rejected check shows a message and leaves through Exit Sub, so the INSERT
' runs only after all of them pass. The handler shares form-level fields such as Cli, CAT,
' FECHASERVER, HorasDia and nuevaID with the rest of PeticionesCliente: it reads values set
' elsewhere and leaves new ones behind. After a save, the grid reloads with the same client filter
' through ParametrosFiltro and the entry fields are cleared.
Imports System.Data.SqlClient
Imports System.Data
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Security.Cryptography
Imports iTextSharp.text.pdf
Imports Microsoft.Office.Interop
Imports iTextSharp.text
Imports System.Deployment
Partial Public Class PeticionesCliente
    Inherits System.Windows.Forms.Form

    Private Sub PictureBox2_Click_1(sender As Object, e As EventArgs) Handles PictureBox2NPC.Click
        ' This check reads Cli as it stood before this click, because Cli is refreshed from
        ' ComboBox1NPC only further down. VB names ignore case, so Cli and cli are the same field.
        If Cli = "0" Then
            MsgBox("Selecciona una empresa")
            Exit Sub
        End If
        Dim dias As Long
        Dim FEC1, FEC2 As String
        dias = DateDiff(DateInterval.Day, DateTimePicker1NPC.Value, DateTimePicker2NPC.Value) + 2

        ' The hours text is compared with "4" as a string, before the hours are recalculated from
        ' the two time boxes further down.
        If TextBox2NPC.Text < "4" Then
            MsgBox("Mínimo 4 horas")
            Me.ActiveControl = Me.MaskedTextBox1NPC
            Exit Sub
        End If


        'Verificamos que las MaskedTextBox sean validas
        Dim Temp As String = Trim(MaskedTextBox1NPC.Text)
        Dim ContDígitos As Integer = Temp.Length

        Dim Temp2 As String = Trim(MaskedTextBox2NPC.Text)
        Dim ContDígitos2 As Integer = Temp2.Length
        ' The Integer length is compared with the string "5" as a number. A complete "HH:mm" entry
        ' is five characters, so any shorter trimmed text is refused.
        If ContDígitos < "5" Then
            MsgBox("LA HORA DEBE TENER 4 CIFRAS")
            Me.ActiveControl = Me.MaskedTextBox1NPC
            Exit Sub
        End If
        If ContDígitos2 < "5" Then
            MsgBox("LA HORA DEBE TENER 4 CIFRAS")
            Me.ActiveControl = Me.MaskedTextBox2NPC
            Exit Sub
        End If

        ' These values update the shared client fields. The later insert and the reload both use
        ' them.
        cli = ComboBox1NPC.SelectedValue
        CliE = ComboBox1NPC.Text

        ' GETDATE comes from the server, so the date and time checks below do not depend on the
        ' local clock. The query needs RESTAURACION to hold at least one row, because Rows(0) is
        ' read right after the fill.
        Dim cmdSrv = New SqlCommand("SELECT TOP 1 GETDATE() AS FECHASERVER FROM RESTAURACION ", ConexionPrivavia)
        Dim dttSrv As New DataTable
        Dim daSrv = New SqlDataAdapter(cmdSrv)
        Try
            daSrv.Fill(dttSrv)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor para obtener la fecha", vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        FECHASERVER = Convert.ToString(dttSrv.Rows(0).Item("FECHASERVER"))
        ' The category's department (IDDPTO) comes from EnlaceDptoCat, joined to catego in the
        ' database whose name is "no3" followed by ModoSG. The lookup uses whatever CAT holds now,
        ' since CAT is reassigned from ComboBox3NPC only just before the insert.
        Dim cmdCat = New SqlCommand("SELECT EnlaceDptoCat.IDDPTO FROM EnlaceDptoCat INNER JOIN no3" & ModoSG & ".dbo.catego ON no3" & ModoSG & ".dbo.catego.cacodigo = EnlaceDptoCat.IDCATEGORIA where 
        IDCATEGORIA = @cat", ConexionPrivavia)
        Dim daCat = New SqlDataAdapter(cmdCat)
        Dim dttCat As New DataTable
        cmdCat.Parameters.AddWithValue("@cat", If(CAT, ""))
        Try
            daCat.Fill(dttCat)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor para comprobar el tipo de categoria", vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        Dim CuantosEnCat As Integer = dttCat.Rows.Count

        Try
            ' If no row matches, Rows(0) throws and the catch stops the save. If several rows
            ' match, only the first IDDPTO is kept in Tipocat.
            Tipocat = Convert.ToString(dttCat.Rows(0).Item("IDDPTO"))

        Catch ex As Exception
            MsgBox("Categoria no definida, preguntar a Tomás")
            Exit Sub
        End Try

        Me.Cursor = Cursors.WaitCursor

        ' Day, month and year are cut from fixed positions in the text form of the date, which
        ' assumes a dd/MM/yyyy layout. Joined as year, month, day, they form one yyyyMMdd integer,
        ' so later dates compare as larger numbers.
        Dim ffDIA As String = Mid(DateTimePicker1NPC.Value, 1, 2)
        Dim ffMES As String = Mid(DateTimePicker1NPC.Value, 4, 2)
        Dim ffAÑO As String = Mid(DateTimePicker1NPC.Value, 7, 4)
        Dim Fecha1 As Integer = (ffAÑO + ffMES + ffDIA)

        Dim ht2 As Integer = 0
        Dim ht3 As Integer = 0
        Dim ht4 As Integer = 0
        Dim ht5 As Integer = 0
        ' The same slicing turns the server date into Fecha2, so Fecha1 and Fecha2 can be compared
        ' directly.
        ffDIA = Mid(FECHASERVER, 1, 2)
        ffMES = Mid(FECHASERVER, 4, 2)
        ffAÑO = Mid(FECHASERVER, 7, 4)
        ' ht4 and ht5 are the requested start hour and minutes. ht2 and ht3, below, are the
        ' server's current hour and minutes.
        ht4 = Mid(MaskedTextBox1NPC.Text, 1, 2)
        ht5 = Mid(MaskedTextBox1NPC.Text, 4, 2)
        Dim horali1 As String
        horali1 = FECHASERVER.ToString("HH:mm")
        ht3 = Mid(horali1, 4, 2) 'COGE LA HORA ACTUAL DE SERVIDOR Y LE QUITA LOS DOS ULTIMOS DIGITOS CON LOS MINUTOS
        ht2 = Mid(horali1, 1, 2)
        Dim Fecha2 As Integer = (ffAÑO + ffMES + ffDIA)

        ' Access levels "10" and "5" skip both the past-date check and the same-day start-time
        ' checks.
        If VarAcceso <> "10" And VarAcceso <> "5" Then 'ES DECIR SI NO ES ADICIONES Y NEGOCIADO
            If Fecha1 < Fecha2 Then
                MsgBox("La fecha no puede ser inferior a la de hoy")
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If

        If VarAcceso <> "10" And VarAcceso <> "5" Then 'ES DECIR SI NO ES ADICIONES Y NEGOCIADO
            If Fecha1 = Fecha2 Then
                ' Only the hours are compared here. An earlier minute within the current hour
                ' passes this test and is then rejected by the 30-minute margin below.
                If ht2 > ht4 Then
                    MsgBox("La hora no puede ser inferior a la de entrada")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                Else
                    ' Worked example: server time 10:40 and requested start 11:00 gives 660 - 640
                    ' = 20 minutes, under 30, so the request is rejected. A start of 11:15 gives
                    ' 35 minutes and passes.
                    If (ht4 * 60 + ht5) - (ht2 * 60 + ht3) < 30 Then
                        MsgBox("LA HORA NO ES VALIDA, DEMASIDO POCO TIEMPO, MINIMO 30 MINUTOS DE MARGEN")
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    Else
                        ' A start in the current hour or the next one is accepted, but with a
                        ' warning. For example, server time 10:40 with a start of 11:15 gives ht4
                        ' = 11 = ht2 + 1.
                        If ht4 = ht2 + 1 Or ht4 = ht2 Then
                            MsgBox("PETICION ACEPTADA PERO AVISA URGENTE A ADMINISTRACION PARA QUE HAGA EL CONTRATO RAPIDAMENTE", vbExclamation)
                        Else
                        End If
                    End If
                End If
            Else
            End If
        Else
        End If

        ' The limit is written "8,00" with a comma, matching the text the hours box holds.
        If TextBox2NPC.Text > "8,00" Then
            MsgBox("NO SE PUEDEN PONER MAS DE 8 HORAS")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        'Verificamos que las MaskedTextBox sean validas
        Dim Temp3 As String = Trim(MaskedTextBox1NPC.Text)
        Dim ContDígitos3 As Integer = Temp3.Length

        Dim Temp4 As String = Trim(MaskedTextBox2NPC.Text)
        Dim ContDígitos4 As Integer = Temp4.Length
        If ContDígitos3 < "5" Then
            MsgBox("LA HORA DEBE TENER 4 CIFRAS")
            Me.ActiveControl = Me.MaskedTextBox1NPC
            Exit Sub
        End If
        If ContDígitos4 < "5" Then
            MsgBox("LA HORA DEBE TENER 4 CIFRAS")
            Me.ActiveControl = Me.MaskedTextBox2NPC
            Exit Sub
        End If
        Dim horasCalculadas As Double
        ' If either mask is incomplete, horasCalculadas stays 0 and passes the 8-hour check below.
        If MaskedTextBox2NPC.MaskFull And MaskedTextBox1NPC.MaskFull Then
            Dim H1 As String = Mid(MaskedTextBox1NPC.Text, 1, 2)
            Dim H2 As String = Mid(MaskedTextBox2NPC.Text, 1, 2)
            Dim H3 As String = Mid(MaskedTextBox1NPC.Text, 4, 2)
            Dim Entrada As Date = Format(MaskedTextBox1NPC.Text, "Short Time")
            Dim Salida As Date = Format(MaskedTextBox2NPC.Text, "Short Time")
            If Salida > Entrada Then
                ' The text box keeps the fraction. horasCalculadas holds the same value with its
                ' fraction. For example, 08:00–14:30 gives 390 / 60 = 6.5.
                TextBox2NPC.Text = DateDiff(DateInterval.Minute, Entrada, Salida) / 60
                horasCalculadas = DateDiff(DateInterval.Minute, Entrada, Salida) / 60

            Else
                ' The exit time is not after the entry time, so the shift crosses midnight or both
                ' times are equal. The two-digit hour is compared as text, which orders
                ' zero-padded hours correctly.
                If H1 > "12" Then
                    Dim HV As Double
                    Dim HD As Double
                    ' HV counts whole hours from the start hour to midnight, and Entrada becomes
                    ' midnight plus the start minutes. For example, 22:30–02:00 gives HV = 2, then
                    ' 00:30 to 02:00 is 90 minutes, so the result is 2 + 1.5 = 3.5 hours.
                    HV = 24 - H1
                    Entrada = "00:" & H3

                    TextBox2NPC.Text = (DateDiff(DateInterval.Minute, Entrada, Salida) / 60 + HV)
                    horasCalculadas = (DateDiff(DateInterval.Minute, Entrada, Salida) / 60 + HV)
                Else

                    ' This is the day's 1440 minutes minus the backward gap. For example,
                    ' 10:00–09:00 gives (1440 - 60) / 60 = 23 hours, and equal times such as
                    ' 08:00–08:00 give 24. Both are then refused by the 8-hour limit.
                    TextBox2NPC.Text = (1440 - DateDiff(DateInterval.Minute, Salida, Entrada)) / 60
                    horasCalculadas = (1440 - DateDiff(DateInterval.Minute, Salida, Entrada)) / 60
                End If
            End If
        End If
        If horasCalculadas > 8 Then
            TextBox2NPC.BackColor = Color.Coral
            MsgBox("NO SE PUEDEN PONER MAS DE 8 HORAS")
            MaskedTextBox1NPC.Select()
            Me.Cursor = Cursors.Default
            Exit Sub
        Else
            ' HorasDia is overwritten from TextBox2NPC.Text before the insert, so the value
            ' written is the box's text.
            HorasDia = horasCalculadas
        End If

        Dim ddDIA As String = Mid(DateTimePicker1NPC.Value, 1, 2)
        Dim ddMES As String = Mid(DateTimePicker1NPC.Value, 4, 2)
        Dim ddAÑO As String = Mid(DateTimePicker1NPC.Value, 7, 4)
        USUARIOTXT = ""
        Dim Fechaentrada As Integer = (ddAÑO + ddMES + ddDIA)
        USUARIOTXT = ddDIA & "/" & ddMES & "/" & ddAÑO
        ' CadFechIni and CadFechFin are yyyyMMdd strings of equal length. Comparing them as text
        ' therefore orders them by date.
        Dim CadFechIni As String = ddAÑO + ddMES + ddDIA

        Dim ddDIA2 As String = Mid(DateTimePicker2NPC.Value, 1, 2)
        Dim ddMES2 As String = Mid(DateTimePicker2NPC.Value, 4, 2)
        Dim ddAÑO2 As String = Mid(DateTimePicker2NPC.Value, 7, 4)
        Dim Fechasalida As Integer = (ddAÑO2 + ddMES2 + ddDIA2)
        USUARIOTXT2 = ""
        USUARIOTXT2 = ddDIA2 & "/" & ddMES2 & "/" & ddAÑO2
        Dim CadFechFin As String = ddAÑO2 + ddMES2 + ddDIA2

        If CadFechFin < CadFechIni Then
            MsgBox("NO PUEDE SER LA FECHA FINAL MENOR QUE LA INICIAL")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        Resfechafin = USUARIOTXT2
        ' This counts the days with both ends included, so a single-day request gives 1.
        DiasSemanal = DateDiff("d", USUARIOTXT, USUARIOTXT2) + 1
        ' For more than a week, the hours are pro-rated on a five-day week and rounded up to whole
        ' days. For example, 6 hours over 10 days gives conSem = 30 and a target of 30 * 10 / 7 ≈
        ' 42.86, and the loop stops at 48. With 8 hours over 14 days the target is exactly 80,
        ' which is reached and kept.
        If DiasSemanal > "7" Then
            Dim conSem As Double = TextBox2NPC.Text * "5"
            Dim ContratoSemanaCalculo As Double = conSem * DiasSemanal / 7
            HorasDiaCalculo = "5"
            Do While ContratoSemanaCalculo > conSem
                conSem = conSem + TextBox2NPC.Text
            Loop
            COntratoReal = conSem
        Else
            ' Up to seven days, the contract is the daily hours times the day count. For example,
            ' 4 hours over 3 days gives 12.
            COntratoReal = TextBox2NPC.Text * DiasSemanal
        End If


        Dim fecha1dateime As Date = DateTimePicker1NPC.Value
        Dim Fecha3dateime As Date = FECHASERVER
        ' The quantity is converted to a Short and limited to 50 per request.
        Dim cantid As Short = CantidadNPC.Text
        If cantid > 50 Then
            MsgBox("No se permiten mas de 50", vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If


        Try
            ' The new id is one more than the highest IDPETCLI stored. Conversion errors while
            ' building it land in the outer catch.
            Dim cmdId = New SqlCommand(" SELECT MAX(IDPETCLI) IDPETCLI FROM PETICIONESCLIENTES", ConexionPrivavia)
            Dim daId = New SqlDataAdapter(cmdId)
            Dim dtt33 As New DataTable
            Try
                daId.Fill(dtt33)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor para obtener el id maximo", vbCritical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            nuevaID = Convert.ToString(dtt33.Rows(0).Item("IDPETCLI"))
            nuevaID = nuevaID + 1
            Resfechafin = USUARIOTXT2
            Resfechaini = USUARIOTXT
            Reshoraini = MaskedTextBox1NPC.Text
            Reshorafin = MaskedTextBox2NPC.Text
            HorasDia = TextBox2NPC.Text
            Observa = TextBox6NPC.Text
            HorasContrato = COntratoReal
        Catch ex As Exception
            MsgBox("Error al buscar y crear nuevas ID")
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' The combo values are re-read here, so the ids inserted are the ones selected at save
        ' time. CAT and cat are the same field.
        cli = ComboBox1NPC.SelectedValue
        Cli2 = ComboBox2NPC.SelectedValue
        cat = ComboBox3NPC.SelectedValue

        Dim cmd21 As SqlCommand
        cmd21 = New SqlCommand("INSERT INTO PETICIONESCLIENTES ([IDPETCLI] ,[PCFECHAINICIO] ,[PCFECHAFIN] ,[PCFECHA] ,[PCHORAENTRADA] ,[PCHORASALIDA] ,[PCIDEMP] ,[PCIDCLIENTE] ,[PCIDSUBCLIENTE]
                                         ,[PCIDCATEGORIA],[PCCANTIDAD],[PCLIENTE] ,[PCSUBCLIENTE] ,[PCCATEGORIA] ,[PCOBSERVACIONES]
                                         ,[PCHORAS] ,[PCEMPRESA] ,[PCCENTRO],PCUBICACION, PCGRUPO,PCPROYECTO,[PCTIPOCAT] )
                                          VALUES(@idpetcli, @fechainicio, @fechafin, @fecha, @horaentrada,
                                            @horasalida, @idemp,
                                            @idcliente, @idsubcliente, @idcategoria, @cantidad, @cliente, @subcliente, @categoria, @observaciones, @param1, @empresa, @centro
                                            , @ubicacion, @grupo, @proyecto, @tipocat)", ConexionPrivavia)
        Dim da1 = New SqlDataAdapter(cmd21)
        Dim dtt1 As New DataTable
        ' Each If(x, "") writes an empty string where a shared field is Nothing. HorasDia fills
        ' PCHORAS.
        cmd21.Parameters.AddWithValue("@param1", HorasDia)
        cmd21.Parameters.AddWithValue("@idpetcli", nuevaID)
        cmd21.Parameters.AddWithValue("@fechainicio", USUARIOTXT)
        cmd21.Parameters.AddWithValue("@fechafin", USUARIOTXT2)
        cmd21.Parameters.AddWithValue("@fecha", CStr(Fecha3dateime))
        cmd21.Parameters.AddWithValue("@horaentrada", MaskedTextBox1NPC.Text)
        cmd21.Parameters.AddWithValue("@horasalida", MaskedTextBox2NPC.Text)
        cmd21.Parameters.AddWithValue("@idemp", If(IDEmpleado, ""))
        cmd21.Parameters.AddWithValue("@idcliente", If(cli, ""))
        cmd21.Parameters.AddWithValue("@idsubcliente", If(Cli2, ""))
        cmd21.Parameters.AddWithValue("@idcategoria", If(CAT, ""))
        cmd21.Parameters.AddWithValue("@cantidad", CantidadNPC.Text)
        cmd21.Parameters.AddWithValue("@cliente", If(CliE, ""))
        cmd21.Parameters.AddWithValue("@subcliente", If(CLIE2, ""))
        cmd21.Parameters.AddWithValue("@categoria", If(CATE, ""))
        cmd21.Parameters.AddWithValue("@observaciones", TextBox6NPC.Text)
        cmd21.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
        cmd21.Parameters.AddWithValue("@centro", If(valorCentro, ""))
        cmd21.Parameters.AddWithValue("@ubicacion", TextBox1NPC.Text)
        cmd21.Parameters.AddWithValue("@grupo", TextBox3NPC.Text)
        cmd21.Parameters.AddWithValue("@proyecto", TextBoxproyNPC.Text)
        cmd21.Parameters.AddWithValue("@tipocat", If(Tipocat, ""))
        Try
            ' Fill runs the command's reader, which executes the INSERT. The table it fills gets
            ' no rows.
            da1.Fill(dtt1)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor para añadir la nueva peticion", vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        Dim dtvpc As New DataTable
        ' The grid's current table is emptied before a new one is bound in its place.
        dtvpc = DataGridViewPC.DataSource
        If Not dtvpc Is Nothing Then
            dtvpc.Rows.Clear()
        End If

        Dim cmd5 As SqlCommand

        ' IDPETCLI is left-padded with zeros to eight characters, so 123 is shown as 00000123.
        ' Only requests not yet validated and not yet completed are listed.
        cmd5 = New SqlCommand("SELECT 
            replicate ('0',(8 - len(IDPETCLI))) + convert(varchar, IDPETCLI) as IDPETCLI
            ,[PCLIENTE]
            ,[PCSUBCLIENTE]
            ,[PCCATEGORIA]
            ,[PCFECHAINICIO]
            ,[PCFECHAFIN],[PCHORAENTRADA]
            ,[PCHORASALIDA]
            ,[PCHORAS],[PCCANTIDAD]
            ,[PCFECHA],[PCOBSERVACIONES],[PCCOMPLETADA],PCPROYECTO,[PCUBICACION]
            ,[PCGRUPO],[PCIDCLIENTE]
      ,[PCIDSUBCLIENTE]
      ,[PCCANTIDAD]
      ,[PCIDCATEGORIA],[PCEMPRESA]
      ,[PCCENTRO],PCTIPOCAT FROM [PETICIONESCLIENTES] where  pcvalidado = 'N' and PCCOMPLETADA = 'N' " & cadenacliysub & " " & cadenacliysub2 & " ORDER BY PCFECHAINICIO desc", ConexionPrivavia)
        ' The list keeps the client's filter that Load or ComboBox1NPC's handler built, with all the
        ' client's centres in every company, as the other reloads do.
        ParametrosFiltro(cmd5)
        Dim da5 = New SqlDataAdapter(cmd5)
        Dim dtt5 As New DataTable
        Try
            da5.Fill(dtt5)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor ver las peticiones guardadas", vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        cuantaspet = dtt5.Rows.Count
        DataGridViewPC.DataSource = dtt5
        ' Column indexes follow the SELECT order. PCLIENTE is shown as "Centro" and PCSUBCLIENTE
        ' as "Departamento". Columns 12, 13 and 16 to 22 hold the completion flag, project and
        ' ids, and are hidden.
        DataGridViewPC.Columns(0).HeaderText = "Nº"
        DataGridViewPC.Columns(0).Width = 60
        DataGridViewPC.Columns(1).HeaderText = "Centro"
        DataGridViewPC.Columns(1).Width = 180

        DataGridViewPC.Columns(2).HeaderText = "Departamento"
        DataGridViewPC.Columns(2).Width = 180

        DataGridViewPC.Columns(3).HeaderText = "Categoria"
        DataGridViewPC.Columns(3).Width = 160
        DataGridViewPC.Columns(4).HeaderText = "Inicio"
        DataGridViewPC.Columns(4).Width = 80
        DataGridViewPC.Columns(5).HeaderText = "Fin"
        DataGridViewPC.Columns(5).Width = 80
        DataGridViewPC.Columns(6).HeaderText = "Entrada"
        DataGridViewPC.Columns(6).Width = 50
        DataGridViewPC.Columns(7).HeaderText = "Salida"
        DataGridViewPC.Columns(7).Width = 50
        DataGridViewPC.Columns(8).HeaderText = "Horas"
        DataGridViewPC.Columns(8).Width = 50
        DataGridViewPC.Columns(9).HeaderText = "Cant"
        DataGridViewPC.Columns(9).Width = 35
        DataGridViewPC.Columns(10).HeaderText = "Fecha Pet."
        DataGridViewPC.Columns(10).Width = 100
        DataGridViewPC.Columns(11).HeaderText = "Observaciones"
        DataGridViewPC.Columns(11).Width = 150
        DataGridViewPC.Columns(12).Visible = False
        DataGridViewPC.Columns(13).Visible = False
        DataGridViewPC.Columns(14).HeaderText = "Ubicación"
        DataGridViewPC.Columns(14).Width = 150

        DataGridViewPC.Columns(15).HeaderText = "Grupo"
        DataGridViewPC.Columns(15).Width = 150

        DataGridViewPC.Columns(16).Visible = False
        DataGridViewPC.Columns(17).Visible = False
        DataGridViewPC.Columns(18).Visible = False
        DataGridViewPC.Columns(19).Visible = False
        DataGridViewPC.Columns(20).Visible = False
        DataGridViewPC.Columns(21).Visible = False
        DataGridViewPC.Columns(22).Visible = False
        ' Header colouring covers columns 0 to 21. Column 22, PCTIPOCAT, is hidden.
        For i = 0 To 21 Step 1
            DataGridViewPC.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next
        ' Only the per-request inputs are cleared, and the quantity goes back to 1. The dates and
        ' the combo selections stay for the next request.
        MaskedTextBox1NPC.Text = ""
        MaskedTextBox2NPC.Text = ""
        TextBox6NPC.Text = ""
        TextBox1NPC.Text = ""
        TextBox3NPC.Text = ""
        TextBoxproyNPC.Text = ""
        CantidadNPC.Text = "1"
        TextBox2NPC.Text = ""

        Me.Cursor = Cursors.Default
        MsgBox("petición guardada con éxito")
    End Sub
End Class
