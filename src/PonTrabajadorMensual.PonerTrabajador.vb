' Handles choosing one worker from the grid for a monthly placement. The save click checks that
' exactly one row is chosen, counts the worker's days already worked for this client in the year
' and asks for confirmation, and refuses when that count passes 276 or no qualifying PRL course is
' found. It then builds a letter code from the seniority date, the category and the row number,
' and copies the worker's data into shared variables before closing. Loading resets the grid and
' enables buttons by contract type, two checkboxes exclude each other, and two helpers send a
' Telegram notice through the configured API base URL.
Imports System.Net
Imports System.Data.SqlClient
Partial Public Class PonTrabajadorMensual
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a sendMessage GET URL from the configured Telegram API base, the bot token and the
    ''' supervisor chat id, joining client, start time and day into the text. The response is only
    ''' closed, and any failure during the request ends in a message box rather than an exception.
    ''' No value is assigned, so the function returns Nothing.
    ''' </summary>
    Public Function MandaMensajeSupervisionpt(ElCli As String, Lahora As String, Eldia As String)

        '--------------------------codigo para mandar mensaje al SUPERVISOR
        Dim Token As String = "<TELEGRAM_BOT_TOKEN>"
        Dim WS As String
        Dim chat_id As String = "<TELEGRAM_CHAT_ID>"

        Dim Message As String = "Contrato pendiente de " & ElCli & " que comienza a las " & Lahora & " del dia " & Eldia & ""
        WS = My.Settings.TelegramApi & "/bot" & Token & "/sendMessage?chat_id=" & chat_id & " &text=" & Message
        Dim myrequest As HttpWebRequest = HttpWebRequest.Create(WS)
        Try

            Dim myresponse As HttpWebResponse = myrequest.GetResponse

            myresponse.Close()
        Catch ex As Exception
            MsgBox("NO SE PUEDE MANDAR EL MENSAJE A TELEGRAM SUPERVISOR")
        End Try


    End Function
    ''' <summary>
    ''' Sends the same request as the supervisor notice, but to the office chat id and with its own
    ''' failure message.
    ''' </summary>
    Public Function MandaMensajeAdminpt(ElCli As String, Lahora As String, Eldia As String)

        '--------------------------codigo para mandar mensaje al OFICINA
        Dim Token As String = "<TELEGRAM_BOT_TOKEN>"
        Dim WS As String
        Dim chat_id As String = "<TELEGRAM_CHAT_ID>"

        Dim Message As String = "Contrato pendiente de " & ElCli & " que comienza a las " & Lahora & " del dia " & Eldia & ""
        WS = My.Settings.TelegramApi & "/bot" & Token & "/sendMessage?chat_id=" & chat_id & " &text=" & Message
        Dim myrequest As HttpWebRequest = HttpWebRequest.Create(WS)
        Try

            Dim myresponse As HttpWebResponse = myrequest.GetResponse

            myresponse.Close()
        Catch ex As Exception
            MsgBox("NO SE PUEDE MANDAR EL MENSAJE A TELEGRAM")
        End Try


        Exit Function
    End Function
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1guatm.Click

        Dim CSELECCIONES As Integer = 0
        ' SelectedRows holds only selected rows, so this counts them; the two checks below require
        ' exactly one.
        For Each row As DataGridViewRow In DataGridViewRPNPTM.SelectedRows


            If row.Selected Then
                CSELECCIONES += 1
            End If
        Next

        If CSELECCIONES = 0 Then

            MsgBox("No se ha seleccionado ningun", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        If CSELECCIONES > 1 Then

            MsgBox("Se han seleccionado varios trabajadores, solo uno por favor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        Dim LaFechaDiaA As String = "20000101"
        ' ctfechaini is read as text laid out dd/mm/yyyy: characters 1-2 are the day, 4-5 the
        ' month and 7-10 the year, rejoined as yyyymmdd, so 05/03/2021 gives 20210305.
        Dim LaFechaDiaD As String = Mid(Trim(Convert.ToString(DataGridViewRPNPTM.CurrentRow.Cells("ctfechaini").Value)), 1, 2)
        Dim LaFechaDiaM As String = Mid(Trim(Convert.ToString(DataGridViewRPNPTM.CurrentRow.Cells("ctfechaini").Value)), 4, 2)
        Dim LaFechaDiaY As String = Mid(Trim(Convert.ToString(DataGridViewRPNPTM.CurrentRow.Cells("ctfechaini").Value)), 7, 4)
        Dim LaFechaDia As Object = LaFechaDiaY & LaFechaDiaM & LaFechaDiaD

        'establecemos la fecha inicio y fin de aquellos que no son contrato diario
        Dim FechaFinFila As Object
        ' Walks every grid row with the same date slicing; each pass overwrites FechaFinFila, so
        ' after the loop it holds the last row's date.
        For vv As Integer = 0 To DataGridViewRPNPTM.Rows.Count - 1
            Dim DiaFila As String = Mid(Trim(Convert.ToString(DataGridViewRPNPTM.Rows(vv).Cells("ctfechaini").Value)), 1, 2)
            Dim MesFila As String = Mid(Trim(Convert.ToString(DataGridViewRPNPTM.Rows(vv).Cells("ctfechaini").Value)), 4, 2)
            Dim AnoFila As String = Mid(Trim(Convert.ToString(DataGridViewRPNPTM.Rows(vv).Cells("ctfechaini").Value)), 7, 4)
            FechaFinFila = AnoFila & MesFila & DiaFila
        Next
        Dim IDTRABAJADOR As String = Trim(Convert.ToString(DataGridViewRPNPTM.CurrentRow.Cells("TRTRABAJADOR").Value))
        Dim NOMTRABAJADOR As String = Trim(Convert.ToString(DataGridViewRPNPTM.CurrentRow.Cells("elnombre").Value))

        '----------------------------------------------------------MIRAMOS LOS DIAS QUE LLEVA TRABAJADOS EL EMPLEADO
        Dim conection As New SqlConnection(CadenaConexionPrivavia)
        conection.Open()

        If conection.State = ConnectionState.Open Then
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' Counts distinct start dates, one per day, for this worker and client in the year of
        ' stfechainicio. Only daily-contract parts with parteok S whose state is empty or not C, F
        ' or P are counted. An aggregate with no GROUP BY returns one row, so Rows(0) exists even
        ' with no matches.
        Dim sqlcommandcDia1 As New SqlCommand("SELECT  DISTINCT  COUNT(distinct FECHAINICIO ) as TotalHoras2
                                    FROM Restauracion WHERE year(fechainicio) = '" & Year(stfechainicio) & "'
                                    AND EMPRESA = @empresa AND CENTRO = @centro and tipocontrato = 'diario de contrato' and parteok = 'S'
                                    AND (ESTADO IS NULL OR ( ESTADO <> 'C' and ESTADO <> 'F' AND ESTADO <> 'P' ))  and idtrabajador = @idtrabajador
                                    and idcliente  = @idcliente", conection)
        sqlcommandcDia1.Parameters.AddWithValue("@empresa", Convert.ToString(EMPRESAPT))
        sqlcommandcDia1.Parameters.AddWithValue("@centro", Convert.ToString(valorCentro))
        sqlcommandcDia1.Parameters.AddWithValue("@idtrabajador", IDTRABAJADOR)
        sqlcommandcDia1.Parameters.AddWithValue("@idcliente", Convert.ToString(stidcliente))

        Dim sqldataadapterDia1 As New SqlDataAdapter(sqlcommandcDia1)
        Dim dataTabledia1 As New DataTable

        sqldataadapterDia1.Fill(dataTabledia1)
        conection.Close()
        ' The count comes back as text; the comparisons below convert it implicitly to a number.
        Dim TotalDiasTrabajador As String = Convert.ToString(dataTabledia1.Rows(0).Item("TotalHoras2"))
        ' Any prior days trigger a confirmation, and answering No stops the save; a count of zero
        ' goes straight to the limit check.
        If TotalDiasTrabajador > 0 Then

            Dim Pregunta2 As MsgBoxResult = MsgBox("Este trabajador lleva " & TotalDiasTrabajador & " días trabajados este año.", MsgBoxStyle.YesNo, "¿Es correcto?")
            If Pregunta2 = vbNo Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If
        ' More than 276 days refuses the worker, so 277 is blocked and 276 passes once confirmed.
        If TotalDiasTrabajador > 276 Then

            MsgBox("Ha superado los dias trabajados, elije a otro (" & TotalDiasTrabajador & " días)", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If


        'miramos que tenga el curso del PRL
        Dim CURRED1 As String = "N"


        ' Looks up the worker's course rows in CURSOSPRL, joined to trabajador for the NIF. AND
        ' binds tighter than OR, so a course name containing RIESGO matches on its own. A name
        ' containing PRL also needs category 3 and a candidate absent from EXCEPCIONESPRL for that
        ' company.
        Dim SqlCommandTraba6 As New SqlCommand("SELECT CURSOSPRL.*,trnif FROM [PRIVAVIA].[dbo].[CURSOSPRL] 
                    LEFT JOIN NO3001.DBO.trabajador ON trcodigo = CFCANDIDATO and trempresa = CFEMPRESA
                    left join TIPOSCURSOSSHERCO on TCPIDCURSO = CFIDCURSO
                    WHERE CFEMPRESA = @empresa and trtrabajador = @idtrabajador and (CFCURSO like '%RIESGO%' or CFCURSO like '%PRL%' and TCPCATEGORIA = 3
                    and CFCANDIDATO not in ( SELECT EXIDCANDIDATO FROM EXCEPCIONESPRL WHERE CFEMPRESA = EXPEMPRESA))", conection)
        SqlCommandTraba6.Parameters.AddWithValue("@empresa", Convert.ToString(EMPRESAPT))
        SqlCommandTraba6.Parameters.AddWithValue("@idtrabajador", IDTRABAJADOR)

        Dim SqlDataAdapterTraba6 As New SqlDataAdapter(SqlCommandTraba6)
        Dim DataTableTraba6 As New DataTable
        ' Fill opens the connection closed earlier and closes it again when done.
        SqlDataAdapterTraba6.Fill(DataTableTraba6)
        conection.Close()

        ' Either no row, or puedehacercontrato equal to 0 right after comprebaCurso, stops with
        ' the same message. Only the first row's NIF is used, passed as both arguments.
        If DataTableTraba6.Rows.Count > 0 Then
            Dim PRLSDNI1 As String = Convert.ToString(DataTableTraba6.Rows(0).Item("TRNIF"))

            comprebaCurso(PRLSDNI1, PRLSDNI1)

            If puedehacercontrato = 0 Then
                MsgBox("No tiene el PRL hecho", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        Else
            MsgBox("No tiene el PRL hecho", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        '--------------------------------------
        VarNumOrden = Trim(Convert.ToString(DataGridViewRPNPTM.CurrentRow.Cells("RowNum").Value))
        ' The seniority date takes the first 10 characters of the untrimmed ctfechaini; the same
        ' day/month/year slicing below turns it into yyyymmdd.
        VarAntiguedad = Mid(Convert.ToString(DataGridViewRPNPTM.CurrentRow.Cells("ctfechaini").Value), 1, 10)

        Dim VarComplemento As String = Mid(Convert.ToString(DataGridViewRPNPTM.CurrentRow.Cells("ctcatepuesto").Value), 1, 10)
        '--------------------HACEMOS EL CONTADOR DE ANTIGUEDAD
        Dim DiaAnti As String = Mid(VarAntiguedad, 1, 2)
        Dim MesAnti As String = Mid(VarAntiguedad, 4, 2)
        Dim YAanti As String = Mid(VarAntiguedad, 7, 4)
        Dim FechAntig As String = YAanti & MesAnti & DiaAnti

        ' Varcodigonum is rebuilt from empty. Each digit of the date, then of the category's first
        ' 10 characters, then of RowNum, is replaced by a fixed letter and appended; characters
        ' that are not digits add nothing.
        Varcodigonum = ""
        Dim CDa0 As String
        ' The loop runs to 10 although FechAntig has 8 characters; Mid past the end yields an
        ' empty string that matches no case, so nothing is added.
        For X As Integer = 1 To 10
            CDa0 = Mid(FechAntig, X, 1)
            Select Case CDa0
                Case "0"
                    Varcodigonum = Varcodigonum & "M"
                Case "1"
                    Varcodigonum = Varcodigonum & "U"
                Case "2"
                    Varcodigonum = Varcodigonum & "R"
                Case "3"
                    Varcodigonum = Varcodigonum & "C"
                Case "4"
                    Varcodigonum = Varcodigonum & "I"
                Case "5"
                    Varcodigonum = Varcodigonum & "E"
                Case "6"
                    Varcodigonum = Varcodigonum & "L"
                Case "7"
                    Varcodigonum = Varcodigonum & "A"
                Case "8"
                    Varcodigonum = Varcodigonum & "G"
                Case "9"
                    Varcodigonum = Varcodigonum & "O"
            End Select
        Next
        ' The category's digits continue the code. For example, a date of 05/03/2021 gives
        ' RMRUMCME, and category 12 adds UR.
        Dim Wordlen As Integer = Len(VarComplemento)
        Dim Car As Integer
        For Car = 1 To Wordlen
            Select Case Mid(VarComplemento, Car, 1)
                Case "0"
                    Varcodigonum = Varcodigonum & "M"
                Case "1"
                    Varcodigonum = Varcodigonum & "U"
                Case "2"
                    Varcodigonum = Varcodigonum & "R"
                Case "3"
                    Varcodigonum = Varcodigonum & "C"
                Case "4"
                    Varcodigonum = Varcodigonum & "I"
                Case "5"
                    Varcodigonum = Varcodigonum & "E"
                Case "6"
                    Varcodigonum = Varcodigonum & "L"
                Case "7"
                    Varcodigonum = Varcodigonum & "A"
                Case "8"
                    Varcodigonum = Varcodigonum & "G"
                Case "9"
                    Varcodigonum = Varcodigonum & "O"
            End Select
        Next
        ' The row number closes the code, so RowNum 7 adds A and the example becomes RMRUMCMEURA.
        Dim Wordlen1 As Integer = Len(VarNumOrden)
        Dim Car1 As Integer
        For Car1 = 1 To Wordlen1
            Select Case Mid(VarNumOrden, Car1, 1)
                Case "0"
                    Varcodigonum = Varcodigonum & "M"
                Case "1"
                    Varcodigonum = Varcodigonum & "U"
                Case "2"
                    Varcodigonum = Varcodigonum & "R"
                Case "3"
                    Varcodigonum = Varcodigonum & "C"
                Case "4"
                    Varcodigonum = Varcodigonum & "I"
                Case "5"
                    Varcodigonum = Varcodigonum & "E"
                Case "6"
                    Varcodigonum = Varcodigonum & "L"
                Case "7"
                    Varcodigonum = Varcodigonum & "A"
                Case "8"
                    Varcodigonum = Varcodigonum & "G"
                Case "9"
                    Varcodigonum = Varcodigonum & "O"
            End Select
        Next



        ' When unchecked, the current row's id, name, NIF, client and category are handed over
        ' through shared variables; when checked, all five are blanked so no worker is passed on.
        If CheckBox1stra.Checked = False Then
            ResIdTraPeticion = Trim(Convert.ToString(DataGridViewRPNPTM.CurrentRow.Cells("TRTRABAJADOR").Value))
            ResTraPeticion = Trim(Convert.ToString(DataGridViewRPNPTM.CurrentRow.Cells("elnombre").Value))
            DNI = Trim(Convert.ToString(DataGridViewRPNPTM.CurrentRow.Cells("trnif").Value))

            CliTraMensual2 = Trim(Convert.ToString(DataGridViewRPNPTM.CurrentRow.Cells("ctcliente").Value))
            CatTraMensual2 = Trim(Convert.ToString(DataGridViewRPNPTM.CurrentRow.Cells("ctcatepuesto").Value))
        Else
            ResIdTraPeticion = ""
            ResTraPeticion = ""
            DNI = ""
            CliTraMensual2 = ""
            CatTraMensual2 = ""
        End If


        ' Reaching this point means every check passed; the cursor is reset and the form closes.
        MsgBox("Trabajador añadido con exito", MsgBoxStyle.Information)
        Me.Cursor = Cursors.Default
        Me.Close()
    End Sub
    ''' <summary>
    ''' Starts with CheckBox3ptm ticked and most action buttons disabled, so only the contract-type
    ''' switch below can re-enable Button4P4.
    ''' </summary>
    Private Sub PonTrabajadorMensual2_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        CheckBox3ptm.Checked = True
        CheckBox3ptm.Enabled = True

        CheckBox1P4.Enabled = False
        Button2.Enabled = False
        Button3.Enabled = False

        Button4P4.Enabled = False
        ComboBoxcatVPETTpt.Enabled = False

        '-------------limpiamos el Datagrid
        dtLimpia = DataGridViewRPNPTM.DataSource
        If dtLimpia IsNot Nothing Then
            dtLimpia.Rows.Clear()
        End If
        '-------------limpiamos el Datagrid

        Label3pt.Text = finiTraMensual
        Label4pt.Text = ffinTraMensual
        CheckBox1P4.Visible = True

        ' TEMPORAL and SUSTITUCION get identical settings: Button4P4 enabled and Button1 to
        ' Button3 disabled. Any other type keeps Button1 as designed, with Button2, Button3 and
        ' Button4P4 disabled.
        Select Case SelecTipoContrato
            Case "TEMPORAL"
                Button4P4.Enabled = True
                Button2.Enabled = False
                Button3.Enabled = False
                Button1.Enabled = False
            Case "SUSTITUCION"
                Button4P4.Enabled = True
                Button2.Enabled = False
                Button3.Enabled = False
                Button1.Enabled = False
        End Select
    End Sub
    ''' <summary>
    ''' Together with the handler below, this keeps the two boxes from being ticked at once.
    ''' Unticking one does not tick the other, so both may be clear.
    ''' </summary>
    Private Sub CheckBox2ptm_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2ptm.CheckedChanged
        If CheckBox2ptm.Checked = True Then
            CheckBox3ptm.Checked = False
        End If

    End Sub
    Private Sub CheckBox3ptm_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3ptm.CheckedChanged

        If CheckBox3ptm.Checked = True Then
            CheckBox2ptm.Checked = False
        End If
    End Sub
End Class
