' Drives Enter-key navigation across the two date pickers: Enter on the first focuses the second,
' and Enter on the second checks the range, stores both dates as text and the inclusive day count,
' then focuses Button1.
Partial Public Class VerPeticionesPisos
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button1 As System.Windows.Forms.Button

    Private Sub DateTimePicker1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DateTimePicker1VPPIS.KeyPress
        ' ChrW(13) is Enter; marking it handled stops default key processing.
        If e.KeyChar = ChrW(13) Then
            e.Handled = True
            Me.ActiveControl = Me.DateTimePicker2VPPIS
        End If
    End Sub

    Private Sub DateTimePicker2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DateTimePicker2VPPIS.KeyPress
        If e.KeyChar = ChrW(13) Then
            e.Handled = True
            ' Slicing the Value's string form by position assumes it renders as dd/MM/yyyy.
            Dim DIAINICIO = Mid(DateTimePicker1VPPIS.Value, 1, 2)
            Dim MesINICIAL = Mid(DateTimePicker1VPPIS.Value, 4, 2)
            Dim AÑOINICIAL = Mid(DateTimePicker1VPPIS.Value, 7, 4)


            USUARIOTXT = ""
            Dim MVFECHA = CInt(AÑOINICIAL & MesINICIAL & DIAINICIO)
            USUARIOTXT = DIAINICIO & "/" & MesINICIAL & "/" & AÑOINICIAL

            Dim MVCADENA = AÑOINICIAL & MesINICIAL & DIAINICIO

            ' Variables para la fecha final
            DIAINICIO = Mid(DateTimePicker2VPPIS.Value, 1, 2)
            MesINICIAL = Mid(DateTimePicker2VPPIS.Value, 4, 2)
            AÑOINICIAL = Mid(DateTimePicker2VPPIS.Value, 7, 4)
            Dim MHFECHA = CInt(AÑOINICIAL & MesINICIAL & DIAINICIO)
            USUARIOTXT2 = ""
            USUARIOTXT2 = DIAINICIO & "/" & MesINICIAL & "/" & AÑOINICIAL

            Dim MHCADENA = AÑOINICIAL & MesINICIAL & DIAINICIO
            ' Both strings are fixed-width yyyyMMdd, so string comparison orders them
            ' chronologically; on failure, focus stays on the second picker.
            If MHCADENA < MVCADENA Then
                MsgBox("NO PUEDE SER LA FECHA FINAL MENOR QUE LA INICIAL")
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            ' Adding one counts both ends, so equal start and end dates give 1.
            DiasSemanal = DateDiff("d", USUARIOTXT, USUARIOTXT2) + 1
            Me.ActiveControl = Button1

        End If
    End Sub

End Class
