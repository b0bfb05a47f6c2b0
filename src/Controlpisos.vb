' Lists department notes for a date range in a grid, with optional filters on discarded status,
' note text, subject and department. The search button builds a WHERE clause from the check boxes
' and text boxes, runs one query on NOTASDPTO, binds the result, relabels the columns and ticks a
' leading check column for discarded notes. The two date pickers keep each other ordered so the
' start never passes the end. Three check boxes act as one choice between discarded, kept and all
' notes.
Imports System.Data.SqlClient
Imports System.Drawing.Printing


Public Class Controlpisos

    ''' <summary>
    ''' Stays 0 until the check column has been inserted, so the column is added on the first search
    ''' only.
    ''' </summary>
    Dim primer = 0
    Private dt8 As New DataTable
    ''' <summary>
    ''' Unbound check column kept at grid index 0; the same instance is reused on every search, and
    ''' its name "YA" is what the tick loop at the end looks up.
    ''' </summary>
    Dim celda2 As New DataGridViewCheckBoxColumn
    Dim FechaSalida2 As String
    Dim FechaSalida3 As String
    Dim CadenaDpto As String
    ''' <summary>
    ''' Runs the search: builds the filter strings, queries, binds and formats the grid, then ticks
    ''' discarded rows after the connection is closed.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Cursor = Cursors.WaitCursor

        Cadena1 = ""

        celda2.Name = "YA"

        celda2.HeaderText = "DES"
        celda2.Width = 40

        Dim IdentexbMaterial As Integer

        Dim cn As New SqlConnection(CadenaConexionPrivavia)
        cn.Open()
        Try

        ' Empties the table currently bound to the grid before the new result replaces it; on the
        ' first search nothing is bound and the clear is skipped.
        dt8 = DataGridView1.DataSource
        If dt8 IsNot Nothing Then
            dt8.Rows.Clear()
        End If

        If CheckBox4.Checked Then
            If Cadena1 = "" Then
                Cadena1 = " AND descartada = 'S'"
            Else
                Cadena1 = Cadena1 & " and descartada = 'S'"
            End If

        End If
        If CheckBox6.Checked Then
            If Cadena1 = "" Then
                Cadena1 = " AND descartada = 'N'"
            Else
                Cadena1 = Cadena1 & " and descartada = 'N'"
            End If

        End If

        ' The "all" box overrides the other two by wiping any discarded filter built so far, but
        ' the text filters appended below still apply.
        If CheckBox5.Checked Then
            Cadena1 = ""
        End If


        ' Text filters use LIKE parameters; the % signs added when the parameters are set make
        ' them match anywhere in the field.
        If TextBox2.Text <> "" Then
            If Cadena1 = "" Then
                Cadena1 = " and nota like @nota"
            Else
                Cadena1 = Cadena1 & " and nota like @nota"
            End If

        End If

        If TextBox4.Text <> "" Then
            If Cadena1 = "" Then
                Cadena1 = " and asunto like @asunto"
            Else
                Cadena1 = Cadena1 & " and asunto like @asunto"
            End If

        End If


        ' Checked departments are joined with OR and wrapped in one AND group, e.g. CheckBox9 and
        ' CheckBox7 give " AND ( departamento = 'PisosAD' or departamento = 'PisosNH')"; with none
        ' checked no department filter is applied.
        CadenaDpto = ""
        If CheckBox9.Checked Then
            If CadenaDpto = "" Then
                CadenaDpto = " departamento = 'PisosAD'"
            Else
                CadenaDpto = CadenaDpto & " or departamento = 'PisosAD'"
            End If
        End If
        If CheckBox8.Checked Then
            If CadenaDpto = "" Then
                CadenaDpto = " departamento = 'PisosETT'"
            Else
                CadenaDpto = CadenaDpto & " or departamento = 'PisosETT'"
            End If
        End If
        If CheckBox7.Checked Then
            If CadenaDpto = "" Then
                CadenaDpto = " departamento = 'PisosNH'"
            Else
                CadenaDpto = CadenaDpto & " or departamento = 'PisosNH'"
            End If
        End If
        If CheckBox12.Checked Then
            If CadenaDpto = "" Then
                CadenaDpto = " departamento = 'PisosPP'"
            Else
                CadenaDpto = CadenaDpto & " or departamento = 'PisosPP'"
            End If
        End If
        If CadenaDpto <> "" Then
            CadenaDpto = " AND (" & CadenaDpto & ")"
        End If

        Dim fechadiadesde As String
        Dim fechadiahasta As String
        Dim fechamesdesde As String
        Dim fechameshasta As String
        Dim fechaanodesde As String
        Dim fechaanohasta As String



        ' Takes characters 1-2, 4-5 and 7-10 of each picker value's string form, which assumes a
        ' day/month/year layout with two-digit day and month.
        fechadiadesde = Mid(DateTimePicker1.Value, 1, 2)
        fechadiahasta = Mid(DateTimePicker2.Value, 1, 2)

        fechamesdesde = Mid(DateTimePicker1.Value, 4, 2)
        fechameshasta = Mid(DateTimePicker2.Value, 4, 2)

        fechaanodesde = Mid(DateTimePicker1.Value, 7, 4)
        fechaanohasta = Mid(DateTimePicker2.Value, 7, 4)

        FechaSalida2 = fechadiadesde & "/" & fechamesdesde & "/" & fechaanodesde
        FechaSalida3 = fechadiahasta & "/" & fechameshasta & "/" & fechaanohasta


        ' Both date bounds are inclusive, and the two dates are returned as dd-mm-yyyy text (style
        ' 105) while ordering still uses the raw fechanota column.
        Dim sqlnotas As SqlCommand = New SqlCommand("SELECT  CONVERT(VARCHAR(10), FECHANOTA, 105) as FECHANOTA ,CONVERT(VARCHAR(10), FECHAi, 105) as FECHAi,asunto,[NOTA],usuario,id,descartada,GUARDIA,departamento FROM [NOTASDPTO] 
                                      where (FECHANOTA >= '" & FechaSalida2 & "' AND 
                                        FECHANOTA <= '" & FechaSalida3 & "') " & Cadena1 & " " & CadenaDpto & " order by [NOTASDPTO].fechanota", cn)
        If TextBox2.Text <> "" Then
            sqlnotas.Parameters.AddWithValue("@nota", "%" & TextBox2.Text & "%")
        End If
        If TextBox4.Text <> "" Then
            sqlnotas.Parameters.AddWithValue("@asunto", "%" & TextBox4.Text & "%")
        End If
        Dim Adaptadornotas As New SqlDataAdapter(sqlnotas)
        Dim dtnotas As New DataTable

        Adaptadornotas.Fill(dtnotas)

        DataGridView1.DataSource = dtnotas
        DataGridView1.DefaultCellStyle.WrapMode = DataGridViewTriState.True

        DataGridView1.AlternatingRowsDefaultCellStyle.BackColor = Color.White

        ' Inserting the column again on later searches would add a second copy of the same column
        ' object, so the flag guards it.
        If primer = 0 Then
            DataGridView1.Columns.Insert(0, celda2)
            primer = 1
        End If


        ' With the check column at 0, indexes 1 to 9 follow the SELECT order; changing the query's
        ' column list shifts every label below.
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

        ' Hides id and descartada; descartada is still read by name in the tick loop.
        DataGridView1.Columns(6).Visible = False

        DataGridView1.Columns(7).Visible = False

        DataGridView1.Columns(8).HeaderText = "G"
        DataGridView1.Columns(8).Width = 25

        DataGridView1.Columns(9).HeaderText = "DPTO"
        DataGridView1.Columns(9).Width = 90


        Finally
            cn.Close()
        End Try


        For Each DatoCampo As DataGridViewRow In DataGridView1.Rows
            If Convert.ToString(DatoCampo.Cells("descartada").Value) = "S" Then
                Dim cbcell As DataGridViewCheckBoxCell = CType(DatoCampo.Cells("YA"), DataGridViewCheckBoxCell)
                cbcell.Value = True
            End If
        Next
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Keeps the start not after the end: the dates are rebuilt as year-month-day strings so text
    ''' comparison follows calendar order.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged

        Dim fechadiadesde As String
        Dim fechadiahasta As String
        Dim fechamesdesde As String
        Dim fechameshasta As String
        Dim fechaanodesde As String
        Dim fechaanohasta As String


        fechadiadesde = Mid(DateTimePicker1.Value, 1, 2)
        fechadiahasta = Mid(DateTimePicker2.Value, 1, 2)

        fechamesdesde = Mid(DateTimePicker1.Value, 4, 2)
        fechameshasta = Mid(DateTimePicker2.Value, 4, 2)

        fechaanodesde = Mid(DateTimePicker1.Value, 7, 4)
        fechaanohasta = Mid(DateTimePicker2.Value, 7, 4)

        Dim fechadesde As String
        Dim fechahasta As String
        fechadesde = fechaanodesde & fechamesdesde & fechadiadesde
        fechahasta = fechaanohasta & fechameshasta & fechadiahasta
        ' Example: same year and month, day 15 against day 10 gives keys ending 0315 and 0310, so
        ' the end picker is moved up to the start date.
        If fechadesde > fechahasta Then
            fechadesde = fechadiadesde & "/" & fechamesdesde & "/" & fechaanodesde
            DateTimePicker2.Value = fechadesde
        End If

    End Sub

    ''' <summary>
    ''' Mirror of the start handler; setting a picker here raises the other handler, which then
    ''' finds the dates equal and changes nothing.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2.ValueChanged

        Dim fechadiadesde As String
        Dim fechadiahasta As String
        Dim fechamesdesde As String
        Dim fechameshasta As String
        Dim fechaanodesde As String
        Dim fechaanohasta As String

        fechadiadesde = Mid(DateTimePicker1.Value, 1, 2)
        fechadiahasta = Mid(DateTimePicker2.Value, 1, 2)

        fechamesdesde = Mid(DateTimePicker1.Value, 4, 2)
        fechameshasta = Mid(DateTimePicker2.Value, 4, 2)

        fechaanodesde = Mid(DateTimePicker1.Value, 7, 4)
        fechaanohasta = Mid(DateTimePicker2.Value, 7, 4)

        Dim fechadesde As String
        Dim fechahasta As String
        fechadesde = fechaanodesde & fechamesdesde & fechadiadesde
        fechahasta = fechaanohasta & fechameshasta & fechadiahasta
        ' If the end falls before the start, the start picker is pulled back to the end date.
        If fechahasta < fechadesde Then
            fechahasta = fechadiahasta & "/" & fechameshasta & "/" & fechaanohasta
            DateTimePicker1.Value = fechahasta
        End If
    End Sub

    ''' <summary>
    ''' Checking any of CheckBox4, CheckBox5 or CheckBox6 unchecks the other two, so at most one
    ''' discarded-status option is set when searching.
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
End Class
