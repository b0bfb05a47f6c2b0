' Handles the worker search and date-range inputs of the signatures form. The button refills the
' image grid. Typing in the search box queries TRABAJADOR for workers of the company in
' valoremprVF and binds them to a list box. The two date pickers keep the range ordered: each
' handler rebuilds both dates as yyyymmdd strings and moves the other picker when they cross.
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Partial Public Class verfirmasconimagen
    Inherits System.Windows.Forms.Form

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4VFCI.Click
        RellenaGridConImagenes()
    End Sub
    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2VFCI.TextChanged
        Dim consultasql As String
        Dim cnn As SqlConnection
        Me.TopMost = True
        ' Only text longer than three characters runs the query; shorter text leaves the list
        ' unchanged.
        If Len(TextBox2VFCI.Text) > 3 Then
            ListBox1VFCI.Visible = True
            cnn = New SqlConnection(CadenaConexionSYDANIA)
            Try
            cnn.Open()
            If cnn.State = ConnectionState.Open Then
                Me.Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                ' Exit Sub inside the Try still runs the Finally block, so the connection is
                ' closed and the cursor reset.
                Exit Sub
            End If
            ' The typed name is a parameter wrapped in wildcards, so any name containing it
            ' matches; rows with trestructura 'S', a null worker code or trbloqueado other than
            ' 'N' or null are excluded.
            consultasql = "SELECT TRNOMBRECOMPLETO, TRTRABAJADOR FROM TRABAJADOR WHERE (trestructura <> 'S' or trestructura is null) AND (trTRABAJADOR is NOT null)  AND 
                                      (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trnombrecompleto like N'%' + @nombre + N'%')
                                       and trempresa = @empresa ORDER BY TRNOMBRECOMPLETO"

            Dim com2 As New SqlCommand(consultasql, cnn)
            com2.Parameters.AddWithValue("@nombre", TextBox2VFCI.Text)
            com2.Parameters.AddWithValue("@empresa", Trim(valoremprVF))
            Dim dt2 As New DataTable
            Dim da2 As New SqlDataAdapter(com2)
            da2.Fill(dt2)
            With ListBox1VFCI
                ' Binding a new DataTable replaces earlier results, and ValueMember makes the
                ' worker code the SelectedValue.
                .DataSource = dt2
                .DisplayMember = "TRNOMBRECOMPLETO"
                .ValueMember = "TRTRABAJADOR"
                .Text = "Selecciona Trabajador"
            End With
            Finally
            cnn.Close()
            Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1VFCI.ValueChanged
        Dim diadesde As String
        ' Mid turns the date into a culture-formatted string; positions 1, 4 and 7 assume
        ' dd/MM/yyyy, so "05/03/2024 0:00:00" gives day "05", month "03", year "2024".
        diadesde = Mid(DateTimePicker1VFCI.Value, 1, 2)

        Dim diahasta As String
        diahasta = Mid(DateTimePicker2VFCI.Value, 1, 2)

        Dim mesdesde As String
        mesdesde = Mid(DateTimePicker1VFCI.Value, 4, 2)


        Dim meshasta As String
        meshasta = Mid(DateTimePicker2VFCI.Value, 4, 2)

        Dim anyodesde As String
        anyodesde = Mid(DateTimePicker1VFCI.Value, 7, 4)

        Dim anyohasta As String
        anyohasta = Mid(DateTimePicker2VFCI.Value, 7, 4)



        ' Year-month-day order lets a plain string comparison order dates, e.g. "20240305" >
        ' "20240301".
        FechaSalida2 = anyodesde & mesdesde & diadesde
        FechaSalida3 = anyohasta & meshasta & diahasta
        If FechaSalida2 > FechaSalida3 Then
            FechaSalida2 = diadesde & "/" & mesdesde & "/" & anyodesde
            ' Pulling the end date up to the start raises the second picker's handler, which then
            ' finds the range ordered.
            DateTimePicker2VFCI.Value = FechaSalida2
        End If
    End Sub
    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2VFCI.ValueChanged
        Dim diadesde As String
        diadesde = Mid(DateTimePicker1VFCI.Value, 1, 2)

        Dim diahasta As String
        diahasta = Mid(DateTimePicker2VFCI.Value, 1, 2)

        Dim mesdesde As String
        mesdesde = Mid(DateTimePicker1VFCI.Value, 4, 2)


        Dim meshasta As String
        meshasta = Mid(DateTimePicker2VFCI.Value, 4, 2)

        Dim anyodesde As String
        anyodesde = Mid(DateTimePicker1VFCI.Value, 7, 4)

        Dim anyohasta As String
        anyohasta = Mid(DateTimePicker2VFCI.Value, 7, 4)

        FechaSalida2B = anyodesde & mesdesde & diadesde
        FechaSalida3B = anyohasta & meshasta & diahasta


        ' If the end is moved before the start, the start is pulled back to the end date.
        If FechaSalida3B < FechaSalida2B Then
            FechaSalida3B = diahasta & "/" & meshasta & "/" & anyohasta

            DateTimePicker1VFCI.Value = FechaSalida3B
        End If
    End Sub
End Class
