Namespace My
    ''' <summary>
    ''' The program starts with the sign-in; MDIMenu opens only for a signed-in user.
    ''' </summary>
    Partial Friend Class MyApplication
        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            e.Cancel = (New Acceso).ShowDialog() <> DialogResult.OK
        End Sub
    End Class
End Namespace
