' Hides ComboBox1 and Label18 while CheckBox4 is checked, and shows them when it is unchecked.
Partial Public Class Conciliacion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on each toggle, so both controls change together with the box.
    ''' </summary>
    Private Sub CheckBox4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox4.CheckedChanged
        If (CheckBox4.Checked = False) Then
            ComboBox1.Visible = True
            Label18.Visible = True
        Else
            ComboBox1.Visible = False
            Label18.Visible = False
        End If
    End Sub

End Class
