' Handles Enter-key navigation and validation for a shift entry: Enter moves focus from the date
' picker to the start time, the end time, TextBox3DC, TextBox1DC and then PictureBox6DC. On Enter
' in the end-time box, the hours between the two masked times are computed, crossing midnight when
' the end is not later than the start. They are shown in TextBox2DC and, if no more than 8, stored
' in AsignacionVariables.HorasDia. Clicking a grid cell loads the current row back into the same
' controls.
Partial Public Class DatosContrato2
    Inherits System.Windows.Forms.Form

    Private Sub MaskedTextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MaskedTextBox1DC.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            Dim cadena As String
            Dim longitud As Integer
            cadena = Trim(MaskedTextBox1DC.Text)
            longitud = cadena.Length
            ' Length is taken after Trim, so text with fewer than five characters keeps focus here
            ' for re-entry; only five or more moves on to the end-time box.
            If longitud < "5" Or longitud = "1" Then
                MsgBox("LA HORA DEBE TENER 4 CIFRAS")
                Me.ActiveControl = MaskedTextBox1DC
            Else
                Me.ActiveControl = MaskedTextBox2DC
            End If
        End If
    End Sub

    Private Sub MaskedTextBox2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MaskedTextBox2DC.KeyPress
        Dim horas As Double

        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            Dim cadena As String
            Dim longitud As Integer
            cadena = Trim(MaskedTextBox2DC.Text)
            longitud = cadena.Length
            ' Same length rule as the start box; on failure focus stays here and no hours are
            ' computed or stored.
            If longitud < "5" Or longitud = "1" Then
                MsgBox("LA HORA DEBE TENER 4 CIFRAS")
                Me.ActiveControl = MaskedTextBox2DC
            Else
                ' Hours are only computed when both masks are full; otherwise horas keeps its
                ' default 0, which passes the 8-hour check below and is stored as 0.
                If MaskedTextBox2DC.MaskFull = True And MaskedTextBox1DC.MaskFull = True Then
                    Dim hora1 As String, hora2 As String, minuto As String
                    Dim t1 As DateTime
                    Dim t2 As DateTime
                    hora1 = Mid(MaskedTextBox1DC.Text, 1, 2)
                    hora2 = Mid(MaskedTextBox2DC.Text, 1, 2)
                    minuto = Mid(MaskedTextBox1DC.Text, 4, 2)
                    ' Both values hold only a time of day, so Compare below orders them by clock
                    ' time.
                    t1 = Format(MaskedTextBox1DC.Text, "Short Time")
                    t2 = Format(MaskedTextBox2DC.Text, "Short Time")
                    If DateTime.Compare(t2, t1) > 0 Then
                        ' Same-day shift, for example 08:00 to 12:30 is 270 minutes, shown as 4.5.
                        TextBox2DC.Text = DateDiff(DateInterval.Minute, t1, t2) / 60
                        ' horas is a Double, so 4.5 is kept as 4.5 and 5.5 as 5.5.
                        horas = DateDiff(DateInterval.Minute, t1, t2) / 60
                    Else

                        ' Two-digit hour strings compare the same as numbers, so starts from 13 to
                        ' 23 take this branch, and 12 or earlier go to the Else.
                        If hora1 > "12" Then
                            Dim numero As Double
                            ' Hours left until midnight, from the start hour only; the start
                            ' minutes are counted in the part after midnight.
                            numero = 24 - hora1
                            ' Moving t1 to 00:MM keeps the start minutes, so 22:30 to 02:30 gives
                            ' 2 + 2 = 4. Any other minute value is moved to 00:MM the same way.
                            Select Case minuto
                                Case "00"
                                    t1 = "00:00"
                                Case "15"
                                    t1 = "00:15"
                                Case "30"
                                    t1 = "00:30"
                                Case "45"
                                    t1 = "00:45"
                                Case Else
                                    t1 = "00:" & minuto
                            End Select

                            ' Example: 20:15 to 01:00 gives numero 4 plus 00:15 to 01:00, which is
                            ' 0.75, so 4.75.
                            TextBox2DC.Text = (DateDiff(DateInterval.Minute, t1, t2) / 60) + numero

                            horas = (DateDiff(DateInterval.Minute, t1, t2) / 60) + numero

                        Else
                            ' A morning start with an end not after it is a shift past midnight too:
                            ' 24 hours are added to end minus start.
                            TextBox2DC.Text = (DateDiff(DateInterval.Minute, t1, t2) + 1440) / 60
                            horas = (DateDiff(DateInterval.Minute, t1, t2) + 1440) / 60

                        End If
                    End If
                End If

                ' Totals above 8, such as 10:00 to 09:00 giving 23, turn the hours box coral and
                ' send focus back to the start box without storing anything.
                If horas > 8 Then
                    TextBox2DC.BackColor = Color.Coral
                    MsgBox("NO SE PUEDEN PONER MAS DE 8 HORAS")
                    MaskedTextBox1DC.Select()
                Else
                    AsignacionVariables.HorasDia = horas
                    Me.ActiveControl = TextBox3DC
                End If


            End If
        End If

    End Sub

    Private Sub TextBox3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox3DC.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            ' The text is upper-cased on Enter before focus moves on to TextBox1DC.
            TextBox3DC.Text = TextBox3DC.Text.ToUpper
            e.Handled = True
            Me.ActiveControl = TextBox1DC

        End If
    End Sub

    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1DC.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            TextBox1DC.Text = TextBox1DC.Text.ToUpper
            e.Handled = True
            Me.ActiveControl = PictureBox6DC

        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Enter here starts the keyboard chain at the start-time box.
    ''' </summary>
    Private Sub DateTimePicker1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DateTimePicker1DC.KeyPress

        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            Me.ActiveControl = MaskedTextBox1DC
        End If

    End Sub


    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1DC.CellContentClick
        ' Loads the clicked row into the entry controls by column name; the stored hours are
        ' copied as they are, without being recomputed or checked against the 8-hour limit.
        DateTimePicker1DC.Value = Convert.ToString(DataGridView1DC.CurrentRow.Cells("fechainicio").Value)
        MaskedTextBox1DC.Text = Convert.ToString(DataGridView1DC.CurrentRow.Cells("horaentrada").Value)
        MaskedTextBox2DC.Text = Convert.ToString(DataGridView1DC.CurrentRow.Cells("horasalida").Value)
        TextBox2DC.Text = Trim(Convert.ToString(DataGridView1DC.CurrentRow.Cells("horas").Value))
        TextBox3DC.Text = Trim(Convert.ToString(DataGridView1DC.CurrentRow.Cells("salon").Value))
        TextBox1DC.Text = Trim(Convert.ToString(DataGridView1DC.CurrentRow.Cells("grupo").Value))
        TextBoxpDC.Text = Trim(Convert.ToString(DataGridView1DC.CurrentRow.Cells("proyecto").Value))
        TextBoxOBINTDC.Text = Trim(Convert.ToString(DataGridView1DC.CurrentRow.Cells("observaciones").Value))
    End Sub
End Class
