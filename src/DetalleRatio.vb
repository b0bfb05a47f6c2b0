' Loads and saves a coordinator observation on the RESTAURACION row whose id is IDRatio2, then
' logs the change. When the form loads, it reads OBSERVARATIO2 into TextBoxcomcoor. When
' PictureBox1 is clicked, it validates the text, writes the observation together with IDEmpleado
' and a timestamp, adds an audit row to MODIFPETICIONES and closes the form. Each handler opens
' its own connection from CadenaConexionPrivavia, so IDRatio2 must be set before the form loads.
Imports System.Data.SqlClient
Public Class DetalleRatio
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        ' The trimmed text must be at least 50 characters long. With 49 characters, only the
        ' message is shown and nothing is written.
        If Len(TextBoxcomcoor.Text.Trim) < 50 Then
            MsgBox("La observación es insuficiente, Desarróllala mas.")
            Exit Sub
        End If
        Dim con As New SqlConnection(CadenaConexionPrivavia)
        Dim SqlQuery As String
        Dim SqlComman As SqlCommand
        Dim SqlDAdapter As SqlDataAdapter
        Dim dTable As DataTable
        Dim sqlquery1 As String
        Dim Sqlcomman1 As SqlCommand
        Dim SqlDAdapter1 As SqlDataAdapter
        Dim dtable1 As DataTable
        con.Open()
        If con.State = ConnectionState.Open Then
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical) : Exit Sub
        End If
        SqlQuery = "update RESTAURACION set OBSERVARATIO2 = @obs, USUARIOOB2 = @usuario, FECHAOB2 = @fecha where id = @id"
        SqlComman = New SqlCommand(SqlQuery, con)
        SqlComman.Parameters.AddWithValue("@obs", TextBoxcomcoor.Text.Trim)
        SqlComman.Parameters.AddWithValue("@usuario", IDEmpleado)
        ' The date is sent as a string built from Date.Now in the current culture's format.
        SqlComman.Parameters.AddWithValue("@fecha", CStr(Date.Now))
        ' Concatenating with "" passes IDRatio2 as a string parameter.
        SqlComman.Parameters.AddWithValue("@id", "" & IDRatio2)
        SqlDAdapter = New Data.SqlClient.SqlDataAdapter(SqlComman)
        dTable = New DataTable
        SqlComman.CommandTimeout = 100
        Try
            ' Fill runs the UPDATE, and the table stays empty. If it fails, the connection is
            ' closed, no audit row is written and the form stays open.
            SqlDAdapter.Fill(dTable)
        Catch ex As Exception
            MsgBox("No se ha podido guardar la observación" & vbLf & ex.Message, MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            con.Close()
            Exit Sub
        End Try
        ' ISNULL returns 0 when MODIFPETICIONES is empty, so the first audit id is 1. If the
        ' current maximum is 41, the new row gets 42.
        sqlquery1 = " SELECT ISNULL(MAX(IDMODIFICACION), 0) IDMODIFICACION FROM MODIFPETICIONES"
        Sqlcomman1 = New SqlCommand(sqlquery1, con)
        SqlDAdapter1 = New SqlDataAdapter(Sqlcomman1)
        dtable1 = New DataTable
        SqlDAdapter1.Fill(dtable1)
        Dim idmodificaciona As Integer
        ' The string value is converted implicitly to Integer.
        idmodificaciona = Convert.ToString(dtable1.Rows(0)("IDMODIFICACION"))
        idmodificaciona = idmodificaciona + 1
        Dim sqlcomman2 As SqlCommand
        Dim sqlquery2 As String
        Dim SqlDAdapter2 As SqlDataAdapter
        Dim dtable2 As DataTable
        sqlquery2 = "INSERT INTO MODIFPETICIONES (IDMODIFICACION, IDPETICION,USUARIO, FECHAMOD,MODIFICACION) 
                    VALUES(@idmod, @idpet, @usuario,
                    @fecha, @modif)"
        sqlcomman2 = New SqlCommand(sqlquery2, con)
        sqlcomman2.Parameters.AddWithValue("@idmod", CStr(idmodificaciona))
        sqlcomman2.Parameters.AddWithValue("@idpet", "" & IDRatio2)
        sqlcomman2.Parameters.AddWithValue("@usuario", "" & NOMBREACCESO)
        sqlcomman2.Parameters.AddWithValue("@fecha", CStr(Date.Now))
        ' The audit text stores a fixed prefix followed by the new observation.
        sqlcomman2.Parameters.AddWithValue("@modif", "Observacion coordinadora actualizada de ratios a " & TextBoxcomcoor.Text.Trim)
        SqlDAdapter2 = New SqlDataAdapter(sqlcomman2)
        dtable2 = New DataTable
        ' Runs the INSERT outside any Try, so errors here are not caught by this method.
        SqlDAdapter2.Fill(dtable2)
        con.Close()
        ' The form closes only after both the update and the audit insert have run.
        Close()
    End Sub

    Private Sub DetalleRatio_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim con As New SqlConnection(CadenaConexionPrivavia)
        Dim SqlQuery As String
        Dim SqlComman As SqlCommand
        Dim SqlDAdapter As SqlDataAdapter
        Dim dTable As DataTable
        con.Open()
        If con.State = ConnectionState.Open Then
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical) : Exit Sub
        End If
        SqlQuery = "select OBSERVARATIO2 from RESTAURACION  where id = @id"
        SqlComman = New SqlCommand(SqlQuery, con)
        SqlComman.Parameters.AddWithValue("@id", "" & IDRatio2)
        SqlDAdapter = New Data.SqlClient.SqlDataAdapter(SqlComman)
        dTable = New DataTable
        SqlComman.CommandTimeout = 100
        Try
            SqlDAdapter.Fill(dTable)
        Catch ex As Exception
            MsgBox("No se ha podido guardar la observación" & vbLf & ex.Message, MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            con.Close()
            Exit Sub
        End Try
        ' A NULL observation is shown as an empty text box.
        If dTable.Rows(0).Item("OBSERVARATIO2") IsNot DBNull.Value Then
            TextBoxcomcoor.Text = dTable.Rows(0).Item("OBSERVARATIO2")
        Else
            TextBoxcomcoor.Text = ""
        End If
        con.Close()
    End Sub
End Class
