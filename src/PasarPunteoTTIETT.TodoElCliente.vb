' When the "whole client" box is ticked, finds the single ticked row in DataGridView199 and ticks
' every row sharing its idcliente; unticking clears all ticks.
Partial Public Class PasarPunteoTTIETT
    Inherits System.Windows.Forms.Form

    Private Sub CheckBoxtodoelcliente_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxtodoelcliente.CheckedChanged
        ' Moves focus off the grid before its cells are read.
        PictureBox3.Select()

        If CheckBoxtodoelcliente.Checked Then
            Dim contador As Integer = 0
            Dim idc
            For Each Row As DataGridViewRow In DataGridView199.Rows
                ' An empty Sel cell converts to False, so it counts as unticked.
                Dim sel = CType(Row.Cells("Sel").Value, Boolean)
                If sel = True Then
                    idc = Row.Cells("idcliente").Value

                    contador = contador + 1
                End If
            Next
            If contador = 0 Then
                MsgBox("Selecciona algun cliente")
            Else
                If contador > 1 Then
                    MsgBox("Selecciona solo un cliente")
                Else
                    ' Exactly one row is ticked: if that row has idcliente 7, every row with
                    ' idcliente 7 gets ticked.
                    For Each Row As DataGridViewRow In DataGridView199.Rows

                        If idc = Row.Cells("idcliente").Value Then

                            Row.Cells("Sel").Value = True
                        End If
                    Next
                End If
            End If
        Else
            ' This also clears rows the user ticked by hand before checking the box.
            For Each Row As DataGridViewRow In DataGridView199.Rows
                Row.Cells("Sel").Value = False
            Next

        End If

    End Sub


End Class
