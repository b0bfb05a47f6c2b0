' Handles the new-appointment panel of the agenda form: saving a new appointment, finding a worker
' by name or by number, and recording the outcome of an existing appointment. The save handler
' turns the company and centre combo selections into codes in the shared fields NCvalorempresa and
' CTCENTRO1. The three worker lookups also filter on those fields, so they only match once a save
' attempt has set them. The lookups fill TextBoxnctra and TextBoxNOMTRA, and the save handler
' reads TextBoxnctra as the worker id. Saving requires the slot to lie inside an availability
' window in DISPONIBILIDADCITAS and not to overlap any row in CITASAGENDA before it inserts.
Imports Microsoft.Reporting.WinForms
Imports System.Drawing.Printing
Imports System.Data.SqlClient

Partial Public Class AgendaCitas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs its steps in a fixed order: map the combos to codes, check the required fields, check
    ''' that the date is in the future, check the quarter-hour times, check the availability window,
    ''' check for overlap, then insert. Any failed step shows a message and stops before the insert.
    ''' </summary>
    Private Sub Buttonncgua_Click(sender As Object, e As EventArgs) Handles Buttonncgua.Click

        ' Text that matches no case leaves NCvalorempresa at whatever value it already held, and
        ' the worker lookups reuse that value too.
        Select Case ComboBoxempnc.Text
            Case "ETT"
                NCvalorempresa = "1"
            Case "OUTSOURCING"
                NCvalorempresa = "3"
            Case "ALDETALLE"
                NCvalorempresa = "5"
            Case "RIARYS"
                NCvalorempresa = "6"
            Case "HORECA"
                NCvalorempresa = "9"
        End Select

        Select Case ComboBoxCTCentro.Text
            Case "Madrid"
                CTCENTRO1 = "1"
            Case "Guadalajara"
                CTCENTRO1 = "19"
            Case "Malaga"
                CTCENTRO1 = "2"
            Case "Sevilla"
                CTCENTRO1 = "3"
            Case "Barcelona"
                CTCENTRO1 = "8"
            Case "Bilbao"
                CTCENTRO1 = "48"
            Case "Valencia"
                CTCENTRO1 = "46"
            Case "Servicios internos"
                CTCENTRO1 = "99"

        End Select

        ' The required-field checks run before any connection is opened, so incomplete input never
        ' reaches the server.
        If TextBoxncasunt.Text = "" Then
            MsgBox("No se ha puesto el asunto de la cita", MsgBoxStyle.Critical)
            Exit Sub
        End If

        If TextBoxnctra.Text = "" Then
            MsgBox("No se ha puesto el trabajador para la cita", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' The masked box must hold exactly five characters in hh:mm form, for example "09:30".
        ' Only the length is checked here; the hour digits are never range-checked.
        If Len(MaskedTextBoxnchora.Text) <> 5 Then
            MsgBox("No se ha puesto la hora para la cita", MsgBoxStyle.Critical)
            Exit Sub
        End If

        Dim dia1 As String
        Dim mes1 As String
        Dim ano1 As String
        Dim fechacita As Date

        ' Day, month and year are cut from the picker value's text at positions 1–2, 4–5 and 7–10,
        ' which assumes a dd/mm/yyyy rendering. The pieces are then rejoined with slashes.
        dia1 = Mid(DateTimePickerfcitanueva.Value, 1, 2)
        mes1 = Mid(DateTimePickerfcitanueva.Value, 4, 2)
        ano1 = Mid(DateTimePickerfcitanueva.Value, 7, 4)
        FechaSalidaNC = dia1 & "/" & mes1 & "/" & ano1
        fechacita = CDate(dia1 & "/" & mes1 & "/" & ano1)

        ' The rebuilt date has no time part, so a date equal to today becomes midnight, which is
        ' not later than Now. Today is therefore rejected along with past dates.
        If FechaSalidaNC <= Now Then
            MsgBox("La fecha tiene que ser superior a hoy o selecleciona un dia disponible (en azul)", MsgBoxStyle.Critical)
            Exit Sub
        End If

        Dim h1 As String = Mid(MaskedTextBoxnchora.Text, 1, 2)
        Dim m1 As String = Mid(MaskedTextBoxnchora.Text, 4, 2)

        ' Only the minutes must be 00, 15, 30 or 45.
        If m1 <> "00" And m1 <> "15" And m1 <> "30" And m1 <> "45" Then
            MsgBox("La hora tiene que ir en franjas de 15 minutos", MsgBoxStyle.Critical)
            Exit Sub
        End If

        Dim mf As String = Mid(MaskedTextBoxnchoraf.Text, 4, 2)
        ' Comparing the two times as strings works because both are zero-padded hh:mm, so "09:45"
        ' sorts before "10:00". An end time equal to the start time passes this check.
        If Len(MaskedTextBoxnchoraf.Text) <> 5 Or (mf <> "00" And mf <> "15" And mf <> "30" And mf <> "45") Or MaskedTextBoxnchoraf.Text < MaskedTextBoxnchora.Text Then
            MsgBox("La hora de fin tiene que ir en franjas de 15 minutos y no ser anterior a la de inicio", MsgBoxStyle.Critical)
            Exit Sub
        End If

        Dim h2 As String
        Dim m2
        Dim m3

        ' The connection is opened only after every local check has passed, and every later early
        ' exit closes it.
        Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)

        ConexionPrivavia.Open()

        Dim horafin As String

        horafin = MaskedTextBoxnchoraf.Text
        'Mirar si la hora esta libre en disponibilidadcitas

        Dim sqlhora As New SqlCommand("SELECT * FROM PRIVAVIA.dbo.DISPONIBILIDADCITAS
            where ((@horainicio between DCTHORAINICIO and DCTHORAFIN ) 
            and (@horafin between DCTHORAINICIO and DCTHORAFIN)) and
            @fecha between DCTFECHAINICIO and DCTFECHAFIN", ConexionPrivavia)
        ' The query returns rows only when one availability row contains both the start and the
        ' end time and its date range contains the date. No rows means no window covers the whole
        ' slot.
        sqlhora.Parameters.AddWithValue("@horainicio", MaskedTextBoxnchora.Text)
        sqlhora.Parameters.AddWithValue("@horafin", horafin)
        sqlhora.Parameters.AddWithValue("@fecha", FechaSalidaNC)

        Dim adaphorap As New SqlDataAdapter(sqlhora)
        Dim dthoraap As New DataTable

        Try
            adaphorap.Fill(dthoraap)
        Catch ex As Exception
            MsgBox("No se ha podido ver si la hora esta disponible", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            ConexionPrivavia.Close()
            Exit Sub
        End Try

        If dthoraap.Rows.Count = 0 Then
            MsgBox("La hora NO esta disponible", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            ConexionPrivavia.Close()
            Exit Sub

        End If

        ' The start is moved one minute later and the end one minute earlier because BETWEEN is
        ' inclusive. Without the shift, an existing 09:00–09:30 appointment would count as
        ' overlapping a new 09:30–10:00 one.
        h2 = h1

        Select Case m1
            Case "00"
                m2 = "01"
            Case "15"
                m2 = "16"
            Case "30"
                m2 = "31"
            Case "45"
                m2 = "46"
        End Select

        ' For example, a start of 09:30 gives horainisol "09:31".
        Dim horainisol = h1 & ":" & m2

        h1 = Mid(MaskedTextBoxnchoraf.Text, 1, 2)
        m1 = Mid(MaskedTextBoxnchoraf.Text, 4, 2)

        h2 = h1

        ' An end on the hour borrows from the hour: 10:00 becomes 09:59, while 10:15 becomes
        ' 10:14.
        Select Case m1
            Case "00"
                h2 = Format(CInt(h1) - 1, "00")
                m3 = "59"
            Case "15"
                m3 = "14"
            Case "30"
                m3 = "29"
            Case "45"
                m3 = "44"
        End Select

        Dim horafinsol = h2 & ":" & m3
        'Buscar si esta disponible la hora en citas

        Dim sqlhora2 As New SqlCommand("SELECT * FROM PRIVAVIA.dbo.CITASAGENDA         
        where ((@horafinsol between CTHORAINICIO and CTHORAFIN )    
        or (@horainisol between CTHORAINICIO and CTHORAFIN)) and    
        CTFECHA =@fecha or (CTHORAINICIO between @horainisol and @horafinsol and CTFECHA =@fecha)", ConexionPrivavia)
        ' AND binds tighter than OR, so both branches of the query are limited to the same date. A
        ' row matches when it contains either shifted boundary, or when its start falls inside the
        ' shifted range, which catches an existing appointment lying wholly inside the new one.
        sqlhora2.Parameters.AddWithValue("@horafinsol", horafinsol)
        sqlhora2.Parameters.AddWithValue("@horainisol", horainisol)
        sqlhora2.Parameters.AddWithValue("@fecha", FechaSalidaNC)

        Dim adaphorap2 As New SqlDataAdapter(sqlhora2)
        Dim dthoraap2 As New DataTable

        Try
            adaphorap2.Fill(dthoraap2)
        Catch ex As Exception
            MsgBox("No se ha podido ver si la hora esta disponible", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            ConexionPrivavia.Close()
            Exit Sub
        End Try

        ' Any matching row blocks the booking.
        If dthoraap2.Rows.Count > 0 Then
            MsgBox("La hora NO esta disponible", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            ConexionPrivavia.Close()
            Exit Sub
        End If

        ' The insert stores the unshifted start and end times; the one-minute shifted values are
        ' used only for the overlap test. It runs through an adapter Fill, which executes the
        ' statement and returns no rows.
        Dim sqlfecha As New SqlCommand("insert into CITASAGENDA (CTFECHA,CTHORAINICIO,CTHORAFIN,CTOBSERVACION,CTIDTRABAJADOR ,CTEMPRESA,CTPROCEDENCIA,CTFECHACREACION,ctcentro)
        values (@fecha,@horainicio,@horafin,@observacion,@trabajador,
        @empresa,@procedencia,@fechacreacion,@centro)", ConexionPrivavia)
        sqlfecha.Parameters.AddWithValue("@fecha", FechaSalidaNC)
        sqlfecha.Parameters.AddWithValue("@horainicio", MaskedTextBoxnchora.Text)
        sqlfecha.Parameters.AddWithValue("@horafin", horafin)
        sqlfecha.Parameters.AddWithValue("@observacion", Trim(TextBoxncasunt.Text))
        sqlfecha.Parameters.AddWithValue("@trabajador", TextBoxnctra.Text)
        ' If(..., "") sends an empty string when the shared code is Nothing because no combo case
        ' has ever matched.
        sqlfecha.Parameters.AddWithValue("@empresa", If(NCvalorempresa, ""))
        sqlfecha.Parameters.AddWithValue("@procedencia", Trim(NOMBREACCESO))
        ' The creation time is stored as the current culture's text form of Now, not as a date
        ' value.
        sqlfecha.Parameters.AddWithValue("@fechacreacion", CStr(Date.Now))
        sqlfecha.Parameters.AddWithValue("@centro", If(CTCENTRO1, ""))
        Dim sqlfechap As New SqlDataAdapter(sqlfecha)
        Dim dtfechaap As New DataTable

        Try
            sqlfechap.Fill(dtfechaap)
        Catch ex As Exception
            MsgBox("No se ha podido añadir la cita", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            ConexionPrivavia.Close()
            Exit Sub
        End Try


        ' After a successful save the time, subject, worker and date inputs are reset. The combos
        ' and the shared codes are kept for the next appointment.
        MsgBox("Cita añadida con éxito")
        MaskedTextBoxnchora.Text = ""
        MaskedTextBoxnchoraf.Text = ""
        TextBoxncasunt.Text = ""
        TextBoxnctra.Text = ""
        DateTimePickerfcitanueva.Value = Now
        TextBoxNOMTRA.Text = ""

        ConexionPrivavia.Close()


    End Sub

    ''' <summary>
    ''' Suggests workers by name once more than three characters are typed, so every keystroke from
    ''' the fourth on runs a query. Workers marked 'S' in trestructura, blocked workers and rows
    ''' without an id are excluded. Results are also limited to the current company and centre
    ''' codes, and the list shows names while holding ids as values.
    ''' </summary>
    Private Sub TextBoxNOMTRA_TextChanged(sender As Object, e As EventArgs) Handles TextBoxNOMTRA.TextChanged
        TopMost = True
        If Len(TextBoxNOMTRA.Text) > 3 Then
            ListBox1ag.Visible = True
            Me.Cursor = Cursors.WaitCursor
            Dim ConexionLocal As New SqlConnection(CadenaConexionSYDANIA)
            ConexionLocal.Open()
            Dim sqlfichatextrab As New SqlCommand("SELECT TRNOMBRECOMPLETO, TRTRABAJADOR FROM TRABAJADOR WHERE (trestructura <> 'S' or trestructura is null) AND 
            (trTRABAJADOR is NOT null) AND (trbloqueado = 'N' or trbloqueado is null) and 
            (trabajador.trnombrecompleto like N'%' + @nombre + N'%') and trempresa = @empresa and trcentro = @centro 
            ORDER BY TRNOMBRECOMPLETO", ConexionLocal)
            ' The typed text is placed inside the LIKE pattern, so any % or _ the user types acts
            ' as a wildcard.
            sqlfichatextrab.Parameters.AddWithValue("@nombre", TextBoxNOMTRA.Text)
            sqlfichatextrab.Parameters.AddWithValue("@empresa", If(NCvalorempresa, ""))
            sqlfichatextrab.Parameters.AddWithValue("@centro", If(CTCENTRO1, ""))
            Dim dtfichatextrab As New DataTable
            Dim adapfichatextrab As New SqlDataAdapter(sqlfichatextrab)
            Try
                adapfichatextrab.Fill(dtfichatextrab)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                ConexionLocal.Close()
                Exit Sub
            End Try
            With ListBox1ag
                .DataSource = dtfichatextrab
                .DisplayMember = "TRNOMBRECOMPLETO"
                .ValueMember = "TRTRABAJADOR"

                .Text = "Selecciona Trabajador"
            End With
            ConexionLocal.Close()
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Clicking a suggestion reloads that worker by id, company and centre, copies the name and id
    ''' into the two text boxes, and hides the list.
    ''' </summary>
    Private Sub ListBox1ag_Click(sender As Object, e As EventArgs) Handles ListBox1ag.Click
        ResTrabajadorSYDANIA = ListBox1ag.SelectedValue
        ListBox1ag.Text = ResTrabajadorSYDANIA
        Me.Cursor = Cursors.WaitCursor
        Dim ConexionLocal As New SqlConnection(CadenaConexionSYDANIA)
        ConexionLocal.Open()
        Dim sqlfichatextrabt As New SqlCommand("SELECT TRNUMSS,trtrabajador,TRNOMBRECOMPLETO FROM dbo.Trabajador WHERE TRTRABAJADOR = @trabajador and trEMPRESA = @empresa and trcentro = @centro ", ConexionSYDANIA)
        sqlfichatextrabt.Parameters.AddWithValue("@trabajador", If(ResTrabajadorSYDANIA, ""))
        sqlfichatextrabt.Parameters.AddWithValue("@empresa", If(NCvalorempresa, ""))
        sqlfichatextrabt.Parameters.AddWithValue("@centro", If(CTCENTRO1, ""))
        Dim adapfichatextrabt As New SqlDataAdapter(sqlfichatextrabt)
        Dim dtfichatextrabt As New DataTable
        Try
            adapfichatextrabt.Fill(dtfichatextrabt)
        Catch ex As Exception
            MsgBox("No se ha podido obtener los datos del trabajador", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            ConexionLocal.Close()
            Exit Sub
        End Try
        ' When no row comes back the handler leaves silently, with the boxes unchanged and the
        ' list still visible.
        If dtfichatextrabt.Rows.Count = 0 Then
            Me.Cursor = Cursors.Default
            ConexionLocal.Close()
            Exit Sub
        End If
        TextBoxNOMTRA.Text = Convert.ToString(dtfichatextrabt.Rows(0)("TRNOMBRECOMPLETO"))
        TextBoxnctra.Text = Convert.ToString(dtfichatextrabt.Rows(0)("trtrabajador"))
        ListBox1ag.Visible = False
        Me.Cursor = Cursors.Default
        ConexionLocal.Close()
    End Sub

    ''' <summary>
    ''' Pressing Enter in the worker-number box looks up that exact id for the current company and
    ''' centre, fills in the name and moves focus to the subject box.
    ''' </summary>
    Private Sub TextBoxnctra_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBoxnctra.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            ListBox1ag.Visible = False
            Dim ConexionSYDANIA As New SqlConnection(CadenaConexionSYDANIA)
            ConexionSYDANIA.Open()
            If ConexionSYDANIA.State = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)

            End If

            Dim sqlfichatextrab As New SqlCommand("SELECT TRNOMBRECOMPLETO, TRcodigo,trtrabajador,trnumss FROM TRABAJADOR WHERE  (trestructura <> 'S' or trestructura is null) AND 
                                      (trabajador.TRtrabajador = @trabajador) 
                                      and trempresa = @empresa and trcentro = @centro", ConexionSYDANIA)
            sqlfichatextrab.Parameters.AddWithValue("@trabajador", TextBoxnctra.Text)
            sqlfichatextrab.Parameters.AddWithValue("@empresa", If(NCvalorempresa, ""))
            sqlfichatextrab.Parameters.AddWithValue("@centro", If(CTCENTRO1, ""))
            Dim dtfichatextrab As New DataTable
            Dim adapfichatextrab As New SqlDataAdapter(sqlfichatextrab)

            Try
                adapfichatextrab.Fill(dtfichatextrab)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                ConexionSYDANIA.Close()
                Exit Sub
            End Try
            ' A number with no matching worker leaves the name box untouched.
            Dim filasofertatt As Integer = dtfichatextrab.Rows.Count
            If filasofertatt = 0 Then
                MsgBox("No hay un trabajador con ese número")
                Me.Cursor = Cursors.Default
                ConexionSYDANIA.Close()
                Exit Sub
            End If


            TextBoxNOMTRA.Text = Convert.ToString(dtfichatextrab.Rows(0)("TRNOMBRECOMPLETO"))
            ListBox1ag.Visible = False
            ConexionSYDANIA.Close()
            Me.Cursor = Cursors.Default
            ' Marking the key as handled stops the Enter from being processed further by the text
            ' box.
            e.Handled = True

            Me.ActiveControl = TextBoxncasunt

            ConexionSYDANIA.Close()
        End If
    End Sub

    ''' <summary>
    ''' Saves the outcome text and the resolved flag for the appointment selected in
    ''' DataGridViewcitas. The loop counts the selected rows and keeps the CTID of the last one,
    ''' which is used only when exactly one row is selected.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Dim i As Integer = 0
        Dim cita
        For Each row As DataGridViewRow In DataGridViewcitas.SelectedRows
            i = i + 1
            cita = Trim(row.Cells("CTID").Value)
        Next

        If i = 0 Then
            MsgBox("Ninguna cita seleccionada", MsgBoxStyle.Critical)
            Exit Sub
        End If

        If i > 1 Then
            MsgBox("Selecciona solo una cita", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
        ConexionPrivavia.Open()

        If ConexionPrivavia.State = ConnectionState.Open Then
            Me.Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)

        End If
        Dim valorchedk

        ' The checkbox is stored as "1" when checked and "0" otherwise.
        If CheckBox1.Checked = True Then
            valorchedk = "1"
        Else
            valorchedk = "0"
        End If

        ' The update touches only the outcome and resolved columns of the matching CTID; the date
        ' and times stay as they are.
        Dim sqlfichatext As New SqlCommand("update CITASAGENDA set CTRESULTADO = @resultado, CTRESUELTA = @resuelta 
        where CTID = @ctid", ConexionPrivavia)
        sqlfichatext.Parameters.AddWithValue("@resultado", Trim(TextBoxobservaag.Text))
        sqlfichatext.Parameters.AddWithValue("@resuelta", valorchedk)
        sqlfichatext.Parameters.AddWithValue("@ctid", If(cita, ""))


        Dim dtfichatext As New DataTable
        Dim adapfichatext As New SqlDataAdapter(sqlfichatext)

        Try
            adapfichatext.Fill(dtfichatext)
        Catch ex As Exception
            MsgBox("Error al guardar el resultado: " & ex.Message, MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            ConexionPrivavia.Close()
            Exit Sub
        End Try

        ' After saving, the outcome box is cleared and the selection label is reset to "Ninguna".
        ' The checkbox keeps its state.
        MsgBox("Añadido resultado con exito")

        Me.Cursor = Cursors.Default
        TextBoxobservaag.Text = ""
        LabelCitaSeleccb2.Text = "Ninguna"
        ConexionPrivavia.Close()
    End Sub


End Class
