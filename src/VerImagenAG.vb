''' <summary>
''' Fetches a task's stored image by the shared IDParaImagenAg value and shows it as the picture box
''' background, decoding the first returned row's bytes, so IDParaImagenAg must be set before the
''' form loads.
''' </summary>
Public Class VerImagenAG
    Private Sub VerImagenAG_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Using conai As New SqlClient.SqlConnection(CadenaConexionPrivavia)
        conai.Open()


        If conai.State = ConnectionState.Open Then
            Cursor = Cursors.Default

        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
        End If


        Dim strSelect As String = "SELECT agimagen
        FROM [PRIVAVIA].[dbo].[AGENDA2]
                where AG2ID = @id"
        Dim comando As New SqlClient.SqlCommand(strSelect, conai)
        ' The task id travels as a string parameter.
        comando.Parameters.AddWithValue("@id", IDParaImagenAg)
        Dim dtabla As New DataTable
        Dim adaptador As New SqlClient.SqlDataAdapter(comando)
        adaptador.Fill(dtabla)

        Dim bytes() As Byte
        bytes = dtabla.Rows(0).Item("agimagen")

        ' The stream stays undisposed because an Image built with FromStream needs its stream open
        ' for as long as the image is used.
        Dim stream As New System.IO.MemoryStream(bytes)
        Me.PictureBoxverimgag.BackgroundImage = System.Drawing.Image.FromStream(stream)
        End Using

    End Sub
End Class
