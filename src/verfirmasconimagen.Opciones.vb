Partial Public Class verfirmasconimagen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both branches set the two buttons opposite, so only the chosen mode's button is visible and
    ''' clickable.
    ''' </summary>
    Private Sub CheckBoxreal_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxreal.CheckedChanged
        If CheckBoxreal.Checked Then
            ' Mostrar el botón cuando el CheckBox está marcado
            ButtonREAL.Visible = True
            Button5VFCI.Visible = False
            ButtonREAL.Enabled = True
            Button5VFCI.Enabled = False
        Else
            ' Ocultar el botón cuando el CheckBox está desmarcado
            ButtonREAL.Visible = False
            Button5VFCI.Visible = True
            Button5VFCI.Enabled = True
            ButtonREAL.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The PDF button shown in place of Button5VFCI while CheckBoxreal is ticked; it runs the same
    ''' export.
    ''' </summary>
    Private Sub ButtonREAL_Click(sender As Object, e As EventArgs) Handles ButtonREAL.Click
        Button5_Click_1(sender, e)
    End Sub

    Private Sub CheckBox7_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox7VFCI.CheckedChanged
        If CheckBox7VFCI.Checked = True Then
            ' CheckBox8VFCI stays unusable while CheckBox7VFCI is checked.
            CheckBox8VFCI.Enabled = False
        Else
            CheckBox8VFCI.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Having this handler, even empty, stops the grid's default error dialog, so data errors pass
    ''' silently.
    ''' </summary>
    Private Sub DataGridView1VFCI_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridView1VFCI.DataError

    End Sub
End Class
