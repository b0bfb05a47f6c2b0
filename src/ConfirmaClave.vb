' Confirms a pedal deletion with a password, then logs the change and clears the row's state in
' the database. Button1 compares the typed text with the trimmed stored password and asks a Yes/No
' question. On Yes, it opens one connection, reads the highest modification id, and inserts a log
' row with the next id marked 'ELIMINAR PEDAL'. It then sets estado to null on the restauracion
' row whose id is ResID. The form closes after either answer, or through Button2.
Imports System.Data.SqlClient

Public Class ConfirmaClave
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Only the stored value is trimmed, so spaces typed around the password make it fail. A
        ' wrong password leaves the form open for another try.
        If Trim(valorpass) <> TextBox1.Text Then
            MsgBox("Contraseña incorrecta", vbCritical)
            Exit Sub
        End If
        Dim pregunta As Object
        pregunta = "Estas seguro de eliminar totalmente el pedal nº " & IDPEDAL & " de " & ResTrabajador & ""

        Dim answer As MsgBoxResult


        answer = MsgBox(pregunta, MsgBoxStyle.YesNo)

        If answer = MsgBoxResult.Yes Then
            Cursor = Cursors.WaitCursor
            Try
            Using conPRIVAVIA As New SqlClient.SqlConnection(CadenaConexionPrivavia)
            conPRIVAVIA.Open()
            'busco el siguiente id del pedido
            Dim comando3 = New SqlClient.SqlCommand(" SELECT MAX(IDMODIFICACION) IDMODIFICACION FROM MODIFPETICIONES", conPRIVAVIA)
            Dim DataAdapterMODIF As New SqlDataAdapter(comando3)
            Dim DatosMODIF As New DataTable
            DataAdapterMODIF.Fill(DatosMODIF)
            Dim IDMODIFICACION As Integer
            ' An empty table gives a NULL maximum, read as 0, so the first id is 1. A maximum of
            ' 41 gives 42.
            IDMODIFICACION = If(IsDBNull(DatosMODIF.Rows(0)("IDMODIFICACION")), "0", Convert.ToString(DatosMODIF.Rows(0)("IDMODIFICACION")))
            IDMODIFICACION = IDMODIFICACION + 1

            Dim comandoMODIF = New SqlClient.SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, IDPETICION,USUARIO, FECHAMOD, modificacion) 
                VALUES(@IDMODIFICACION, @IDPETICION, @USUARIO, @FECHAMOD, 'ELIMINAR PEDAL')", conPRIVAVIA)
            comandoMODIF.Parameters.AddWithValue("@IDMODIFICACION", CStr(IDMODIFICACION))
            comandoMODIF.Parameters.AddWithValue("@IDPETICION", If(ResID, ""))
            comandoMODIF.Parameters.AddWithValue("@USUARIO", If(NOMBREACCESO, ""))
            comandoMODIF.Parameters.AddWithValue("@FECHAMOD", CStr(Date.Now))
            Dim DataAdapterMODIF2 As New SqlDataAdapter(comandoMODIF)
            Dim DatosMODIF2 As New DataTable
            ' Fill only serves to execute the INSERT; no rows come back.
            DataAdapterMODIF2.Fill(DatosMODIF2)

            Dim comando = New SqlClient.SqlCommand("update restauracion
                                    set estado = null
                                    from restauracion
                                    where id = @ID", conPRIVAVIA)
            comando.Parameters.AddWithValue("@ID", If(ResID, ""))
            Dim dataAdapter = New SqlClient.SqlDataAdapter(comando)
            Dim Datos = New DataTable
            dataAdapter.Fill(Datos)

            conPRIVAVIA.Close()
            End Using

            MsgBox("Pedal eliminado correctamente", vbInformation)
            Finally
                Cursor = Cursors.Default
            End Try
        End If
        ' This is reached on both Yes and No, so the form closes either way.
        Cursor = Cursors.Default
        Me.Close()
    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()

    End Sub

    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1.KeyPress
        ' Enter is swallowed and only moves focus to Button1; it does not click it.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            Me.ActiveControl = Button1
        End If
    End Sub
End Class
