''' <summary>
''' Picks which worker form opens next: two check boxes act as exclusive options, and the button
''' closes this dialog and opens PonTrabajadorSinContrato or PonTrabajadorMensual modally.
''' </summary>
Public Class seleccionbusquedatrabajador
    Private Sub Button1VPETTSC_Click(sender As Object, e As EventArgs) Handles Button1VPETTSC.Click
        If CheckBox1Libreb.Checked Then
            Me.Close()
            PonTrabajadorSinContrato.ShowDialog()
        End If
        If CheckBoxMisClib.Checked Then
            Me.Close()
            PonTrabajadorMensual.ShowDialog()
        End If
        ' With neither box checked, the dialog just closes.
        Me.Close()
    End Sub

    Private Sub CheckBoxMisClib_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxMisClib.CheckedChanged
        ' Clearing the other box raises its handler, which only acts on a check, so the two
        ' handlers never loop.
        If CheckBoxMisClib.Checked = True Then CheckBox1Libreb.Checked = False
    End Sub

    Private Sub CheckBox1Libreb_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1Libreb.CheckedChanged
        If CheckBox1Libreb.Checked = True Then CheckBoxMisClib.Checked = False
    End Sub
End Class
