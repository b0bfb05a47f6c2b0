' Runs an availability form built on a month calendar and four option boxes. The change handlers
' keep box 4 exclusive with boxes 1 to 3, and the picture click turns a full 1-2-3 choice into box
' 4. One button copies the selected range into two labels, and a helper outlines visible days by
' hit-testing the calendar pixel by pixel.
Imports System.Data.SqlClient
Public Class GestionDisponibilidad
    Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

    End Sub
    Private Sub HighlightDates()
        ' Columns are scanned left to right, each from top to bottom. AL records a date the first
        ' time any pixel hits it, so every visible day gets one 24x15 box anchored at the first
        ' pixel where it is hit.
        Using clndr As Graphics = MonthCalendar1.CreateGraphics(), pn As New Pen(Brushes.Blue, 2)
        Dim hti As MonthCalendar.HitTestInfo
        Dim AL As New ArrayList
        For i = 1 To MonthCalendar1.Size.Width - 1
            For j = 1 To MonthCalendar1.Size.Height - 1
                hti = MonthCalendar1.HitTest(i, j)
                If (hti.HitArea = MonthCalendar.HitArea.Date) Then
                    If (AL.Contains(hti.Time) = False) Then
                        AL.Add(hti.Time)
                        clndr.DrawRectangle(pn, i, j, 24, 15)
                    End If
                End If
            Next j
        Next i
        End Using
    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Label1.Text = MonthCalendar1.SelectionStart()
        ' Mid keeps the first ten characters of the end date's text. That is the date alone under
        ' a culture whose short date is ten characters long.
        Label2.Text = Mid(MonthCalendar1.SelectionEnd(), 1, 10)
    End Sub

    Private Sub CheckBox4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox4Disp.CheckedChanged
        If CheckBox4Disp.Checked = True Then
            CheckBox1Disp.Checked = False
            CheckBox2Disp.Checked = False
            CheckBox3Disp.Checked = False
        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1Disp.CheckedChanged
        If CheckBox1Disp.Checked = True Then
            CheckBox4Disp.Checked = False
        End If
    End Sub

    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2Disp.CheckedChanged
        If CheckBox2Disp.Checked = True Then
            CheckBox4Disp.Checked = False
        End If
    End Sub

    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3Disp.CheckedChanged
        If CheckBox3Disp.Checked = True Then
            CheckBox4Disp.Checked = False
        End If
    End Sub

    Private Sub PictureBox1vp_Click(sender As Object, e As EventArgs) Handles PictureBox1vp.Click
        ' Box 4 is set last, which re-fires its handler. That handler clears boxes 1 to 3 again,
        ' with no further effect.
        If CheckBox3Disp.Checked = True And CheckBox1Disp.Checked = True And CheckBox2Disp.Checked = True Then
            CheckBox1Disp.Checked = False
            CheckBox2Disp.Checked = False
            CheckBox3Disp.Checked = False
            CheckBox4Disp.Checked = True
        End If
    End Sub
End Class
