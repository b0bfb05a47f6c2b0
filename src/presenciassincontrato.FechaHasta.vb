' On Enter in the end-date picker, rejects an end date before the start date, stores both dates as
' dd/mm/yyyy text in USUARIOTXT and USUARIOTXT2, sets DiasSemanal to the inclusive day count, then
' focuses Button1VPETTSC.
Partial Public Class presenciassincontrato
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "


#End Region


    Private Sub DateTimePicker2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DateTimePicker2VPETTSC.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            ' Marking the key handled stops the picker from processing Enter further.
            e.Handled = True
            Dim DiaHISTINI1 As String = ""
            Dim MesHISTINI1 As String = ""
            Dim AnoHISTINI1 As String = ""
            Dim DiaHISTFIN1 As String = ""
            Dim MesHISTFIN1 As String = ""
            Dim AnoHISTFIN1 As String = ""
            ' Mid turns the Date into current-culture text; positions 1, 4 and 7 assume a
            ' dd/mm/yyyy layout.
            DiaHISTINI1 = Mid(DateTimePicker1VPETTSC.Value, 1, 2)
            MesHISTINI1 = Mid(DateTimePicker1VPETTSC.Value, 4, 2)
            AnoHISTINI1 = Mid(DateTimePicker1VPETTSC.Value, 7, 4)
            USUARIOTXT = ""
            Dim FECHAHISTINI21 As Integer = AnoHISTINI1 & MesHISTINI1 & DiaHISTINI1
            USUARIOTXT = DiaHISTINI1 & "/" & MesHISTINI1 & "/" & AnoHISTINI1
            ' Reordering to yyyymmdd makes string comparison follow date order, e.g. 05/03/2024
            ' becomes 20240305.
            Dim FECHAHISTINI212 As String = AnoHISTINI1 & MesHISTINI1 & DiaHISTINI1

            DiaHISTFIN1 = Mid(DateTimePicker2VPETTSC.Value, 1, 2)
            MesHISTFIN1 = Mid(DateTimePicker2VPETTSC.Value, 4, 2)
            AnoHISTFIN1 = Mid(DateTimePicker2VPETTSC.Value, 7, 4)
            Dim FECHAHISTINI22 As Integer = AnoHISTFIN1 & MesHISTFIN1 & DiaHISTFIN1
            USUARIOTXT2 = ""
            USUARIOTXT2 = DiaHISTFIN1 & "/" & MesHISTFIN1 & "/" & AnoHISTFIN1
            Dim FECHAHISTINI223 As String = AnoHISTFIN1 & MesHISTFIN1 & DiaHISTFIN1

            If FECHAHISTINI223 < FECHAHISTINI212 Then
                MsgBox("NO PUEDE SER LA FECHA FINAL MENOR QUE LA INICIAL")
                Me.Cursor = Cursors.Default
                Exit Sub
            End If


            ' Adding one counts both ends: 01/03 to 07/03 gives 6 + 1 = 7 days.
            DiasSemanal = DateDiff("d", USUARIOTXT, USUARIOTXT2) + 1

            ActiveControl = Button1VPETTSC
        End If
    End Sub


End Class
