' Draws a month calendar of 42 day labels in Panel6 and colours each day by today, a passed-in
' date, availability and booked appointments, then lets the user change month and pick a day to
' list its appointments. The month buttons update FechaSel and the caption LbMes, then call
' BotonesCalendario, which rebuilds every label and stores each day's Date in its Tag. Clicking a
' day redraws the month from that Tag, highlights the clicked label, remembers it in ultimoLb and
' fills LabelHDisp and DataGridViewcitas from the database. Choosing a company in ComboBoxempnc
' sets NCvalorempresa, VarBBDD, CTCENTRO1 and the centre list.
Imports System.Data.SqlClient

Partial Public Class AgendaCitas
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Only the month and year of Fecha matter, and Fecha must be text that CDate can parse. The
    ''' grid is six weeks of seven days starting on Monday. In a month whose 1st is a Wednesday, day
    ''' 1 goes to Label3, and Label1 and Label2 stay hidden.
    ''' </summary>
    Private Sub BotonesCalendario(Fecha As String)

        ' Calculo el primer día del mes seleccionado
        Dim fechaInicioMes As Date = "01/" & CDate(Fecha).Month & "/" & CDate(Fecha).Year

        ' Calculo el día de la semana del primer día (0 para Domingo, 1 para Lunes, ...)
        Dim primerDiaSemana As Integer = fechaInicioMes.DayOfWeek
        ' DayOfWeek counts Sunday as 0. Mapping it to 7 makes Monday column 1 and Sunday column 7,
        ' so a month starting on Sunday puts day 1 in Label7.
        If primerDiaSemana = 0 Then primerDiaSemana = 7

        ' Calculo último día del mes
        Dim fechaFin As Date = DateAdd(DateInterval.Month, 1, fechaInicioMes)
        ' Adding one month to the 1st and stepping back one day gives the last day. In a leap-year
        ' February, the 1st of March minus one day gives 29.
        Dim ultimoDiaca As Integer = DateAdd(DateInterval.Day, -1, fechaFin).Day


        ' Recorrer el calendario y ocultar los que no necesitamos
        ' Y mostramos con el día que corresponda, sino hay restas el calculo de arriba
        For i = 1 To 42
            ' Every label is hidden and reset first, so nothing is left over from a previous month
            ' with a different offset or length. At most 31 + 6 = 37 labels are used, which fits
            ' within 42.
            Me.Panel6.Controls("Label" & i).Visible = False
            Me.Panel6.Controls("Label" & i).ForeColor = Color.Black
            Me.Panel6.Controls("Label" & i).BackColor = Color.Khaki
        Next

        ' Ocultar los días anteriores al elegido en el calendario 
        For i = 1 To primerDiaSemana - 1
            Me.Panel6.Controls("Label" & i).Visible = False

        Next

        ' creo la conexion
        Dim cn As New SqlConnection(CadenaConexionPrivavia)
        ' One connection serves the whole loop, and each day runs two queries on it, so a 31-day
        ' month issues 62 queries.
        cn.Open()

        ' Mostramos hasta el ultimo día del mes elegido
        For i = 1 To ultimoDiaca

            ' Day i lands in label i + primerDiaSemana - 1. With a Wednesday start (3), day 10
            ' goes to Label12.
            Me.Panel6.Controls("Label" & i + primerDiaSemana - 1).Visible = True
            Me.Panel6.Controls("Label" & i + primerDiaSemana - 1).ForeColor = Color.Black
            Me.Panel6.Controls("Label" & i + primerDiaSemana - 1).BackColor = Color.Khaki
            Me.Panel6.Controls("Label" & i + primerDiaSemana - 1).Text = i

            ' The Tag holds the day as a Date. The click handler passes it back into this method
            ' and uses it as FechaSelecionada.
            Me.Panel6.Controls("Label" & i + primerDiaSemana - 1).Tag = CDate(i & "/" & CDate(Fecha).Month & "/" & CDate(Fecha).Year)

            'Pintamos de otro color el dia actual en el calendario
            If Format(CDate(i & "/" & CDate(Fecha).Month & "/" & CDate(Fecha).Year), "dd/MM/yyyy") = Format(Now, "dd/MM/yyyy") Then
                ' Today gets LightCyan. Later steps can paint over it, because the last colour
                ' assigned wins.
                Me.Panel6.Controls("Label" & i + primerDiaSemana - 1).ForeColor = Color.Black
                Me.Panel6.Controls("Label" & i + primerDiaSemana - 1).BackColor = Color.LightCyan

            End If

            ' When PasarFechaCalendario holds a parseable date, that day is marked Firebrick,
            ' overriding today's colour.
            If IsDate(PasarFechaCalendario) Then
                If Format(CDate(i & "/" & CDate(Fecha).Month & "/" & CDate(Fecha).Year), "dd/MM/yyyy") = Format(CDate(PasarFechaCalendario), "dd/MM/yyyy") Then
                    Me.Panel6.Controls("Label" & i + primerDiaSemana - 1).ForeColor = Color.Black
                    Me.Panel6.Controls("Label" & i + primerDiaSemana - 1).BackColor = Color.Firebrick

                End If
            End If

            'Cogemos una fecha del calendario para compare  con las disponibles
            Dim fcompare = Me.Panel6.Controls("Label" & i + primerDiaSemana - 1).Tag
            Dim comparefecha As String
            ' Mid keeps only the first 10 characters of the Tag's text, which is the
            ' day/month/year part under a dd/MM/yyyy culture. That text is sent as @fecha.
            comparefecha = Mid(fcompare, 1, 10)

            'Si tenemos disponibilidad para dicha fecha del calendario pintamos
            Dim sGSQLn As New SqlCommand("SELECT DCTHORAINICIO,DCTHORAFIN FROM PRIVAVIA.dbo.DISPONIBILIDADCITAS
            where (@fecha between DCTFECHAINICIO and DCTFECHAFIN )", cn)
            ' A day counts as available if any DISPONIBILIDADCITAS row has a start and end range
            ' that includes it.
            sGSQLn.Parameters.AddWithValue("@fecha", comparefecha)
            Dim adSGn As New SqlDataAdapter(sGSQLn)
            Dim dtSGn As New DataTable

            Try
                adSGn.Fill(dtSGn)
            Catch ex As Exception
                ' On failure the connection is closed and the method leaves mid-loop. Days already
                ' drawn keep their colours, and later days stay hidden from the reset.
                MsgBox("No se ha podido ver si el dia esta disponible", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                cn.Close()
                Exit Sub
            End Try

            'Miramos si ese día del calendario tiene alguna cita para pintar el mismo
            Dim csSqln As New SqlCommand("SELECT CTFECHA,CTHORAINICIO,CTHORAFIN,CTOBSERVACION,CTIDTRABAJADOR,CTEMPRESA,CTPROCEDENCIA,CTFECHACREACION,CTRESULTADO,CTID
            FROM PRIVAVIA.dbo.CITASAGENDA 
            where CTFECHA = @fecha", cn)
            ' This looks for appointments whose CTFECHA equals the same 10-character text.
            csSqln.Parameters.AddWithValue("@fecha", comparefecha)
            Dim adCsn As New SqlDataAdapter(csSqln)
            Dim dtCsn As New DataTable

            Try
                adCsn.Fill(dtCsn)
            Catch ex As Exception
                MsgBox("No se ha podido combrobar las citas", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                cn.Close()
                Exit Sub
            End Try

            ' dtSGn libre - dtCsn ocupado
            If dtSGn.Rows.Count > 0 Then
                Me.Panel6.Controls("Label" & i + primerDiaSemana - 1).BackColor = Color.LightSeaGreen
            End If

            ' A day with at least one appointment gets " c" after its number and LightCoral.
            ' Because this is applied last, it overrides every earlier colour.
            If dtCsn.Rows.Count > 0 Then
                Me.Panel6.Controls("Label" & i + primerDiaSemana - 1).Text = Me.Panel6.Controls("Label" & i + primerDiaSemana - 1).Text & " c"
                Me.Panel6.Controls("Label" & i + primerDiaSemana - 1).BackColor = Color.LightCoral
            End If

        Next
        cn.Close()
    End Sub


    ''' <summary>
    ''' DateAdd clamps the day to the end of the target month, so the 31st moved back into a 30-day
    ''' month becomes the 30th.
    ''' </summary>
    Private Sub LbAtras_Click(sender As Object, e As EventArgs) Handles LbAtras.Click
        FechaSel = DateAdd(DateInterval.Month, -1, CDate(FechaSel))
        ' This builds "<month name> de <year>" and capitalises only the first letter: the
        ' upper-cased first character plus the lower-cased rest (up to 100 characters), for
        ' example "Marzo de <year>".
        LbMes.Text = UCase(Mid(Format(CDate(FechaSel), "MMMM") & " de " & CDate(FechaSel).Year, 1, 1)) & LCase(Mid(Format(CDate(FechaSel), "MMMM") & " de " & CDate(FechaSel).Year, 2, 100))
        BotonesCalendario(FechaSel)
    End Sub

    ''' <summary>
    ''' This moves forward one month, with the same clamping and caption as the back button.
    ''' </summary>
    Private Sub LbAvanza_Click(sender As Object, e As EventArgs) Handles LbAvanza.Click
        FechaSel = DateAdd(DateInterval.Month, 1, CDate(FechaSel))
        LbMes.Text = UCase(Mid(Format(CDate(FechaSel), "MMMM") & " de " & CDate(FechaSel).Year, 1, 1)) & LCase(Mid(Format(CDate(FechaSel), "MMMM") & " de " & CDate(FechaSel).Year, 2, 100))

        BotonesCalendario(FechaSel)
    End Sub

    ''' <summary>
    ''' This jumps to the current month. The time part of Now goes into FechaSel, but
    ''' BotonesCalendario only reads the month and year.
    ''' </summary>
    Private Sub LbHoy_Click(sender As Object, e As EventArgs) Handles LbHoy.Click
        FechaSel = Now
        LbMes.Text = UCase(Mid(Format(CDate(FechaSel), "MMMM") & " de " & CDate(FechaSel).Year, 1, 1)) & LCase(Mid(Format(CDate(FechaSel), "MMMM") & " de " & CDate(FechaSel).Year, 2, 100))

        BotonesCalendario(FechaSel)
    End Sub


    ''' <summary>
    ''' This is the shared click handler for the day labels. The sender's Tag carries the date that
    ''' BotonesCalendario stored.
    ''' </summary>
    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label42.Click, Label35.Click, Label28.Click, Label21.Click, Label14.Click, Label7.Click,
    Label41.Click, Label34.Click, Label27.Click, Label20.Click, Label13.Click, Label6.Click,
    Label33.Click, Label26.Click, Label19.Click, Label12.Click, Label5.Click,
    Label39.Click, Label32.Click, Label25.Click, Label18.Click, Label11.Click, Label4.Click,
    Label38.Click, Label31.Click, Label24.Click, Label17.Click, Label10.Click, Label3.Click,
    Label37.Click, Label30.Click, Label23.Click, Label16.Click, Label9.Click, Label2.Click,
    Label36.Click, Label29.Click, Label22.Click, Label15.Click, Label8.Click, Label1.Click

        ' Picking a day clears any previously selected appointment captions.
        LabelCitaSeleccb.Text = "Ninguna"
        LabelCitaSeleccb2.Text = "Ninguna"

        ' The previous highlight is restored to Khaki. An empty ultimoLb means nothing was
        ' selected yet.
        If ultimoLb <> "" Then Me.Panel6.Controls(ultimoLb).BackColor = Color.Khaki

        Dim LBF1 As Label : LBF1 = sender
        ' The redraw resets every label's colour. That is why the clicked label is painted White
        ' only afterwards; doing it earlier would lose the highlight.
        BotonesCalendario(LBF1.Tag)
        Me.Panel6.Controls(LBF1.Name).BackColor = Color.White

        FechaSelecionada = LBF1.Tag
        LbFechaSel.Text = FechaSelecionada

        ' The clicked label's name is kept so the next click can undo its highlight.
        ultimoLb = LBF1.Name

        ' creo la conexion
        Dim cn As New SqlConnection(CadenaConexionPrivavia)
        cn.Open()

        Dim sGSQL As New SqlCommand("SELECT DCTHORAINICIO,DCTHORAFIN FROM PRIVAVIA.dbo.DISPONIBILIDADCITAS
            where (@fecha between DCTFECHAINICIO and DCTFECHAFIN )", cn)
        sGSQL.Parameters.AddWithValue("@fecha", FechaSelecionada)
        Dim adSG As New SqlDataAdapter(sGSQL)
        Dim dtSG As New DataTable

        Try
            adSG.Fill(dtSG)
        Catch ex As Exception
            MsgBox("No se ha podido ver si el dia esta disponible", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            cn.Close()
            Exit Sub
        End Try

        ' The time ranges are joined with " a " inside each row and " y " between rows, so two
        ' rows give "A a B y C a D".
        Dim horastxt As String = ""
        If dtSG.Rows.Count > 0 Then
            For inicio = 0 To dtSG.Rows.Count - 1
                If horastxt = "" Then
                    horastxt = Convert.ToString(dtSG.Rows(inicio).Item("DCTHORAINICIO")) & " a " & Convert.ToString(dtSG.Rows(inicio).Item("DCTHORAFIN"))
                Else
                    horastxt = horastxt & " y " & Convert.ToString(dtSG.Rows(inicio).Item("DCTHORAINICIO")) & " a " & Convert.ToString(dtSG.Rows(inicio).Item("DCTHORAFIN"))
                End If

            Next
            LabelHDisp.Text = horastxt
        Else
            LabelHDisp.Text = "Ninguna"
        End If

        If dtSG.Rows.Count > 0 Then
            ' An available day presets the picker to that date, otherwise to Now. Setting Value
            ' raises ValueChanged when the value differs, and that handler rewrites FechaSel and
            ' FechaSalidaNC.
            DateTimePickerfcitanueva.Value = FechaSelecionada
        Else
            DateTimePickerfcitanueva.Value = Now
        End If

        ' The rows of the table currently bound to the grid are emptied before a new table is
        ' bound.
        dtLimpia = DataGridViewcitas.DataSource

        If dtLimpia IsNot Nothing Then
            dtLimpia.Rows.Clear()
        End If

        ' The empty "datos" column is filled below with a summary. The inner join keeps only
        ' appointments whose worker, company and centre match a trabajador row, ordered by start
        ' time.
        Dim sGSQLv As New SqlCommand("SELECT '' as datos,CTFECHA,CTHORAINICIO,CTHORAFIN,CTOBSERVACION,CTIDTRABAJADOR,trnombrecompleto,CTEMPRESA,CTPROCEDENCIA,CTFECHACREACION,
            CTID,CTRESULTADO,CTCENTRO
            FROM PRIVAVIA.dbo.CITASAGENDA 
            inner join no3001.dbo.trabajador on trtrabajador = CTIDTRABAJADOR and trempresa = CTEMPRESA and ctcentro = trcentro
            where CTFECHA = @fecha order by CTHORAINICIO", cn)
        sGSQLv.Parameters.AddWithValue("@fecha", FechaSelecionada)
        Dim adSGv As New SqlDataAdapter(sGSQLv)
        Dim dtSGv As New DataTable

        Try
            adSGv.Fill(dtSGv)
        Catch ex As Exception
            MsgBox("No se ha podido combrobar las citas", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            cn.Close()
            Exit Sub
        End Try

        DataGridViewcitas.DefaultCellStyle.WrapMode = DataGridViewTriState.True

        DataGridViewcitas.DataSource = dtSGv

        ' Column indexes follow the SELECT order: 0 is datos and 11 is CTRESULTADO, and only these
        ' two stay visible. Reordering the SELECT shifts which columns are shown.
        DataGridViewcitas.Columns(0).HeaderText = "Cita"
        DataGridViewcitas.Columns(0).Width = 300
        DataGridViewcitas.Columns(1).Visible = False
        DataGridViewcitas.Columns(2).Visible = False
        DataGridViewcitas.Columns(3).Visible = False
        DataGridViewcitas.Columns(4).Visible = False
        DataGridViewcitas.Columns(5).Visible = False
        DataGridViewcitas.Columns(6).Visible = False
        DataGridViewcitas.Columns(7).Visible = False
        DataGridViewcitas.Columns(8).Visible = False
        DataGridViewcitas.Columns(9).Visible = False
        DataGridViewcitas.Columns(10).Visible = False
        DataGridViewcitas.Columns(11).HeaderText = "Resultado"
        DataGridViewcitas.Columns(11).Width = 300
        DataGridViewcitas.Columns(12).Visible = False

        For v = 0 To 11
            DataGridViewcitas.Columns(v).HeaderCell.Style.BackColor = Color.Orange
        Next

        Dim horaini As String
        Dim horafin As String

        For Each Linea As DataGridViewRow In DataGridViewcitas.Rows
            ' Taking the first five characters of the time text turns "09:30:00" into "09:30".
            horaini = Mid(Linea.Cells("CTHORAINICIO").Value.ToString, 1, 5)
            horafin = Mid(Linea.Cells("CTHORAFIN").Value.ToString, 1, 5)
            ' vbLf breaks the cell into lines, and these only show because WrapMode was set to
            ' True above.
            Linea.Cells("datos").Value = "Fecha: " & Trim(Linea.Cells("CTFECHA").Value) & vbLf & "Hora: " & horaini & " hasta " & horafin & vbLf & "Trabajador: " & Trim(Linea.Cells("CTIDTRABAJADOR").Value) & "-" & Trim(Linea.Cells("trnombrecompleto").Value) & vbLf & "Empresa: " & Trim(Linea.Cells("CTEMPRESA").Value) & vbLf & "Asunto: " & Trim(Linea.Cells("CTOBSERVACION").Value)
        Next

        cn.Close()

    End Sub

    Private Sub Labelhoyfecha_Click(sender As Object, e As EventArgs) Handles Labelhoyfecha.Click
        FechaSel = Now
        LbMes.Text = UCase(Mid(Format(CDate(FechaSel), "MMMM") & " de " & CDate(FechaSel).Year, 1, 1)) & LCase(Mid(Format(CDate(FechaSel), "MMMM") & " de " & CDate(FechaSel).Year, 2, 100))

        BotonesCalendario(FechaSel)
    End Sub

    ''' <summary>
    ''' This draws each tab's text itself: the selected tab in bold red, the others in the control's
    ''' font in black. It runs only when the TabControl uses an owner-draw DrawMode.
    ''' </summary>
    Private Sub TabControlCita_DrawItem(sender As Object, e As DrawItemEventArgs) Handles TabControlCita.DrawItem
        Dim TabC As TabControl : TabC = sender
        Dim Grafico As Graphics = e.Graphics

        Dim Fuente As Font = TabC.Font
        Dim Pincel As SolidBrush = New SolidBrush(Color.Black)
        Dim Rectangulo As RectangleF = TabC.GetTabRect(e.Index)

        If TabC.SelectedIndex = e.Index Then
            Fuente = New Font(Fuente, FontStyle.Bold)
            Pincel.Color = Color.Red
        End If

        Grafico.DrawString(TabC.TabPages(e.Index).Text, Fuente, Pincel, Rectangulo)
        Pincel.Dispose()
        ' Only the bold font created here is disposed. The control's own font is not.
        If Fuente IsNot TabC.Font Then Fuente.Dispose()

    End Sub

    Private Sub DateTimePickerfcitanueva_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePickerfcitanueva.ValueChanged
        ' Value is turned into text in the current culture. Positions 1-2, 4-5 and 7-10 give day,
        ' month and year under dd/MM/yyyy, so any time part is dropped and both fields get
        ' "dd/MM/yyyy".
        Dim D1 As String = Mid(DateTimePickerfcitanueva.Value, 1, 2)
        Dim M1 As String = Mid(DateTimePickerfcitanueva.Value, 4, 2)
        Dim A1 As String = Mid(DateTimePickerfcitanueva.Value, 7, 4)

        FechaSalidaNC = D1 & "/" & M1 & "/" & A1
        FechaSel = D1 & "/" & M1 & "/" & A1
    End Sub

    Private Sub ComboBoxempnc_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxempnc.SelectedIndexChanged
        ' Changing company clears the worker fields and hides ListBox1ag.
        TextBoxNOMTRA.Text = ""
        TextBoxnctra.Text = ""
        ListBox1ag.Visible = False

        Select Case ComboBoxempnc.Text
            Case "ETT"
                NCvalorempresa = "1"
            Case "OUTSOURCING"
                NCvalorempresa = "3"
            Case "ALDETALLE"
                NCvalorempresa = "5"
            Case "GALVONOR"
                NCvalorempresa = "6"
            Case "HORECA"
                NCvalorempresa = "9"
        End Select

        ' Each company sets its code, VarBBDD = "1" and its centre list, defaulting to its first
        ' centre. Text not listed here leaves NCvalorempresa, VarBBDD and CTCENTRO1 at their
        ' previous values.
        Select Case ComboBoxempnc.Text
            Case "ETT"
                NCvalorempresa = "1"
                VarBBDD = "1"
                Label66.Visible = True
                ComboBoxCTCentro.Visible = True
                ComboBoxCTCentro.Items.Clear()
                ComboBoxCTCentro.Items.Add("Madrid")
                ComboBoxCTCentro.Items.Add("Malaga")
                ComboBoxCTCentro.Items.Add("Sevilla")
                ComboBoxCTCentro.Items.Add("Guadalajara")
                ComboBoxCTCentro.Items.Add("Barcelona")
                ComboBoxCTCentro.Items.Add("Bilbao")
                ComboBoxCTCentro.Items.Add("Valencia")
                ComboBoxCTCentro.Text = "Madrid"
                CTCENTRO1 = "1"
            Case "OUTSOURCING"
                NCvalorempresa = "3"
                VarBBDD = "1"
                Label66.Visible = True
                ComboBoxCTCentro.Visible = True
                ComboBoxCTCentro.Items.Clear()
                ComboBoxCTCentro.Items.Add("Madrid")
                ComboBoxCTCentro.Items.Add("Servicios internos")
                ComboBoxCTCentro.Text = "Madrid"
                CTCENTRO1 = "1"
            Case "ALDETALLE"
                NCvalorempresa = "5"
                VarBBDD = "1"
                Label66.Visible = True
                ComboBoxCTCentro.Visible = True
                ComboBoxCTCentro.Items.Clear()
                ComboBoxCTCentro.Items.Add("Madrid")
                ComboBoxCTCentro.Items.Add("Malaga")
                ComboBoxCTCentro.Items.Add("Sevilla")
                ComboBoxCTCentro.Items.Add("Valencia")
                ComboBoxCTCentro.Text = "Madrid"
                CTCENTRO1 = "1"
            Case "GALVONOR"
                NCvalorempresa = "6"
                VarBBDD = "1"
                ' GALVONOR has no centre choice: the centre label and combo are hidden, and
                ' CTCENTRO1 stays "1".
                CTCENTRO1 = "1"
                Label66.Visible = False
                ComboBoxCTCentro.Visible = False
            Case "HORECA"
                NCvalorempresa = "9"
                VarBBDD = "1"
                Label66.Visible = True
                ComboBoxCTCentro.Visible = True
                ComboBoxCTCentro.Items.Clear()
                ComboBoxCTCentro.Items.Add("Barcelona")
                ' Barcelona is already in the list when Text is set, so the default applies before
                ' Bilbao is added. HORECA is the only company that starts with CTCENTRO1 = "8".
                ComboBoxCTCentro.Text = "Barcelona"
                ComboBoxCTCentro.Items.Add("Bilbao")
                CTCENTRO1 = "8"
        End Select

    End Sub

End Class
