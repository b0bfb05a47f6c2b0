' Load runs one parameterized query for the worker keyed by CodigoSYDANIA and Fichero. It fills
' five text boxes from the first row and passes each of the four image columns to PonFoto. Both
' early exits put the default cursor back before leaving. PonFoto shows SINFOTO for a null column
' and otherwise decodes the stored bytes into an image.
Imports System.Data.SqlClient

''' <summary>
''' Shows the worker double-clicked in INFORMACION (CodigoSYDANIA in the company of the search,
''' Fichero) with the four images kept in trabajador: photo, both sides of the ID and the
''' social-security card.
''' </summary>
Public Class DatosTrabajadorConFotos

    Private Sub DatosTrabajadorConFotos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Cursor = Cursors.WaitCursor
        Dim ConexionSYDANIA As New SqlConnection(CadenaConexionSYDANIA)
        Dim cmd As New SqlCommand("select trnombrecompleto, trnif, trnumss, trtelefmovil, tremail, trFoto, trdni, trdni2, trfotoSS from trabajador where trtrabajador = @trabajador and trempresa = @empresa", ConexionSYDANIA)
        ' Prefixing "" makes both parameters strings even when the shared values are Nothing.
        cmd.Parameters.AddWithValue("@trabajador", "" & CodigoSYDANIA)
        cmd.Parameters.AddWithValue("@empresa", "" & Fichero)
        Dim da As New SqlDataAdapter(cmd)
        Dim dt As New DataTable
        Try
            da.Fill(dt)
        Catch ex As Exception
            MsgBox("No se ha podido obtener los datos del trabajador", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' With no match the form stays open with its boxes and pictures unfilled.
        If dt.Rows.Count = 0 Then
            MsgBox("No se ha encontrado el trabajador", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Only the first row is read, and Convert.ToString turns null columns into empty text.
        TextBox1.Text = Convert.ToString(dt.Rows(0)("trnombrecompleto"))
        TextBox2.Text = Convert.ToString(dt.Rows(0)("trnif"))
        TextBox3.Text = Convert.ToString(dt.Rows(0)("trnumss"))
        TextBox4.Text = Convert.ToString(dt.Rows(0)("trtelefmovil"))
        TextBox5.Text = Convert.ToString(dt.Rows(0)("tremail"))
        ' This shows the code that was searched for, not a column of the row.
        TextBox6.Text = CodigoSYDANIA

        PonFoto(PictureBox1, dt.Rows(0)("trFoto"))
        PonFoto(PictureBox2, dt.Rows(0)("trdni"))
        PonFoto(PictureBox3, dt.Rows(0)("trdni2"))
        PonFoto(PictureBox4, dt.Rows(0)("trfotoSS"))
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub PonFoto(Caja As PictureBox, Valor As Object)
        If IsDBNull(Valor) Then
            Caja.Image = My.Resources.SINFOTO
        Else
            ' A non-null value has to be a byte array in an image format that Image.FromStream can
            ' read.
            Dim data1 As Byte() = DirectCast(Valor, Byte())
            Caja.Image = Image.FromStream(New System.IO.MemoryStream(data1))
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

End Class
