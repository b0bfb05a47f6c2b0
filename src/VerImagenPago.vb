' Loads one payment image from the CURSOSPAGO table by the id held in visor and shows it in
' PictureBox1pago. The user can then save the shown picture as a JPEG in a chosen folder. The load
' handler reads visor and clears it afterwards, so visor must be set before each opening. Saving
' works from the picture already in the box, not from the database.
Imports System.Data.SqlClient
Imports System.IO


Public Class VerImagenPago
    Private Sub VerImagenPago_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim CS2 As New SqlClient.SqlConnection(CadenaConexionSYDANIA)
        CS2.Open()
        Dim comando As SqlCommand
        Dim adaptador As SqlDataAdapter
        Dim consulta2 As String
        consulta2 = "select TCUIMAGEN FROM [PRIVAVIA].[dbo].[CURSOSPAGO] where TCUID = @TCUID "
        comando = New SqlCommand(consulta2, CS2)
        ' visor is bound as the TCUID parameter of the query.
        comando.Parameters.AddWithValue("@TCUID", visor)
        adaptador = New SqlDataAdapter(comando)
        Dim data As New DataTable
        Dim nuevo As DataRow
        Try
            adaptador.Fill(data)
        Finally
            ' The connection is released in Finally whether or not Fill throws; the rows already
            ' copied into data stay usable after it closes.
            CS2.Dispose()
        End Try

        Dim lafoto
        lafoto = data.Rows(0)("TCUIMAGEN")
        ' A NULL TCUIMAGEN column comes back as DBNull, so the user gets a message instead of a
        ' picture.
        If IsDBNull(lafoto) Then
            MsgBox("No tiene foto")
        Else


            Dim datos() As Byte
            datos = data.Rows(0)("TCUIMAGEN")

            ' Image.FromStream detects the image format from the stored bytes themselves.
            Dim ms2 As New MemoryStream(datos)
            PictureBox1pago.Image = Image.FromStream(ms2)

        End If
        ' visor is reset to an empty string after every load, whether or not a picture was found.
        visor = ""
    End Sub

    Private Sub PictureBox2NPI_Click(sender As Object, e As EventArgs) Handles PictureBox2NPI.Click
        FolderBrowserDialog1.RootFolder = Environment.SpecialFolder.MyComputer
        FolderBrowserDialog1.ShowNewFolderButton = True
        ' Any result other than OK, such as Cancel, leaves without saving.
        If FolderBrowserDialog1.ShowDialog() <> DialogResult.OK Then Return
        Dim selectedFolder As String
        selectedFolder = FolderBrowserDialog1.SelectedPath
        ' Any exception ends in the failure message, including one from an empty picture box.
        Try
            'Variable de imagen, PictureBox
            PictureBox1pago.Image.Save(selectedFolder & "\Imagen del pago.jpg", System.Drawing.Imaging.ImageFormat.Jpeg)
            MsgBox("Imagen guardada con exito")
        Catch ex As Exception
            MsgBox("No se ha podido guardar la imagen")
        End Try
    End Sub
End Class
