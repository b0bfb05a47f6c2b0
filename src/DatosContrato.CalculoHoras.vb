' Runs the keyboard flow of a contract-data form: each Enter is swallowed and moves focus along a
' fixed chain from the date picker to the entry time, exit time, two uppercased text boxes and a
' picture box. Enter in the exit-time box works out the shift length from the two masked times and
' shows it in TextBox2DC. If that length is 8 hours or less, it is also stored in
' AsignacionVariables.HorasDia. Clicking grid cell content fills the same controls from the
' current row without recomputing or storing the hours.
Partial Public Class DatosContrato
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both masked boxes are read here, so the entry time must be filled before Enter is pressed in
    ''' this one.
    ''' </summary>
    Private Sub MaskedTextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MaskedTextBox2DC.KeyPress
        Dim resultado As Double
        If (e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return)) Then
            e.Handled = True

            Dim c1 As String

            c1 = Trim(MaskedTextBox2DC.Text)
            Dim longud As Integer

            longud = c1.Length
            ' longud is compared with string literals that convert to numbers, so any trimmed text
            ' under five characters is rejected, and the = 1 test is already covered by < 5.
            If (longud < "5" Or longud = "1") Then
                MsgBox("LA HORA DEBE TENER 4 CIFRAS")
                Me.ActiveControl = MaskedTextBox2DC
            Else
                ' If either mask is incomplete, no branch sets resultado, so it stays 0, passes
                ' the 8-hour check and HorasDia becomes 0.
                If (MaskedTextBox2DC.MaskFull = True And MaskedTextBox1DC.MaskFull = True) Then
                    Dim hjor As String ' hora de entrada
                    Dim hsal As String 'hora de salida
                    Dim t As String
                    ' hjor and t are the entry hour and minutes, taken from fixed positions 1-2
                    ' and 4-5 of the masked text; hsal is not read below.
                    hjor = Mid(MaskedTextBox1DC.Text, 1, 2)
                    hsal = Mid(MaskedTextBox2DC.Text, 1, 2)
                    t = Mid(MaskedTextBox1DC.Text, 4, 2)

                    Dim horaJ As Date = Format(MaskedTextBox1DC.Text, "Short Time")
                    Dim horaS As Date = Format(MaskedTextBox2DC.Text, "Short Time")


                    Dim q As Double
                    If (horaS > horaJ) Then
                        ' resultado keeps the fractional hours, so 6.5 hours (08:00 to 14:30) is
                        ' stored as the box shows 6.5.
                        TextBox2DC.Text = (DateDiff(DateInterval.Minute, horaJ, horaS) / 60)
                        resultado = (DateDiff(DateInterval.Minute, horaJ, horaS) / 60)
                    Else
                        ' This compares two-digit strings. Example, 22:30 to 02:30: q is 2, horaJ
                        ' becomes 00:30, and 00:30 to 02:30 adds 2 hours, for a total of 4.
                        If (hjor > "12") Then
                            q = 24 - hjor
                            ' Quarter-hour minutes are listed; any other minute is remapped the same way.
                            Select Case t
                                Case "00"

                                    horaJ = "00:00"
                                Case "15"

                                    horaJ = "00:15"
                                Case "30"

                                    horaJ = "00:30"
                                Case "45"

                                    horaJ = "00:45"
                                Case Else
                                    horaJ = "00:" & t

                            End Select

                            TextBox2DC.Text = (DateDiff(DateInterval.Minute, horaJ, horaS) / 60) + q
                            resultado = (DateDiff(DateInterval.Minute, horaJ, horaS) / 60) + q

                        Else

                            ' Start at or before 12 and end not after it: the shift crosses
                            ' midnight, and resultado takes the same hours as the box.
                            TextBox2DC.Text = 24 - (DateDiff(DateInterval.Minute, horaS, horaJ) / 60)
                            ' Example, entry 10:00 and exit 06:00: the diff is 240 minutes, or 4
                            ' hours, so the result is 24 - 4 = 20, which the check below rejects.
                            resultado = 24 - (DateDiff(DateInterval.Minute, horaS, horaJ) / 60)


                        End If
                    End If

                End If
                ' Over 8 hours, nothing is stored and focus returns to the entry time so both
                ' times can be retyped.
                If (resultado > 8) Then

                    TextBox2DC.BackColor = Color.Coral
                    MsgBox("NO SE PUEDEN PONER MAS DE 8 HORAS")
                    MaskedTextBox1DC.Select()
                    Exit Sub
                Else
                    ' HorasDia is written only on this path.
                    AsignacionVariables.HorasDia = resultado
                    Me.ActiveControl = TextBox3DC
                End If

            End If
        End If
    End Sub

    Private Sub TextBox3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox3DC.KeyPress
        If (e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return)) Then
            ' Uppercasing happens only on Enter; text left by mouse or Tab keeps its case.
            TextBox3DC.Text = TextBox3DC.Text.ToUpper
            e.Handled = True
            Me.ActiveControl = TextBox1DC
        End If
    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1DC.KeyPress
        If (e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return)) Then
            TextBox1DC.Text = TextBox1DC.Text.ToUpper
            e.Handled = True
            Me.ActiveControl = PictureBox6DC
        End If
    End Sub

    Private Sub DateTimePicker1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DateTimePicker1DC.KeyPress
        If (e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return)) Then

            e.Handled = True


            Me.ActiveControl = MaskedTextBox1DC

        End If
    End Sub
    ''' <summary>
    ''' Reads CurrentRow rather than e.RowIndex. The start date goes through a string and is
    ''' converted implicitly to the picker's Date value, and the hours are copied from the horas
    ''' column as stored, leaving HorasDia unchanged.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1DC.CellContentClick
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
