' Handles part of the new-request entry form: picking a category, entering and authorising a
' client code, choosing start and end dates, typing a start and end time, and searching a worker
' by name. Unless varAutorizado is "S", the client code is first checked against the clients
' assigned to IDEmpleado for the current company and centre (valorEmpresacpcl, valorCentroCPcl),
' building a sub-client filter into cadenitaA and filtroSubclientesRNP. The client name is then
' read from ConexionSYDANIA and Cli is set. The date handlers keep the start date no later than
' the end date, and a start-date change reloads the active contract lines for Cli and CLI2. The
' time handler turns the two times into worked hours, applies an eight-hour cap, and stores the
' hours and the day count in CONTAA and DiasSemanal.
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Math
Partial Public Class RecepcionNuevaPeticion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Category pick: the selected code goes to CAT and TextBox15RNPE, and its name is read from
    ''' CATEGO into CATE and TextBox10RNPE. When no row matches, the list stays visible and focus
    ''' stays where it is; only a found name hides the list and moves focus on to TextBox6RNPE.
    ''' </summary>
    Private Sub ListBox5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox5RNPE.Click
        CAT = ListBox5RNPE.SelectedValue
        TextBox15RNPE.Text = ListBox5RNPE.SelectedValue
        Dim comandotti As New SqlClient.SqlCommand("SELECT canombre FROM CATEGO WHERE (cacodigo = @cacodigo)", ConexionSYDANIA)
        ' If(CAT, "") sends an empty code rather than Nothing when nothing is selected, so the
        ' parameter always carries a value.
        comandotti.Parameters.AddWithValue("@cacodigo", If(CAT, ""))
        Dim adaptadortti As New SqlClient.SqlDataAdapter(comandotti)
        Dim TablaSYDANIA As New DataTable
        Try
            adaptadortti.Fill(TablaSYDANIA)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End Try
        If TablaSYDANIA.Rows.Count = 0 Then
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If
        CATE = Convert.ToString(TablaSYDANIA.Rows(0).Item("canombre"))
        TextBox10RNPE.Text = Convert.ToString(TablaSYDANIA.Rows(0).Item("canombre"))
        Me.Cursor = System.Windows.Forms.Cursors.Default
        ListBox5RNPE.Visible = False

        TextBox6RNPE.Select()

    End Sub
#Region "Datos ENTRADA"

    ''' <summary>
    ''' Enter on the client code. An empty box sends focus to the name box TextBox8RNPE. Otherwise
    ''' the code is authorised and looked up, and on success focus moves to ListBox3RNPE. Other keys
    ''' pass through untouched.
    ''' </summary>
    Private Sub TextBox11_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox11RNPE.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Then
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            If TextBox11RNPE.Text = "" Then
                e.Handled = True
                Me.ActiveControl = TextBox8RNPE
                TextBox8RNPE.Select()
            Else

                ' valorCentroNP takes whatever centre ComboBox2RNPEx shows at the moment Enter is
                ' pressed.
                valorCentroNP = ComboBox2RNPEx.SelectedValue

                ' Client code "267" shows the extra boxes TextBox12RNPE to TextBox14RNPE and
                ' Labels 25 and 26. Any other code hides them again, so typing a different code
                ' resets the layout.
                If TextBox11RNPE.Text = "267" Then

                    TextBox12RNPE.Visible = True
                    TextBox13RNPE.Visible = True
                    Label25.Visible = True
                    Label26.Visible = True
                    TextBox14RNPE.Visible = True
                    Label25.Visible = True
                Else
                    TextBox12RNPE.Visible = False
                    TextBox13RNPE.Visible = False
                    Label25.Visible = False
                    Label26.Visible = False
                    TextBox14RNPE.Visible = False
                    Label25.Visible = False

                End If
                ' valorcadena counts the matching authorisations. When varAutorizado is "S" it is
                ' set to 1 outright, which skips the check and leaves cadenitaA empty; in that
                ' case filtroSubclientesRNP and valoresSubclientesRNP are not touched.
                Dim valorcadena As Integer = 0
                cadenitaA = ""
                If varAutorizado = "S" Then
                    valorcadena = 1
                Else

                    'MIRAMOS SI ESTA AUTORIZADO EL CLIENTE
                    Dim comandot As New SqlClient.SqlCommand("select clcodigo,cclcentrocliente, EMPRESA,centro from DETALLEEMPLEADOS inner join no3001.dbo.clientes on EMPRESA = clempresa and IDCLIENTE = clcodigo
                inner join no3001.dbo.cencli on EMPRESA = cclempresa and IDCLIENTE = cclcodigo and IDSUBCLIENTE =  cclcentrocliente
                where IDEMPLEADO = @idempleado ", ConexionPrivavia)
                    ' Each returned row is one client and sub-client pair assigned to IDEmpleado,
                    ' with its company and centre taken from DETALLEEMPLEADOS.
                    comandot.Parameters.AddWithValue("@idempleado", IDEmpleado)

                    Dim adaptadort As New SqlClient.SqlDataAdapter(comandot)
                    Dim t As New DataTable
                    Try
                        adaptadort.Fill(t)

                    Catch ex As Exception
                        MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                        Me.Cursor = System.Windows.Forms.Cursors.Default
                        Exit Sub

                    End Try
                    If t.Rows.Count() = 0 Then
                        MsgBox("No tienes clientes asociados, habla con tus coordinadores para que te los asignen", MsgBoxStyle.Critical)
                        Me.Cursor = System.Windows.Forms.Cursors.Default
                        Exit Sub
                    End If
                    ' A row counts only when its client code, company and centre all equal the
                    ' typed code, valorEmpresacpcl and valorCentroCPcl. Each match appends its
                    ' sub-client to the filter. For example, matches "01" and "03" give "
                    ' cclCENTROCLIENTE = '01'  or cclCENTROCLIENTE = '03' ".
                    For i = 0 To t.Rows.Count - 1
                        If TextBox11RNPE.Text = Convert.ToString(t.Rows(i).Item("clcodigo")) And valorEmpresacpcl = Convert.ToString(t.Rows(i).Item("EMPRESA")) And valorCentroCPcl = Convert.ToString(t.Rows(i).Item("centro")) Then
                            valorcadena = valorcadena + 1
                            If cadenitaA = "" Then
                                cadenitaA = " cclCENTROCLIENTE = '" & Convert.ToString(t.Rows(i).Item("cclcentrocliente")) & "' "
                            Else
                                cadenitaA = cadenitaA & " or cclCENTROCLIENTE = '" & Convert.ToString(t.Rows(i).Item("cclcentrocliente")) & "' "
                            End If

                        End If
                    Next
                    If valorcadena = 0 Then
                        MsgBox("No tienes autorizacion para gestionar a este cliente", MsgBoxStyle.Critical)
                        Me.Cursor = System.Windows.Forms.Cursors.Default
                        Exit Sub
                    End If


                    ' Wrapping turns the example into " AND ( cclCENTROCLIENTE = '01'  or ... )",
                    ' with a leading AND so it can be appended to an existing WHERE clause.
                    If cadenitaA <> "" Then cadenitaA = " AND (" & cadenitaA & ")"
                    ' The sub-client search of this client keeps the same filter.
                    filtroSubclientesRNP = cadenitaA
                    ' The list starts empty again for each client that is validated here.
                    valoresSubclientesRNP = New List(Of String)

                End If
                ' The lookup only finds clients that are not blocked (CLBLOQUEADO = 'N') in the
                ' current company and centre. An empty result makes Rows(0) throw inside the outer
                ' Try, which reports "Cliente bloqueado o no existe" and leaves Cli and
                ' TextBox8RNPE unchanged. A connection failure is caught first by the inner Try
                ' and shows the connection message instead.
                If valorcadena > 0 Then
                    Try
                        Dim comandotti As New SqlClient.SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO = 'N') AND CLEMPRESA = @empresa AND CLCENTRO = @centro 
                                    AND CLCODIGO = @codigo ", ConexionSYDANIA)
                        comandotti.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresacpcl))
                        comandotti.Parameters.AddWithValue("@centro", Convert.ToString(valorCentroCPcl))
                        comandotti.Parameters.AddWithValue("@codigo", TextBox11RNPE.Text)
                        Dim TablaSYDANIA As New DataTable
                        Dim adaptadortti As New SqlClient.SqlDataAdapter(comandotti)
                        Try
                            adaptadortti.Fill(TablaSYDANIA)
                        Catch ex As Exception
                            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                            Me.Cursor = System.Windows.Forms.Cursors.Default
                            Exit Sub
                        End Try
                        TextBox8RNPE.Text = Convert.ToString(TablaSYDANIA.Rows(0).Item("CLNOMBRE"))
                        Cli = Convert.ToString(TablaSYDANIA.Rows(0).Item("CLCODIGO"))
                    Catch ex As Exception
                        MsgBox("Cliente bloqueado o no existe", MsgBoxStyle.Information)

                        Me.Cursor = System.Windows.Forms.Cursors.Default
                        Exit Sub
                    End Try
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    ' Marking the key handled keeps the Enter key from reaching the text box once
                    ' focus has moved.
                    e.Handled = True
                    Me.ActiveControl = ListBox3RNPE
                    ListBox3RNPE.Select()
                End If
            End If
        End If
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Start-date change. Mid converts the picker Date values to text, and positions 1, 4 and 7
    ''' take day, month and year on the assumption that the text reads dd/MM/yyyy.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1RNPE.ValueChanged
        Dim Dia As String
        Dim Mes As String
        Dim Año As String

        Dim Dia2 As String
        Dim Mes2 As String
        Dim Año2 As String

        Dia = Mid(Me.DateTimePicker1RNPE.Value, 1, 2)
        Dia2 = Mid(Me.DateTimePicker2RNPE.Value, 1, 2)

        Mes = Mid(Me.DateTimePicker1RNPE.Value, 4, 2)
        Mes2 = Mid(Me.DateTimePicker2RNPE.Value, 4, 2)


        Año = Mid(Me.DateTimePicker1RNPE.Value, 7, 4)
        Año2 = Mid(Me.DateTimePicker2RNPE.Value, 7, 4)

        Dim FechaEntero As Integer = CInt(Dia & Mes & Año)
        USUARIOTXT = ""
        USUARIOTXT = Dia & "/" & Mes & "/" & Año
        ' Reordering as yyyyMMdd makes the string comparison below follow calendar order. As
        ' dd/MM/yyyy text, day 31 of January would sort after day 01 of February; yyyyMMdd puts
        ' year and month first.
        FechaSalida2 = Año & Mes & Dia
        FechaSalida3 = Año2 & Mes2 & Dia2
        ' A start later than the end pushes the end picker to the start date. That fires
        ' DateTimePicker2_ValueChanged, where the end is no longer earlier than the start, so the
        ' two pickers do not bounce back and forth.
        If FechaSalida2 > FechaSalida3 Then
            DateTimePicker2RNPE.Value = Dia & "/" & Mes & "/" & Año
        End If
        Dia = Mid(FECHASERVER, 1, 2)
        Mes = Mid(FECHASERVER, 4, 2)
        Año = Mid(FECHASERVER, 7, 4)
        Dim FechaEntero2 As Integer = CInt(Dia & Mes & Año)
        'Cuando cambia la hora de salida MIRAMOS SI TIENE LINEAS ACTIVADAS
        Dim comandot7 As New SqlClient.SqlCommand("SELECT [sliempresa]
      ,[slicentro]
      ,[sliservcontra]
      ,[slilinea]
      ,[slicliente]
      ,[slicencli]
      ,[sliobservaciones]
        FROM [no3001].[dbo].[servlineas]
        where sliempresa = @empresa AND slicentro = @centro AND slicliente = @cliente AND slicencli = @cencli 
        and  ((slifechaini <= @fecha and slifechafinprev is null) or 
        (slifechaini <= @fecha and [slifechafinprev] >= @fecha))
        order by sliempresa, slicliente",
        ConexionPrivavia)
        comandot7.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresacpcl))
        comandot7.Parameters.AddWithValue("@centro", Convert.ToString(valorCentroCPcl))
        comandot7.Parameters.AddWithValue("@cliente", If(Cli, ""))
        comandot7.Parameters.AddWithValue("@cencli", If(CLI2, ""))
        ' @fecha gets the yyyyMMdd text of the start date.
        comandot7.Parameters.AddWithValue("@fecha", If(FechaSalida2, ""))

        Dim TablaCli7 As New DataTable
        Dim adaptadort7 As New SqlClient.SqlDataAdapter(comandot7)
        Try
            adaptadort7.Fill(TablaCli7)
            ' The combo shows each line's observations and yields its line number as the value.
            ' Binding happens only when Fill succeeds, so after an error the combo keeps its
            ' previous lines.
            With ComboBox5RNPE
                .DataSource = TablaCli7
                .DisplayMember = "sliobservaciones"
                .ValueMember = "slilinea"
            End With
        Catch ex As Exception
            MsgBox("Error al buscar lineas de contratación activas", MsgBoxStyle.Critical)
            Me.Cursor = System.Windows.Forms.Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' End-date change. It records USUARIOTXT2 and FechaSalida3B but does not reload contract
    ''' lines; the start-date handler does that.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2RNPE.ValueChanged
        Dim Dia As String
        Dim Mes As String
        Dim Año As String
        Dim Dia2 As String
        Dim Mes2 As String
        Dim Año2 As String
        Dia = Mid(Me.DateTimePicker1RNPE.Value, 1, 2)
        Dia2 = Mid(Me.DateTimePicker2RNPE.Value, 1, 2)
        Mes = Mid(Me.DateTimePicker1RNPE.Value, 4, 2)
        Mes2 = Mid(Me.DateTimePicker2RNPE.Value, 4, 2)
        Año = Mid(Me.DateTimePicker1RNPE.Value, 7, 4)
        Año2 = Mid(Me.DateTimePicker2RNPE.Value, 7, 4)
        Dim FechaEntero As Integer = CInt(Dia & Mes & Año)
        FechaSalida2B = Año & Mes & Dia

        ' From here Dia, Mes and Año hold FECHASERVER; the check below compares the end date with
        ' the start picker, read above.
        Dia = Mid(FECHASERVER, 1, 2)
        Mes = Mid(FECHASERVER, 4, 2)
        Año = Mid(FECHASERVER, 7, 4)
        Dim FechaEntero2 As Integer = CInt(Dia & Mes & Año)

        USUARIOTXT2 = ""
        USUARIOTXT2 = Dia2 & "/" & Mes2 & "/" & Año2
        FechaSalida3B = Año2 & Mes2 & Dia2
        ' An end date before the start date pulls the start picker back to the end date.
        If FechaSalida3B < FechaSalida2B Then
            ' FechaSalida3B is reused here: from this point it holds dd/MM/yyyy text, which is
            ' converted to a Date for the picker. Setting the start picker fires
            ' DateTimePicker1_ValueChanged, which reloads the contract lines for the new start
            ' date.
            FechaSalida3B = Dia2 & "/" & Mes2 & "/" & Año2
            DateTimePicker1RNPE.Value = FechaSalida3B
        End If


    End Sub

    ''' <summary>
    ''' Enter on the start time. Given the HH:mm layout read elsewhere through Mid, a full entry
    ''' such as 08:30 has five characters. The length is compared with "5" and "1" after implicit
    ''' conversion, so anything shorter keeps focus here with a message.
    ''' </summary>
    Private Sub MaskedTextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MaskedTextBox1RNPE.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Then
            e.Handled = True
            Dim temporal As String
            temporal = Microsoft.VisualBasic.Trim(MaskedTextBox1RNPE.Text)
            Dim temporalb As Integer
            temporalb = temporal.Length

            If temporalb < "5" Or temporalb = "1" Then
                MsgBox("LA HORA DEBE TENER 4 CIFRAS")
                Me.ActiveControl = MaskedTextBox1RNPE
                MaskedTextBox1RNPE.Select()
            Else
                Me.ActiveControl = MaskedTextBox2RNPE
                MaskedTextBox2RNPE.Select()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Enter on the end time. It applies the same five-character check, then computes worked hours,
    ''' applies the cap, and records dates and day count.
    ''' </summary>
    Private Sub MaskedTextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MaskedTextBox2RNPE.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Then
            e.Handled = True
            Dim temporal As String
            temporal = Microsoft.VisualBasic.Trim(MaskedTextBox2RNPE.Text)
            Dim temporalb As Integer
            temporalb = temporal.Length
            If temporalb < "5" Or temporalb = "1" Then
                MsgBox("LA HORA DEBE TENER 4 CIFRAS")
                Me.ActiveControl = MaskedTextBox2RNPE
                MaskedTextBox2RNPE.Select()
            Else


                Dim minutostrabnoc As Double

                ' Hours are computed only when both masks are full. Otherwise TextBox2RNPE keeps
                ' its previous text.
                If MaskedTextBox2RNPE.MaskFull = True And MaskedTextBox1RNPE.MaskFull = True Then

                    Dim Horae As String = Mid(MaskedTextBox1RNPE.Text, 1, 2)
                    Dim Horas As String = Mid(MaskedTextBox2RNPE.Text, 1, 2)

                    Dim minutose As String = Mid(MaskedTextBox1RNPE.Text, 4, 2)


                    Dim startTime As Date = Format(MaskedTextBox1RNPE.Text, "Short Time")
                    Dim EndTime As Date = Format(MaskedTextBox2RNPE.Text, "Short Time")


                    ' Daytime shift, where hours are minutes over 60. For 08:00 to 16:30 the box
                    ' shows 8.5, and minutostrabnoc keeps 8.5 as well.
                    If EndTime > startTime Then ' The end time is in daytime
                        TextBox2RNPE.Text = (DateAndTime.DateDiff(DateInterval.Minute, startTime, EndTime)) / 60
                        minutostrabnoc = (DateAndTime.DateDiff(DateInterval.Minute, startTime, EndTime)) / 60

                    Else  ' The end time is in the following night
                        ' The two-digit hour text is compared as a string, which for two digits
                        ' matches numeric order, so starts from 13 to 23 take this branch.
                        If Horae > "12" Then

                            ' 24 Minus the start time (in hours)
                            Dim ParteDia As Double = 24 - Horae

                            ' The start minutes are remapped onto 00:mm.
                            startTime = "00:" & minutose


                            ' Example: 22:15 to 06:00 gives ParteDia = 24 - 22 = 2. Then 00:15 to
                            ' 06:00 is 345 minutes, or 5.75 hours, for a total of 7.75 hours.
                            TextBox2RNPE.Text = (DateAndTime.DateDiff(DateInterval.Minute, startTime, EndTime)) / 60 + ParteDia
                            minutostrabnoc = (DateAndTime.DateDiff(DateInterval.Minute, startTime, EndTime)) / 60 + ParteDia
                        Else

                            ' A start at 12:00 or earlier with an end not after it ends the next
                            ' day: 12:00 to 04:00 gives 16. minutostrabnoc stays 0 when either
                            ' mask is incomplete.
                            TextBox2RNPE.Text = (DateAndTime.DateDiff(DateInterval.Minute, startTime, EndTime.AddDays(1))) / 60
                            minutostrabnoc = (DateAndTime.DateDiff(DateInterval.Minute, startTime, EndTime.AddDays(1))) / 60

                        End If
                    End If

                End If

                ' The cap works on the exact hours: 8.5 or 8.75 is rejected. Client "531" is
                ' exempt.
                If minutostrabnoc > 8 And Cli <> "531" Then
                    TextBox2RNPE.BackColor = Color.Coral
                    MsgBox("NO SE PUEDEN PONER MAS DE 8 HORAS")
                    MaskedTextBox1RNPE.Select()
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    Exit Sub
                End If

                'Fin nocturnidad

                CONTAA = minutostrabnoc
                Dim Dia As String
                Dim Mes As String
                Dim Año As String

                Dim Dia2 As String
                Dim Mes2 As String
                Dim Año2 As String

                ' Both dates are re-read from the pickers here, so USUARIOTXT and USUARIOTXT2
                ' match the pickers even if a date handler has not yet updated them.
                Dia = Mid(Me.DateTimePicker1RNPE.Value, 1, 2)
                Mes = Mid(Me.DateTimePicker1RNPE.Value, 4, 2)
                Año = Mid(Me.DateTimePicker1RNPE.Value, 7, 4)
                USUARIOTXT = ""
                Dim FechaEntero As Integer = CInt(Año & Mes & Dia)
                USUARIOTXT = Dia & "/" & Mes & "/" & Año
                Dim fechayyy As String

                fechayyy = Año & Mes & Dia
                Dia2 = Mid(Me.DateTimePicker2RNPE.Value, 1, 2)
                Mes2 = Mid(Me.DateTimePicker2RNPE.Value, 4, 2)
                Año2 = Mid(Me.DateTimePicker2RNPE.Value, 7, 4)

                Dim FechaEntero2 As Integer = CInt(Año2 & Mes2 & Dia2)

                USUARIOTXT2 = ""
                USUARIOTXT2 = Dia2 & "/" & Mes2 & "/" & Año2

                ' DiasSemanal counts both ends inclusively: the two dd/MM/yyyy strings are parsed
                ' back to dates for DateDiff in days, plus one. Equal dates give 1, and day 1 to
                ' day 7 gives 7.
                DiasSemanal = DateAndTime.DateDiff("d", USUARIOTXT, USUARIOTXT2) + 1
                ' Focus moves to MaskedTextBox3 when it is shown, and to TextBox16RNPE otherwise.
                If MaskedTextBox3.Visible = True Then
                    Me.ActiveControl = MaskedTextBox3
                    MaskedTextBox3.Select()
                Else
                    Me.ActiveControl = TextBox16RNPE
                    TextBox16RNPE.Select()
                End If
            End If
        End If

    End Sub
#End Region

#Region "Datos salida y trabajador"

    ''' <summary>
    ''' Worker search as the name text changes; TopMost keeps the form above other windows.
    ''' CantidadRNPE.Text is compared with "1" as text, so "2" and "10" both count as more than one,
    ''' while "1", "0" or an empty box let the search run.
    ''' </summary>
    Private Sub TextBox7_TextChanged(sender As Object, e As EventArgs) Handles TextBox7RNPE.TextChanged
        TopMost = True
        If CantidadRNPE.Text > "1" Then
            MsgBox("No se puede asiganar un trabajador aqui si la cantidad es mas de uno en la peticion", MsgBoxStyle.Critical)
            TextBox7RNPE.Text = ""
        Else
            ' The search runs only after more than three characters. The typed text is matched
            ' anywhere in the full name, limited to the current company and to workers with a code
            ' who are neither structure staff nor blocked, sorted by name.
            If Len(TextBox7RNPE.Text) > 3 Then
                ListBox1RNPE.Visible = True
                Dim comandot9 As New SqlClient.SqlCommand("SELECT TRNOMBRECOMPLETO, TRTRABAJADOR FROM TRABAJADOR WHERE (trestructura <> 'S' or trestructura is null) 
            AND (trTRABAJADOR is NOT null) AND (trbloqueado = 'N' or trbloqueado is null) and 
            (trabajador.trnombrecompleto like N'%' + @nombre + N'%') and trempresa = @empresa ORDER BY TRNOMBRECOMPLETO", ConexionSYDANIA)
                comandot9.Parameters.AddWithValue("@nombre", TextBox7RNPE.Text)
                comandot9.Parameters.AddWithValue("@empresa", Convert.ToString(valorEmpresacpcl))
                Dim Tablatrabajador As New DataTable
                Dim adaptadorTrabajador As New SqlClient.SqlDataAdapter(comandot9)
                Try
                    adaptadorTrabajador.Fill(Tablatrabajador)

                Catch ex As Exception
                    MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    Exit Sub
                End Try

                ' The list shows full names and yields worker codes as its values. It is rebound
                ' on every qualifying keystroke, replacing the previous results.
                With ListBox1RNPE
                    .DataSource = Tablatrabajador
                    .DisplayMember = "TRNOMBRECOMPLETO"
                    .ValueMember = "TRTRABAJADOR"
                    .Text = "Selecciona Trabajador"
                End With
                Me.Cursor = System.Windows.Forms.Cursors.Default

            End If
        End If
    End Sub


#End Region


End Class
