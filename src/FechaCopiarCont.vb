''' <summary>
''' Dialog where the user picks a start and an end date. The button stores them in FechaCopContINI
''' and FechaCopContFIN, and it closes the dialog only when start is not after end and start is
''' later than today. The two ValueChanged handlers keep the pickers in order by comparing yyyyMMdd
''' strings cut from each value's text, then moving the other picker to match.
''' </summary>
Public Class FechaCopiarCont


    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' Mid keeps the first 10 characters of the value's text, which assumes dd/MM/yyyy text, so
        ' the time part is dropped before converting back to Date.
        Dim fechainianno As Date = Mid(DateCopINI.Value, 1, 10)
        Dim fechafinanno As Date = Mid(DateCopFIN.Value, 1, 10)
        Dim fechahoy As Date = Mid(Date.Now, 1, 10)

        ' These are assigned before validation, so they hold the picked dates even when a check
        ' below rejects them and the dialog stays open.
        FechaCopContINI = fechainianno
        FechaCopContFIN = fechafinanno

        If FechaCopContINI > FechaCopContFIN Then
            MsgBox("Las fechas no son correctas")
        Else


            ' Today itself is rejected, so start must be strictly later than today.
            If FechaCopContINI <= fechahoy Then
                MsgBox("La fecha de inicio no puede inferior o igual el dia de hoy")
            Else

                Me.Close()

            End If

        End If

    End Sub

    Private Sub DateCopINI_ValueChanged(sender As Object, e As EventArgs) Handles DateCopINI.ValueChanged
        ' The slices at 1-2, 4-2 and 7-4 assume dd/MM/yyyy text. Reordering them as yyyyMMdd makes
        ' string comparison follow date order.
        Dim cadeDIA1 As String = Mid(DateCopINI.Value, 1, 2)
        Dim cadeDIA2 As String = Mid(DateCopFIN.Value, 1, 2)
        Dim cadeMES1 As String = Mid(DateCopINI.Value, 4, 2)
        Dim cadeMES2 As String = Mid(DateCopFIN.Value, 4, 2)
        Dim cadeANNO1 As String = Mid(DateCopINI.Value, 7, 4)
        Dim cadeANNO2 As String = Mid(DateCopFIN.Value, 7, 4)
        Dim cadeFECHA1 As String = cadeANNO1 + cadeMES1 + cadeDIA1
        Dim cadeFECHA2 As String = cadeANNO2 + cadeMES2 + cadeDIA2

        ' A start past the end pushes the end to the start. That assignment fires
        ' DateCopFIN_ValueChanged, which then finds equal dates and changes nothing.
        If cadeFECHA1 > cadeFECHA2 Then
            cadeFECHA1 = cadeDIA1 + "/" + cadeMES1 + "/" + cadeANNO1
            DateCopFIN.Value = cadeFECHA1
        End If


    End Sub

    Private Sub DateCopFIN_ValueChanged(sender As Object, e As EventArgs) Handles DateCopFIN.ValueChanged
        Dim cadeDIA1 As String = Mid(DateCopINI.Value, 1, 2)
        Dim cadeDIA2 As String = Mid(DateCopFIN.Value, 1, 2)
        Dim cadeMES1 As String = Mid(DateCopINI.Value, 4, 2)
        Dim cadeMES2 As String = Mid(DateCopFIN.Value, 4, 2)
        Dim cadeANNO1 As String = Mid(DateCopINI.Value, 7, 4)
        Dim cadeANNO2 As String = Mid(DateCopFIN.Value, 7, 4)
        Dim cadeFECHA1 As String = cadeANNO1 + cadeMES1 + cadeDIA1
        Dim cadeFECHA2 As String = cadeANNO2 + cadeMES2 + cadeDIA2

        ' This mirrors the start rule: an end earlier than the start pulls the start back. The
        ' re-entrant DateCopINI handler then sees equal dates.
        If cadeFECHA2 < cadeFECHA1 Then
            cadeFECHA2 = cadeDIA2 + "/" + cadeMES2 + "/" + cadeANNO2
            DateCopINI.Value = cadeFECHA2
        End If

    End Sub


End Class
