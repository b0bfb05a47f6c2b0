Public Class VerImagenInci
    Private Sub VerImagenInci_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim conBtti3 As SqlClient.SqlConnection
        ' This screen connects through CadenaConexionSYDANIA, while the query names the PRIVAVIA
        ' database directly.
        conBtti3 = New SqlClient.SqlConnection(CadenaConexionSYDANIA)
        conBtti3.Open()
        Dim cmdSELECCANT3 As SqlClient.SqlCommand
        Dim AdaptadorPREVISObt3 As SqlClient.SqlDataAdapter
        Dim sSQLobtpre3 As String = "select pantallazo FROM [PRIVAVIA].[dbo].[NOTASDPTO] where id = @id "
        cmdSELECCANT3 = New System.Data.SqlClient.SqlCommand(sSQLobtpre3, conBtti3)
        cmdSELECCANT3.Parameters.AddWithValue("@id", visor)
        AdaptadorPREVISObt3 = New SqlClient.SqlDataAdapter(cmdSELECCANT3)
        Dim datPREVISObt3 As New DataTable
        AdaptadorPREVISObt3.Fill(datPREVISObt3)
        conBtti3.Close()
        Dim lafoto = datPREVISObt3.Rows(0).Item("pantallazo")
        ' A NULL pantallazo shows a notice instead of an image; the form still opens, empty.
        If IsDBNull(lafoto) Then
            MsgBox("No tiene foto")
        Else
            Dim bytes() As Byte
            bytes = datPREVISObt3.Rows(0).Item("pantallazo")

            Dim stream As New System.IO.MemoryStream(bytes)
            ' Set as Image rather than BackgroundImage so the box's StretchImage mode sizes it.
            Me.PictureBox1pago.Image = System.Drawing.Image.FromStream(stream)
        End If

        ' visor is cleared after each load, so callers must set it again before opening this
        ' screen.
        visor = ""
    End Sub
End Class
