' Shows the running version next to the one recorded at sign-in and, on request, checks for a
' newer ClickOnce deployment, installs it and restarts. Load and the button both reach
' ApplicationDeployment only through helper methods, and a TypeLoadException from those helpers
' falls back to the assembly version or a message. Actualizar stops at the first failed step and
' resets the wait cursor on every exit.
Imports System.Deployment.Application

''' <summary>
''' The program's update screen (menu Desarrollo > Actualizar): shows the version running and
''' looks for a newer published version of the installed program, installs it and restarts.
''' </summary>
Public Class ActualizacionForm

    Private Sub ActualizacionForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Label2.Text = VersionInstalada()
        Catch ex As TypeLoadException
            ' Mono has no ClickOnce (System.Deployment): the version running is the program's own.
            Label2.Text = My.Application.Info.Version.ToString
        End Try
        ' VERSIONsgt is set from the assembly version when Acceso signs the user in.
        Label4.Text = VERSIONsgt
    End Sub

    Private Function VersionInstalada() As String
        ' IsNetworkDeployed is checked first because CurrentDeployment throws when the program was
        ' not deployed through ClickOnce.
        If ApplicationDeployment.IsNetworkDeployed Then Return ApplicationDeployment.CurrentDeployment.CurrentVersion.ToString
        Return My.Application.Info.Version.ToString
    End Function

    ''' <summary>
    ''' Actualizar sits in its own method, so a missing deployment type surfaces here as a
    ''' TypeLoadException.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            Actualizar()
        Catch ex As TypeLoadException
            MsgBox("Este programa no se ha instalado desde la red, no se puede actualizar desde aqui", MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub Actualizar()
        If Not ApplicationDeployment.IsNetworkDeployed Then
            MsgBox("Este programa no se ha instalado desde la red, no se puede actualizar desde aqui", MsgBoxStyle.Information)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        Dim Despliegue As ApplicationDeployment = ApplicationDeployment.CurrentDeployment
        Dim Info As UpdateCheckInfo
        Try
            Info = Despliegue.CheckForDetailedUpdate()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox("No se ha podido comprobar si hay actualizaciones" & vbLf & ex.Message, MsgBoxStyle.Critical)
            Exit Sub
        End Try
        ' Info is always assigned here, because a failed check exits above.
        If Not Info.UpdateAvailable Then
            Me.Cursor = Cursors.Default
            MsgBox("No hay actualizaciones, tienes la ultima version", MsgBoxStyle.Information)
            Exit Sub
        End If
        Try
            Despliegue.Update()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox("No se ha podido actualizar" & vbLf & ex.Message, MsgBoxStyle.Critical)
            Exit Sub
        End Try
        Me.Cursor = Cursors.Default
        MsgBox("Actualizado a la version " & Info.AvailableVersion.ToString & ", el programa se reinicia", MsgBoxStyle.Information)
        ' Restart starts the newly installed version.
        Application.Restart()
    End Sub

End Class
