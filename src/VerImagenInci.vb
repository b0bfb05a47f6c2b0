''' <summary>
''' Shows a department note's screenshot, looked up by the shared visor id, or tells the user there
''' is none, then clears visor. The connection closes right after the fill because the DataTable
''' already holds the rows.
''' </summary>
Public Class VerImagenInci
    Private Sub VerImagenInci_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim conai As SqlClient.SqlConnection
        ' This screen connects through CadenaConexionSYDANIA, while the query names the PRIVAVIA
        ' database directly.
        conai = New SqlClient.SqlConnection(CadenaConexionSYDANIA)
        conai.Open()
        Dim comando As SqlClient.SqlCommand
        Dim adaptador As SqlClient.SqlDataAdapter
        Dim strSelect As String = "select pantallazo FROM [PRIVAVIA].[dbo].[NOTASDPTO] where id = @id "
        comando = New System.Data.SqlClient.SqlCommand(strSelect, conai)
        comando.Parameters.AddWithValue("@id", visor)
        adaptador = New SqlClient.SqlDataAdapter(comando)
        Dim dtabla As New DataTable
        adaptador.Fill(dtabla)
        conai.Close()
        Dim lafoto = dtabla.Rows(0).Item("pantallazo")
        ' A NULL screenshot arrives as DBNull, which cannot convert to a byte array, so it is
        ' handled before the cast.
        If IsDBNull(lafoto) Then
            MsgBox("No tiene foto")
        Else
            Dim bytes() As Byte
            bytes = dtabla.Rows(0).Item("pantallazo")

            Dim stream As New System.IO.MemoryStream(bytes)
            Me.PictureBox1pago.Image = System.Drawing.Image.FromStream(stream)
        End If

        ' Clearing the shared id means the next opening of this form starts without a leftover
        ' value.
        visor = ""
    End Sub
End Class
