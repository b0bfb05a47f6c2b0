' Lets the user edit one DETALLECURSOS row. On load, the form shows values already held in
' datolistcur1 to datolistcur11. Clicking PictureBox1VPETTl writes the grades, insurance,
' observation and DCENVCONV back to the row whose DCID is shown in Label13.
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Public Class ModificarCurso

    Private Sub ModificarCurso_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Label13 holds the DCID that the update uses as its key.
        Label13.Text = datolistcur1
        Label6.Text = datolistcur2
        Label7.Text = datolistcur3
        Label9.Text = datolistcur4
        Label11.Text = datolistcur5
        TextBox2VPETTl.Text = datolistcur6
        TextBox1VPETTl.Text = datolistcur7
        TextBox6VPETTl.Text = datolistcur8
        TextBox3VPETTl.Text = datolistcur9
        TextBox4VPETTl.Text = datolistcur10
        TextBox5VPETTl.Text = datolistcur11
    End Sub

    Private Sub PictureBox1VPETTl_Click(sender As Object, e As EventArgs) Handles PictureBox1VPETTl.Click
        ' Dots become commas before the implicit String-to-Decimal conversion, so "7.5" reads as
        ' 7,5 under a comma-decimal culture. Non-numeric text throws here, before any connection
        ' opens.
        Dim notaPrac As Decimal = Replace(TextBox2VPETTl.Text, ".", ",")
        Dim notaTeo As Decimal = Replace(TextBox1VPETTl.Text, ".", ",")
        Using cn As New SqlConnection(CadenaConexionPrivavia)
        cn.Open()
        If cn.State = ConnectionState.Open Then
            Dim comando As New SqlCommand(" update DETALLECURSOS
                                        set DCNOTAP = @param1, DCNOTAT = @param2
                                        ,DCSEGURO = @param3
                                        ,DCOBSERVACION = @param4,DCENVCONV = @param5
                                        where DCID = @param6", cn)
            Dim da As New SqlDataAdapter(comando)
            Dim dt As New DataTable()
            comando.Parameters.AddWithValue("@param1", notaPrac)
            comando.Parameters.AddWithValue("@param2", notaTeo)
            comando.Parameters.AddWithValue("@param3", Trim(TextBox3VPETTl.Text))
            comando.Parameters.AddWithValue("@param4", Trim(TextBox4VPETTl.Text))
            comando.Parameters.AddWithValue("@param5", Trim(TextBox5VPETTl.Text))
            comando.Parameters.AddWithValue("@param6", Trim(Label13.Text))
            ' Fill executes the UPDATE; dt stays empty because the statement returns no rows.
            da.Fill(dt)
            MsgBox("Modificaciones añadidas con éxito")
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            ' Leaving here keeps the form open.
            Exit Sub
        End If
        cn.Close()
        End Using
        Me.Close()
    End Sub
End Class
