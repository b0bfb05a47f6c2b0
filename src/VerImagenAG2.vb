''' <summary>
''' Shows the image of one agenda detail entry, picked by the shared IDParaImagenAg2 value, as the
''' picture box background, so that value must be set before loading and the first returned row must
''' hold image bytes.
''' </summary>
Public Class VerImagenAG2
    Private Sub VerImagenAG2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Using conai As New SqlClient.SqlConnection(CadenaConexionPrivavia)
        conai.Open()


        If conai.State = ConnectionState.Open Then
            Cursor = Cursors.Default

        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
        End If


        Dim strSelect As String = "SELECT DAG2IMAGEN
        FROM [PRIVAVIA].[dbo].[DETALLEAGENDA2]       
        where DAG2ID = @id"
        Dim comando As New SqlClient.SqlCommand(strSelect, conai)
        ' The trace entry id travels as a string parameter.
        comando.Parameters.AddWithValue("@id", IDParaImagenAg2)
        Dim dtabla As New DataTable
        Dim adaptador As New SqlClient.SqlDataAdapter(comando)
        adaptador.Fill(dtabla)

        Dim bytes() As Byte
        bytes = dtabla.Rows(0).Item("DAG2IMAGEN")

        ' The stream is left open because FromStream reads from it throughout the image's
        ' lifetime.
        Dim stream As New System.IO.MemoryStream(bytes)
        Me.PictureBoxverimgag2.BackgroundImage = System.Drawing.Image.FromStream(stream)
        End Using

    End Sub
End Class
