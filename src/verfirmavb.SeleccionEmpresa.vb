' Handles two events on the signature verification form. Choosing a company in the first combo box
' sets the shared fields valoremprVF, VarServicioOEtt and sometimes valorCentVF, and shows or
' fills the city combo box. Clicking a grid column header recolours the entry and exit status
' cells and, when the selected company code is not "1", fills the "dif" column. The header-click
' handler reads valoremprVF, so it depends on a company having been chosen first.
Partial Public Class verfirmavb
    Inherits System.Windows.Forms.Form

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1VERF.SelectedIndexChanged


        ' Items that match no case leave every field and control as it was.
        Select Case ComboBox1VERF.SelectedItem

            ' ETT and ALDETALLE leave valorCentVF unchanged here. Instead, they rebuild the city
            ' list and preselect Madrid.
            Case = "ETT"
                valoremprVF = "1"
                Label5.Visible = True
                ComboBox5VERF.Visible = True
                VarServicioOEtt = "T"
                ComboBox5VERF.Items.Clear()
                ComboBox5VERF.Items.Add("Madrid")
                ComboBox5VERF.Items.Add("Malaga")
                ComboBox5VERF.Items.Add("Sevilla")
                ComboBox5VERF.Items.Add("Bilbao")
                ComboBox5VERF.Items.Add("Barcelona")
                ComboBox5VERF.Items.Add("Valencia")
                ComboBox5VERF.Items.Add("Guadalajara")
                ComboBox5VERF.SelectedItem = "Madrid"
            ' OUTSOURCING and RIARYS have no city choice: the combo box is hidden and the centre
            ' code is fixed at "1".
            Case = "OUTSOURCING"
                valoremprVF = "3"
                Label5.Visible = False
                ComboBox5VERF.Visible = False
                VarServicioOEtt = "S"
                valorCentVF = "1"
            Case = "ALDETALLE"
                valoremprVF = "5"
                Label5.Visible = True
                ComboBox5VERF.Visible = True
                VarServicioOEtt = "S"
                ComboBox5VERF.Items.Clear()
                ComboBox5VERF.Items.Add("Madrid")
                ComboBox5VERF.Items.Add("Malaga")
                ComboBox5VERF.Items.Add("Sevilla")
                ComboBox5VERF.Items.Add("Valencia")
                ComboBox5VERF.SelectedItem = "Madrid"
            Case = "RIARYS"
                valoremprVF = "6"
                Label5.Visible = False
                ComboBox5VERF.Visible = False
                VarServicioOEtt = "S"
                valorCentVF = "1"
            ' HORECA hides the city box but still refills it with two cities, without selecting
            ' one. Its centre code is fixed at "8".
            Case = "HORECA"
                valoremprVF = "9"
                Label5.Visible = False
                ComboBox5VERF.Visible = False
                VarServicioOEtt = "S"
                valorCentVF = "8"
                ComboBox5VERF.Items.Clear()
                ComboBox5VERF.Items.Add("Barcelona")
                ComboBox5VERF.Items.Add("Bilbao")

        End Select

    End Sub

    Private Sub DataGridView1_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1VERF.ColumnHeaderMouseClick


        ' Each header click revisits every row, so the colours and differences are reapplied to
        ' all rows.
        For i = 0 To DataGridView1VERF.RowCount - 1
            ' A status of "Control realizado" is green and "Control gestionado" is dark orange.
            ' Any other value, including an empty one, is red.
            If Convert.ToString(DataGridView1VERF.Rows(i).Cells("okentrada").Value) = "Control realizado" Then
                DataGridView1VERF.Rows(i).Cells("OKENTRADA").Style.ForeColor = System.Drawing.Color.Green
            Else
                If Convert.ToString(DataGridView1VERF.Rows(i).Cells("OKENTRADA").Value) = "Control gestionado" Then
                    DataGridView1VERF.Rows(i).Cells("OKENTRADA").Style.ForeColor = System.Drawing.Color.DarkOrange
                Else
                    DataGridView1VERF.Rows(i).Cells("OKENTRADA").Style.ForeColor = System.Drawing.Color.Red
                End If
            End If
            If Convert.ToString(DataGridView1VERF.Rows(i).Cells("OKSALIDA").Value) = "Control realizado" Then
                DataGridView1VERF.Rows(i).Cells("OKSALIDA").Style.ForeColor = System.Drawing.Color.Green
            Else
                If Convert.ToString(DataGridView1VERF.Rows(i).Cells("OKSALIDA").Value) = "Control gestionado" Then
                    DataGridView1VERF.Rows(i).Cells("OKSALIDA").Style.ForeColor = System.Drawing.Color.DarkOrange
                Else
                    DataGridView1VERF.Rows(i).Cells("OKSALIDA").Style.ForeColor = System.Drawing.Color.Red
                End If
            End If
            ' The difference column is only computed when the company code is not "1", the ETT
            ' code set above.
            If valoremprVF <> "1" Then
                If Not DataGridView1VERF.Rows(i).Cells("diferencia").Value Is System.DBNull.Value Then
                    ' horas2 holds decimal hours, which are split into hours and minutes. For
                    ' example, 7.75 gives 7 hours and 45 minutes, or 07:45.
                    Dim valor As Decimal = DataGridView1VERF.Rows(i).Cells("horas2").Value
                    Dim hora = Convert.ToInt32(Math.Floor(valor))
                    Dim minutos = Convert.ToInt32((valor - hora) * 60)
                    Dim ts As TimeSpan = New TimeSpan(hora, minutos, 0)
                    Dim t1 As TimeSpan
                    Dim dif As TimeSpan
                    Dim res As String

                    ' The diferencia value is read as a date and only its time of day is used. For
                    ' example, 08:30 minus 07:45 stores 00:45; a smaller time gives a negative
                    ' span.
                    t1 = DataGridView1VERF.Rows(i).Cells("diferencia").Value.TimeOfDay
                    dif = t1 - ts
                    res = Mid(dif.ToString, 1, 5)
                    DataGridView1VERF.Rows(i).Cells("dif").Value = dif
                Else
                    ' A null diferencia stores the text "00:00" instead of a TimeSpan.
                    DataGridView1VERF.Rows(i).Cells("dif").Value = "00:00"
                End If
            End If

        Next

    End Sub

End Class
