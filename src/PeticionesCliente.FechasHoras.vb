' Reads a date range from two date pickers and a time range from two masked boxes, then works out
' hours and days for shared fields. Changing the end date pulls the start date back when it would
' fall after the end. Enter in the start time box checks its length and moves to the end time box.
' There, Enter computes the hours between the two times and refuses more than 8 unless Cli is
' "531". It then stores the hours in CONTAA and an inclusive day count in DiasSemanal. Dates are
' split by character position, so they rely on dd/MM/yyyy text.
Imports System.Net.Mail
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports Microsoft.Reporting.WinForms

Partial Public Class PeticionesCliente
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both pickers are cut into yyyyMMdd strings, and when the end is earlier the start picker
    ''' takes the end date. For example, a start on day 20 and an end on day 18 of the same month
    ''' move the start to day 18.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2NPC.ValueChanged
        Dim DIAD, MESD, DIAH, MESH, AÑOD, AÑOH As String
        AÑOD = Mid(DateTimePicker1NPC.Value, 7, 4)
        DIAD = Mid(DateTimePicker1NPC.Value, 1, 2)
        MESD = Mid(DateTimePicker1NPC.Value, 4, 2)
        AÑOH = Mid(DateTimePicker2NPC.Value, 7, 4)
        DIAH = Mid(DateTimePicker2NPC.Value, 1, 2)
        MESH = Mid(DateTimePicker2NPC.Value, 4, 2)


        Dim DD = CInt(DIAD & MESD & AÑOD)
        ' These variables are reused for the server date, so USUARIOTXT2 holds the server date
        ' until Enter in the end time box overwrites it with the end date.
        DIAD = Mid(FECHASERVER, 1, 2)
        MESD = Mid(FECHASERVER, 4, 2)
        AÑOD = Mid(FECHASERVER, 7, 4)
        Dim DDH = CInt(DIAD & MESD & AÑOD)

        USUARIOTXT2 = ""
        USUARIOTXT2 = DIAD & "/" & MESD & "/" & AÑOD

        FechaSalida2B = Mid(DateTimePicker1NPC.Value, 7, 4) & Mid(DateTimePicker1NPC.Value, 4, 2) & Mid(DateTimePicker1NPC.Value, 1, 2)
        FechaSalida3B = AÑOH & MESH & DIAH

        ' Both strings are yyyyMMdd of equal length, so text comparison follows date order.
        ' FechaSalida2B holds the start date read from DateTimePicker1NPC.
        If FechaSalida3B < FechaSalida2B Then

            FechaSalida3B = DIAH & "/" & MESH & "/" & AÑOH

            DateTimePicker1NPC.Value = FechaSalida3B

        End If
    End Sub


    ''' <summary>
    ''' The end time box is cleared on every Enter here, so the end time must be typed again after
    ''' the start changes.
    ''' </summary>
    Private Sub MaskedTextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MaskedTextBox1NPC.KeyPress
        Dim tcad As String
        If e.KeyChar = Convert.ToChar(13) Then
            e.Handled = True
            tcad = Trim(MaskedTextBox1NPC.Text)
            Dim lon As Integer
            lon = tcad.Length
            MaskedTextBox2NPC.Text = ""

            ' Visual Basic turns the string literals into numbers, so only lengths of 5 or more,
            ' as in HH:MM, pass.
            If lon < "5" Or lon = "1" Then

                MsgBox("LA HORA DEBE TENER 4 CIFRAS")
                Me.ActiveControl = MaskedTextBox1NPC
                Exit Sub

            End If

            Me.ActiveControl = MaskedTextBox2NPC

        End If

    End Sub


    ''' <summary>
    ''' The hours and day count are written only when the time span is accepted, and focus then
    ''' moves to TextBox6NPC.
    ''' </summary>
    Private Sub MaskedTextBox2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MaskedTextBox2NPC.KeyPress

        Dim tcad As String
        Dim lon As Integer
        Dim DowHours As Double


        If e.KeyChar = Convert.ToChar(13) Then
            e.Handled = True

            tcad = Trim(MaskedTextBox2NPC.Text)
            lon = tcad.Length

            If lon < "5" Or lon = "1" Then

                MsgBox("LA HORA DEBE TENER 4 CIFRAS")
                Me.ActiveControl = MaskedTextBox2NPC

            Else


                ' If either mask is not full, DowHours stays 0, so the 8 hour check passes and
                ' CONTAA becomes 0.
                If MaskedTextBox2NPC.MaskFull = True And MaskedTextBox1NPC.MaskFull = True Then


                    Dim dia1, dia2, mes As String

                    Dim fechaxx, FECHFINAL As Date
                    Dim diferencia As Double
                    Dim ACI As Double


                    ' dia1 is the start hour and mes the start minutes, taken by position from
                    ' HH:MM text.
                    dia1 = Mid(MaskedTextBox1NPC.Text, 1, 2)

                    dia2 = Mid(MaskedTextBox2NPC.Text, 1, 2)

                    mes = Mid(MaskedTextBox1NPC.Text, 4, 2)

                    fechaxx = Format(MaskedTextBox1NPC.Text, "Short Time")

                    FECHFINAL = Format(MaskedTextBox2NPC.Text, "Short Time")

                    If FECHFINAL > fechaxx Then

                        diferencia = DateDiff(DateInterval.Minute, fechaxx, FECHFINAL) / 60
                        TextBox2NPC.Text = diferencia
                        ' Fractions are kept, so 4.5 hours stays 4.5.
                        DowHours = DateDiff(DateInterval.Minute, fechaxx, FECHFINAL) / 60
                    Else
                        ' This compares two-digit text, so start hours 13 to 23 take this branch
                        ' and 12 or less take the other.
                        If dia1 > "12" Then

                            ACI = 24 - dia1

                            ' The start minutes are moved to just after midnight. A 22:30 to 06:30
                            ' span gives 2 plus 6, so 8.
                            fechaxx = "00:" & mes

                            diferencia = DateDiff(DateInterval.Minute, fechaxx, FECHFINAL) / 60
                            TextBox2NPC.Text = diferencia + ACI


                            DowHours = DateDiff(DateInterval.Minute, fechaxx, FECHFINAL) / 60 + ACI
                        Else
                            ' The end falls on the next day, so the span runs past midnight.
                            diferencia = 24 - DateDiff(DateInterval.Minute, FECHFINAL, fechaxx) / 60
                            ' A start of 10:00 and an end of 08:00 give 24 minus 2, so 22.
                            TextBox2NPC.Text = diferencia
                            DowHours = diferencia
                        End If


                    End If


                End If

                ' Leaving here keeps CONTAA, USUARIOTXT and DiasSemanal at their earlier values.
                If DowHours > 8 And Cli <> "531" Then
                    TextBox2NPC.BackColor = Color.Coral
                    MsgBox("NO SE PUEDEN PONER MAS DE 8 HORAS")

                    MaskedTextBox1NPC.Select()

                    Exit Sub
                Else
                    TextBox2NPC.BackColor = Color.White
                End If

                CONTAA = DowHours

                Dim DIAD, MESD, DIAH, MESH, AÑOD, AÑOH, FechaDesde As String
                'Fecha Inicio
                DIAD = Mid(DateTimePicker1NPC.Value, 1, 2)
                MESD = Mid(DateTimePicker1NPC.Value, 4, 2)
                AÑOD = Mid(DateTimePicker1NPC.Value, 7, 4)
                USUARIOTXT = ""
                Dim DD = CInt(AÑOD & MESD & DIAD)
                USUARIOTXT = DIAD & "/" & MESD & "/" & AÑOD


                FechaDesde = AÑOD & MESD & DIAD

                'Fecha Salida

                DIAH = Mid(DateTimePicker2NPC.Value, 1, 2)
                MESH = Mid(DateTimePicker2NPC.Value, 4, 2)
                AÑOH = Mid(DateTimePicker2NPC.Value, 7, 4)
                Dim DDH = CInt(AÑOH & MESH & DIAH)
                USUARIOTXT2 = ""
                USUARIOTXT2 = DIAH & "/" & MESH & "/" & AÑOH

                ' Days are counted inclusively, so the same start and end day gives 1.
                DiasSemanal = DateDiff("d", USUARIOTXT, USUARIOTXT2) + 1


                Me.ActiveControl = TextBox6NPC

            End If

        End If

        ' This runs after every key press and after the length error, but not after the 8 hour
        ' exit.
        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

End Class
