' Searches the request modification log and shows the matches in a grid, limited by two date
' pickers. The button handler builds a WHERE clause from whichever filters are set: date range,
' request number, text inside the modification, and user. It then binds the result to
' DataGridView1. The two ValueChanged handlers keep the range ordered by moving the other picker
' onto the changed picker's date whenever the start would fall after the end.
Imports System.Data.SqlClient

Public Class ControlModificaciones
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim fecha1 As String = ""
        ' Mid keeps the first ten characters of the date's string form, the day/month/year part,
        ' which is passed as a string parameter.
        fecha1 = Mid(DateTimePicker1.Value, 1, 10)
        Dim fecha2 As String = ""
        fecha2 = Mid(DateTimePicker2.Value, 1, 10)
        ' Collects the whole WHERE condition text, not only the date range.
        Dim ignorarfecham
        ' At least one text filter is required, so the WHERE clause is never empty even when the
        ' date range is ignored.
        If Trim(TextBoxPet.Text) = "" And Trim(TextBoxOberva.Text) = "" And Trim(TextBoxusu.Text) = "" Then
            MsgBox("Falta el nº de petición o el texto en la obervación")
            Exit Sub
        End If
        If CheckBoxIFM.Checked Then
            ignorarfecham = ""
        Else
            ignorarfecham = " (FECHAMOD >= @fecha1 and FECHAMOD <= @fecha2)"
        End If
        ' A filter is prefixed with and only if the clause already holds a condition; for example,
        ' with dates ignored and only the user filled, the clause is just usuario = @usuario.
        If Trim(TextBoxPet.Text) <> "" Then
            If ignorarfecham = "" Then
                ignorarfecham = " idpeticion = @idpeticion"
            Else
                ignorarfecham = ignorarfecham & " and idpeticion = @idpeticion"
            End If
        End If
        If Trim(TextBoxOberva.Text) <> "" Then
            If ignorarfecham = "" Then
                ignorarfecham = " MODIFICACION like '%' + @modificacion + '%'"
            Else
                ignorarfecham = ignorarfecham & " and MODIFICACION like '%' + @modificacion + '%'"
            End If
        End If
        If Trim(TextBoxusu.Text) <> "" Then
            If ignorarfecham = "" Then
                ignorarfecham = " usuario = @usuario"
            Else
                ignorarfecham = ignorarfecham & " and usuario = @usuario"
            End If
        End If

        Using conexion As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)

        conexion.Open()
        Dim comando As New SqlCommand("SELECT IDPETICION,[FECHAMOD],[MODIFICACION],[USUARIO]
            FROM [PRIVAVIA].[dbo].[MODIFPETICIONES]
            where   " & ignorarfecham & "", conexion)
        ' All five parameters are added whichever conditions were built, and the clause simply
        ' leaves unreferenced ones unused.
        comando.Parameters.AddWithValue("@fecha1", fecha1)
        comando.Parameters.AddWithValue("@fecha2", fecha2)
        comando.Parameters.AddWithValue("@idpeticion", TextBoxPet.Text)
        comando.Parameters.AddWithValue("@modificacion", Trim(TextBoxOberva.Text))
        comando.Parameters.AddWithValue("@usuario", TextBoxusu.Text)

        Dim dt As New DataTable
        Dim da As New SqlDataAdapter(comando)
        da.Fill(dt)
        DataGridView1.DataSource = dt

        ' Columns are addressed by position, so they follow the SELECT order.
        DataGridView1.Columns(0).HeaderText = "Petición"
        DataGridView1.Columns(0).Width = 60
        DataGridView1.Columns(1).HeaderText = "Fecha"
        DataGridView1.Columns(1).Width = 100
        DataGridView1.Columns(2).HeaderText = "Modificación"
        DataGridView1.Columns(2).Width = 500
        DataGridView1.Columns(3).HeaderText = "Usuario"
        DataGridView1.Columns(3).Width = 100
        conexion.Close()
        End Using

    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        Dim dia1 As String = ""
        dia1 = Mid(DateTimePicker1.Value, 1, 2)

        Dim dia2 As String = ""
        dia2 = Mid(DateTimePicker2.Value, 1, 2)

        Dim mes1 As String = ""
        mes1 = Mid(DateTimePicker1.Value, 4, 2)

        Dim mes2 As String = ""
        mes2 = Mid(DateTimePicker2.Value, 4, 2)

        Dim ano1 As String = ""
        ano1 = Mid(DateTimePicker1.Value, 7, 4)

        Dim ano2 As String = ""
        ano2 = Mid(DateTimePicker2.Value, 7, 4)

        ' Year, month and day are joined in that order so string comparison follows calendar
        ' order.
        Dim fecha1 As String = ano1 + mes1 + dia1

        Dim fecha2 As String = ano2 + mes2 + dia2

        If fecha1 > fecha2 Then
            fecha1 = dia1 & "/" & mes1 & "/" & ano1
            ' Setting the end picker raises its ValueChanged, which then finds the dates equal and
            ' changes nothing.
            DateTimePicker2.Value = CDate(fecha1)
        End If
    End Sub

    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2.ValueChanged
        Dim dia1 As String = ""
        dia1 = Mid(DateTimePicker1.Value, 1, 2)

        Dim dia2 As String = ""
        dia2 = Mid(DateTimePicker2.Value, 1, 2)

        Dim mes1 As String = ""
        mes1 = Mid(DateTimePicker1.Value, 4, 2)

        Dim mes2 As String = ""
        mes2 = Mid(DateTimePicker2.Value, 4, 2)

        Dim ano1 As String = ""
        ano1 = Mid(DateTimePicker1.Value, 7, 4)

        Dim ano2 As String = ""
        ano2 = Mid(DateTimePicker2.Value, 7, 4)

        Dim fecha1 As String = ano1 + mes1 + dia1

        Dim fecha2 As String = ano2 + mes2 + dia2

        ' An end date before the start pulls the start picker back onto the end date.
        If fecha2 < fecha1 Then
            fecha2 = dia2 & "/" & mes2 & "/" & ano2
            DateTimePicker1.Value = CDate(fecha2)
        End If
    End Sub
End Class
