' Loads and saves the observation text for one RESTAURACION row, the one picked by the shared
' IDRatio value. On load, the stored OBSERVARATIO1 is read into the text box. Clicking the picture
' box first checks the text length. It then writes the observation with IDEmpleado and the current
' time, and adds a numbered audit row to MODIFPETICIONES. Finally it closes the PresenciasPisos
' form and this one. Each handler opens its own connection from CadenaConexionPrivavia.
Imports System.Data.SqlClient

Public Class DetalleRatio2
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click


        ' The trimmed text needs at least 50 characters. For example, 49 characters only shows the
        ' message and nothing is written.
        If Len(TextBoxcomcoor.Text.Trim) < 50 Then

            MsgBox("La observación es insuficiente, Desarróllala mas.")
        Else

            Dim conexion As New SqlConnection(CadenaConexionPrivavia)


            conexion.Open()
            If conexion.State = ConnectionState.Open Then

            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Exit Sub
            End If


            Dim sql = "update RESTAURACION set OBSERVARATIO1 = @observacion, USUARIOOB1 = @usuario, FECHAOB1 = @fecha
        where id = @id"

            Dim cmd As SqlCommand = New SqlCommand(sql, conexion)
            cmd.Parameters.AddWithValue("@observacion", TextBoxcomcoor.Text.Trim)
            cmd.Parameters.AddWithValue("@usuario", IDEmpleado)
            ' The timestamp is sent as text produced by CStr, so its format follows the current
            ' culture.
            cmd.Parameters.AddWithValue("@fecha", CStr(DateTime.Now))
            cmd.Parameters.AddWithValue("@id", IDRatio & "")
            ' The adapter's Fill is what runs the UPDATE here. It returns no rows, so TABLA stays
            ' empty.
            Dim DT As SqlDataAdapter = New SqlDataAdapter(cmd)
            Dim TABLA As DataTable = New DataTable
            cmd.CommandTimeout = 100

            Try
                DT.Fill(TABLA)

            Catch ex As Exception
                MsgBox("No se ha podido guardar la observación" + vbLf + ex.Message, MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                conexion.Close()
                Exit Sub
            End Try

            ' ISNULL turns an empty MODIFPETICIONES into 0, so the first audit row gets id 1. If
            ' the maximum is 41, the next row gets 42.
            Dim consulta As New SqlCommand(" SELECT ISNULL(MAX(IDMODIFICACION), 0) IDMODIFICACION FROM MODIFPETICIONES", conexion)
            Dim DT12 As SqlDataAdapter = New SqlDataAdapter(consulta)
            Dim TABLA12 As DataTable = New DataTable
            DT12.Fill(TABLA12)

            Dim cont As Integer = Convert.ToString(TABLA12.Rows(0).Item("IDMODIFICACION"))
            cont = cont + 1
            Dim com9 As SqlCommand = New SqlCommand("INSERT INTO MODIFPETICIONES (IDMODIFICACION, IDPETICION,USUARIO, FECHAMOD,MODIFICACION) 
                    VALUES('" & cont & "',@idpeticion,@usuario,
                    @fecha,@modificacion)", conexion)
            com9.Parameters.AddWithValue("@idpeticion", IDRatio & "")
            ' The audit row records NOMBREACCESO, while the update above stored IDEmpleado.
            com9.Parameters.AddWithValue("@usuario", NOMBREACCESO & "")
            com9.Parameters.AddWithValue("@fecha", CStr(DateTime.Now))
            com9.Parameters.AddWithValue("@modificacion", "Observacion responsable actualizada de ratios a " & TextBoxcomcoor.Text.Trim)
            Dim DTcom9 As SqlDataAdapter = New SqlDataAdapter(com9)
            Dim TABLAcom9 As DataTable = New DataTable
            DTcom9.Fill(TABLAcom9)




            conexion.Close()

            ' PresenciasPisos is disposed before this form closes itself.
            PresenciasPisos.Dispose()
            PresenciasPisos.Close()
            Close()


        End If

    End Sub

    Private Sub DetalleRatio2_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim conexion As New SqlConnection(CadenaConexionPrivavia)

        conexion.Open()
        If conexion.State = ConnectionState.Open Then

        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If

        Dim sql = "select OBSERVARATIO1 from RESTAURACION  where id = @id"

        'Esta consulta se utiliza para que me seleccione los valores de la tabla donde el id coincida con el introducido
        Dim cmd As SqlCommand = New SqlCommand(sql, conexion)
        ' The id is passed as text because of the & "" concatenation.
        cmd.Parameters.AddWithValue("@id", IDRatio & "")
        Dim DT As SqlDataAdapter = New SqlDataAdapter(cmd)
        Dim TABLA As DataTable = New DataTable
        cmd.CommandTimeout = 100

        Try
            DT.Fill(TABLA)

        Catch ex As Exception
            MsgBox("No se ha podido guardar la observación" + vbLf + ex.Message, MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            conexion.Close()
            Exit Sub
        End Try
        ' Only the first returned row is read. A NULL observation leaves the box empty, so the
        ' save check sees a length of 0.
        If TABLA.Rows(0).Item("OBSERVARATIO1") Is DBNull.Value = False Then

            TextBoxcomcoor.Text = TABLA.Rows(0).Item("OBSERVARATIO1")
        Else
            TextBoxcomcoor.Text = ""
        End If


        conexion.Close()
    End Sub

End Class
