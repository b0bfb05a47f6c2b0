''' <summary>
''' Form whose text change handler is empty, so edits trigger nothing.
''' </summary>
Public Class editordetexto

    Private Sub RichTextBox1_TextChanged(sender As Object, e As EventArgs) Handles RichTextBox1.TextChanged

    End Sub
End Class
