' Runs a filtered search over the NOTASDPTO notes table and shows the results in DataGridView1.
' Button1_Click builds a WHERE clause from the form's controls: the discard-state boxes, an
' optional date range, text searches on the note and subject, and an OR group of departments. It
' then runs the query and formats the grid. The two date pickers' change handlers keep the start
' date no later than the end date. The CheckedChanged handlers make the three discard-state boxes
' act as one choice and hide the date controls when the date filter is off.
Imports System.Data.SqlClient
Public Class ControlNotasDPTO
    ''' <summary>
    ''' Set to 1 after the checkbox column is first inserted. The grid keeps that column across
    ''' later searches, so it must be inserted only once.
    ''' </summary>
    Dim primer = 0
    Dim dt8 As New DataTable
    ''' <summary>
    ''' Unbound checkbox column named "YA", placed at index 0. Because of it, every data column's
    ''' grid index is one higher than its position in the SELECT list.
    ''' </summary>
    Dim celda2 As New DataGridViewCheckBoxColumn
    Dim FechaSalida2 As String
    Dim FechaSalida3 As String
    Dim CadenaDpto As String
    ''' <summary>
    ''' Resets the shared Cadena1 string and appends each active filter to it. The first condition
    ''' starts with " where " and later ones with " and ".
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Cursor = Cursors.WaitCursor
        Cadena1 = ""
        celda2.Name = "YA"
        celda2.HeaderText = "DES"
        celda2.Width = 40
        ' These locals hide the same-named class fields, so the fields are not changed by this
        ' method.
        Dim FechaSalida2 As String
        Dim FechaSalida3 As String
        Dim FechaSalida1 As String
        Dim FechaSalida2p As String
        Dim FechaSalida3p As String
        Dim Dia As String 'Vbles para la fecha
        Dim Mes As String
        Dim Ano As String
        ' Cuts the picker values' string form by position, which assumes a dd/mm/yyyy layout: day
        ' from characters 1-2, month from 4-5 and year from 7-10.
        Dia = Mid(DateTimePicker1.Value, 1, 2)
        FechaSalida2p = Mid(DateTimePicker2.Value, 1, 2)
        Mes = Mid(DateTimePicker1.Value, 4, 2)
        FechaSalida3p = Mid(DateTimePicker2.Value, 4, 2)
        Ano = Mid(DateTimePicker1.Value, 7, 4)
        FechaSalida1 = Mid(DateTimePicker2.Value, 7, 4)
        FechaSalida2 = Dia & "/" & Mes & "/" & Ano
        FechaSalida3 = FechaSalida2p & "/" & FechaSalida3p & "/" & FechaSalida1
        Dim con4 As New SqlConnection(CadenaConexionPrivavia)
        Try
        con4.Open()
        ' Empties the rows of the previous result before the new table is bound.
        dt8 = DataGridView1.DataSource
        If dt8 IsNot Nothing Then
            dt8.Rows.Clear()
        End If

        ' CheckBox4 keeps only discarded notes ('S') and CheckBox6 only kept notes ('N'). The
        ' CheckedChanged handlers let at most one of them be ticked.
        If CheckBox4.Checked = True Then
            If Cadena1 = "" Then
                Cadena1 = " where descartada = 'S'"
            Else
                Cadena1 = Cadena1 & " and descartada = 'S'"
            End If
        End If
        If CheckBox6.Checked = True Then
            If Cadena1 = "" Then
                Cadena1 = " where descartada = 'N'"
            Else
                Cadena1 = Cadena1 & " and descartada = 'N'"
            End If
        End If
        ' "All" wipes whatever was built so far. At this point that can only be a discard-state
        ' condition, because the other filters are appended below.
        If CheckBox5.Checked = True Then
            Cadena1 = ""
        End If
        ' When CheckBox16 is ticked, no date condition is added and notes of any date are
        ' returned.
        If CheckBox16.Checked = True Then

        Else
            If Cadena1 = "" Then
                ' Both ends are inclusive; the end takes the whole day. The literals are written in day/month/year order.
                Cadena1 = "  where (FECHANOTA >= '" & FechaSalida2 & "' AND FECHANOTA < DATEADD(day, 1, '" & FechaSalida3 & "'))"
            Else
                Cadena1 = Cadena1 & " AND (FECHANOTA >= '" & FechaSalida2 & "' AND FECHANOTA < DATEADD(day, 1, '" & FechaSalida3 & "'))"
            End If
        End If

        ' The search text goes in as the @nota parameter and is wrapped in % wildcards on the
        ' server. The result is a contains-match anywhere in the note.
        If Not TextBox2.Text = "" Then
            If Cadena1 = "" Then
                Cadena1 = " where nota like '%' + @nota + '%'"
            Else
                Cadena1 = Cadena1 & " and nota like '%' + @nota + '%'"
            End If

        End If
        If Not TextBox4.Text = "" Then
            If Cadena1 = "" Then
                Cadena1 = " where asunto like '%' + @asunto + '%'"
            Else
                Cadena1 = Cadena1 & " and asunto like '%' + @asunto + '%'"
            End If

        End If
        ' Department conditions are collected separately with OR so that any ticked department
        ' matches. If none is ticked, the string stays empty and no department filter applies.
        CadenaDpto = ""
        If CheckBox11.Checked = True Then
            If CadenaDpto = "" Then
                CadenaDpto = " departamento = 'Administracion'"
            Else
                CadenaDpto = CadenaDpto & " or departamento = 'Administracion'"
            End If
        End If
        If CheckBox2.Checked = True Then
            If CadenaDpto = "" Then
                CadenaDpto = " departamento = 'Cocina'"
            Else
                CadenaDpto = CadenaDpto & " or departamento = 'Cocina'"
            End If
        End If
        If CheckBox14.Checked = True Then
            If CadenaDpto = "" Then
                CadenaDpto = " departamento = 'Contabilidad'"
            Else
                CadenaDpto = CadenaDpto & " or departamento = 'Contabilidad'"
            End If
        End If
        If CheckBox15.Checked = True Then
            If CadenaDpto = "" Then
                CadenaDpto = " departamento = 'Direccion'"
            Else
                CadenaDpto = CadenaDpto & " or departamento = 'Direccion'"
            End If
        End If
        If CheckBox18.Checked = True Then
            If CadenaDpto = "" Then
                CadenaDpto = " departamento = 'Educa'"
            Else
                CadenaDpto = CadenaDpto & " or departamento = 'Educa'"
            End If
        End If
        If CheckBox10.Checked = True Then
            If CadenaDpto = "" Then
                CadenaDpto = " departamento = 'Informatica'"
            Else
                CadenaDpto = CadenaDpto & " or departamento = 'Informatica'"
            End If
        End If
        If CheckBox9.Checked = True Then
            If CadenaDpto = "" Then
                CadenaDpto = " departamento = 'PisosAD'"
            Else
                CadenaDpto = CadenaDpto & " or departamento = 'PisosAD'"
            End If
        End If
        If CheckBox8.Checked = True Then
            If CadenaDpto = "" Then
                CadenaDpto = " departamento = 'PisosETT'"
            Else
                CadenaDpto = CadenaDpto & " or departamento = 'PisosETT'"
            End If
        End If
        If CheckBox7.Checked = True Then
            If CadenaDpto = "" Then
                CadenaDpto = " departamento = 'PisosNH'"
            Else
                CadenaDpto = CadenaDpto & " or departamento = 'PisosNH'"
            End If
        End If
        If CheckBox12.Checked = True Then
            If CadenaDpto = "" Then
                CadenaDpto = " departamento = 'PisosPP'"
            Else
                CadenaDpto = CadenaDpto & " or departamento = 'PisosPP'"
            End If
        End If
        If CheckBox13.Checked = True Then
            If CadenaDpto = "" Then
                CadenaDpto = " departamento = 'Recepcion'"
            Else
                CadenaDpto = CadenaDpto & " or departamento = 'Recepcion'"
            End If
        End If
        If CheckBox3.Checked = True Then
            If CadenaDpto = "" Then
                CadenaDpto = " departamento = 'Restauracion'"
            Else
                CadenaDpto = CadenaDpto & " or departamento = 'Restauracion'"
            End If
        End If
        If CheckBox1.Checked = True Then
            If CadenaDpto = "" Then
                CadenaDpto = " departamento = 'RRHH'"
            Else
                CadenaDpto = CadenaDpto & " or departamento = 'RRHH'"
            End If
        End If
        ' The OR group is put in parentheses so it binds as one condition. For example,
        ' "descartada = 'S' AND (departamento = 'Cocina' or departamento = 'RRHH')" keeps the
        ' discard filter on both departments.
        If CadenaDpto <> "" And Cadena1 = "" Then
            CadenaDpto = " where (" & CadenaDpto & ")"
        ElseIf CadenaDpto <> "" Then
            CadenaDpto = " AND (" & CadenaDpto & ")"
        End If

        Dia = Mid(DateTimePicker1.Value, 1, 2)
        FechaSalida2p = Mid(DateTimePicker2.Value, 1, 2)
        Mes = Mid(DateTimePicker1.Value, 4, 2)
        FechaSalida3p = Mid(DateTimePicker2.Value, 4, 2)
        Ano = Mid(DateTimePicker1.Value, 7, 4)
        FechaSalida1 = Mid(DateTimePicker2.Value, 7, 4)

        FechaSalida2 = Dia & "/" & Mes & "/" & Ano
        FechaSalida3 = FechaSalida2p & "/" & FechaSalida3p & "/" & FechaSalida1

        ' Style 105 turns the dates into dd-mm-yyyy text for display. The ORDER BY names the
        ' table's own FECHANOTA column, not the text alias, so rows still sort by real date,
        ' newest first.
        Dim comando4 As New SqlCommand("SELECT  CONVERT(VARCHAR(10), FECHANOTA, 105) as FECHANOTA ,CONVERT(VARCHAR(10), FECHAi, 105) as FECHAi,
        rtrim(asunto) as asunto,[NOTA],usuario,id,descartada,GUARDIA,departamento, resolucion FROM [NOTASDPTO] 
                                      " & Cadena1 & " " & CadenaDpto & " order by [NOTASDPTO].FECHANOTA desc", con4)
        comando4.Parameters.AddWithValue("@nota", TextBox2.Text)
        comando4.Parameters.AddWithValue("@asunto", TextBox4.Text)
        Dim da As New SqlDataAdapter(comando4)
        Dim dt6 As New DataTable
        da.Fill(dt6)
        ' Binds a new table on each search, which makes the grid regenerate its data columns.
        DataGridView1.DataSource = dt6
        DataGridView1.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        DataGridView1.AlternatingRowsDefaultCellStyle.BackColor = Color.White
        ' The checkbox column is added only on the first search. After that it stays at index 0
        ' and indexes 1-10 map to the ten selected columns.
        If primer = 0 Then
            DataGridView1.Columns.Insert(0, celda2)
            primer = 1
        End If
        DataGridView1.Columns(1).HeaderText = "Fecha"
        DataGridView1.Columns(1).Width = 80
        DataGridView1.Columns(2).HeaderText = "Fecha Acción"
        DataGridView1.Columns(2).Width = 80
        DataGridView1.Columns(3).HeaderText = "Asunto"
        DataGridView1.Columns(3).Width = 150
        DataGridView1.Columns(4).HeaderText = "Nota"
        DataGridView1.Columns(4).Width = 600
        DataGridView1.Columns(5).HeaderText = "Usuario"
        DataGridView1.Columns(5).Width = 75
        ' Index 6 is id and index 7 is descartada. Both are hidden, but descartada is still read
        ' by the loop below.
        DataGridView1.Columns(6).Visible = False
        DataGridView1.Columns(7).Visible = False
        DataGridView1.Columns(8).HeaderText = "G"
        DataGridView1.Columns(8).Width = 25
        DataGridView1.Columns(9).HeaderText = "DPTO"
        DataGridView1.Columns(9).Width = 90
        DataGridView1.Columns(10).HeaderText = "Resolución"
        DataGridView1.Columns(10).Width = 200
        con4.Close()
        ' Ticks the "YA" box on each row whose descartada value is "S", so discarded notes show as
        ' checked.
        For Each row As DataGridViewRow In DataGridView1.Rows
            If Convert.ToString(row.Cells("descartada").Value) = "S" Then
                Dim c = CType(row.Cells("YA"), DataGridViewCheckBoxCell)
                c.Value = True
            End If
        Next
        Finally
            con4.Dispose()
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the range valid when the start date moves past the end date, by pulling the end picker
    ''' forward to the new start.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        Dim Dia As String 'Vbles para la fecha
        Dim Mes As String
        Dim Ano As String
        Dim FechaSalida1 As String
        Dim FechaSalida2 As String
        Dim FechaSalida3 As String
        Dim FechaSalida2p As String
        Dim FechaSalida3p As String
        Dia = Mid(DateTimePicker1.Value, 1, 2)
        FechaSalida2p = Mid(DateTimePicker2.Value, 1, 2)
        Mes = Mid(DateTimePicker1.Value, 4, 2)
        FechaSalida3p = Mid(DateTimePicker2.Value, 4, 2)
        Ano = Mid(DateTimePicker1.Value, 7, 4)
        FechaSalida1 = Mid(DateTimePicker2.Value, 7, 4)
        ' Builds year-month-day strings. Because the digits compare left to right with the year
        ' first, an ordinary string comparison orders them by date.
        FechaSalida2 = Ano & Mes & Dia
        FechaSalida3 = FechaSalida1 & FechaSalida3p & FechaSalida2p
        If FechaSalida2 > FechaSalida3 Then
            FechaSalida2 = Dia & "/" & Mes & "/" & Ano
            ' Parses the rebuilt day/month/year text with the current culture. Setting
            ' DateTimePicker2 fires its own handler, which then finds the range valid and does
            ' nothing.
            DateTimePicker2.Value = CType(FechaSalida2, Date)
        End If
    End Sub

    ''' <summary>
    ''' The mirror rule for the end picker: if the end date moves before the start date, the start
    ''' picker is pulled back to match.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2.ValueChanged

        Dim FechaSalida2 As String
        Dim FechaSalida3 As String
        Dim FechaSalida1 As String
        Dim FechaSalida2p As String
        Dim FechaSalida3p As String
        Dim Dia As String 'Vbles para la fecha
        Dim Mes As String
        Dim Ano As String
        Dia = Mid(DateTimePicker1.Value, 1, 2)
        FechaSalida2p = Mid(DateTimePicker2.Value, 1, 2)
        Mes = Mid(DateTimePicker1.Value, 4, 2)
        FechaSalida3p = Mid(DateTimePicker2.Value, 4, 2)
        Ano = Mid(DateTimePicker1.Value, 7, 4)
        FechaSalida1 = Mid(DateTimePicker2.Value, 7, 4)
        FechaSalida2 = Ano & Mes & Dia
        FechaSalida3 = FechaSalida1 & FechaSalida3p & FechaSalida2p
        If FechaSalida3 < FechaSalida2 Then
            FechaSalida3 = FechaSalida2p & "/" & FechaSalida3p & "/" & FechaSalida1
            DateTimePicker1.Value = CType(FechaSalida3, Date)
        End If

    End Sub

    ''' <summary>
    ''' The three discard-state boxes behave like radio buttons. Ticking one clears the other two.
    ''' Unticking one leaves all three clear, which adds no discard condition, the same result as
    ''' "all".
    ''' </summary>
    Private Sub CheckBox6_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox6.CheckedChanged
        If CheckBox6.Checked = True Then
            CheckBox4.Checked = False
            CheckBox5.Checked = False
        End If
    End Sub

    Private Sub CheckBox4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox4.CheckedChanged
        If CheckBox4.Checked = True Then
            CheckBox6.Checked = False
            CheckBox5.Checked = False
        End If
    End Sub

    Private Sub CheckBox5_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox5.CheckedChanged
        If CheckBox5.Checked = True Then
            CheckBox4.Checked = False
            CheckBox6.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Hides the pickers and their labels while the date filter is off, matching the skipped date
    ''' condition in Button1_Click.
    ''' </summary>
    Private Sub CheckBox16_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox16.CheckedChanged
        If CheckBox16.Checked = True Then
            DateTimePicker1.Visible = False
            DateTimePicker2.Visible = False
            Label3.Visible = False
            Label1.Visible = False
        Else
            DateTimePicker1.Visible = True
            DateTimePicker2.Visible = True
            Label3.Visible = True
            Label1.Visible = True
        End If
    End Sub
End Class
