' Handles the events of a form where a user picks a company, a work centre, a worker and a date
' range, and exports a grid to Excel. Choosing a company in ListBoxempguvvr sets the shared empant
' value, recolours the panels and reloads the centre combo. Every worker lookup filters on empant,
' so a company must be chosen first for lookups to return that company's workers. A worker can be
' found by typing part of a name, by clicking a suggestion in ListBoxrat, or by typing a number
' and pressing Enter; each path ends with the full name in TextBoxtrabrt. The export copies the
' visible grid columns into a new worksheet under a title and a logo.
Imports System.Data.SqlClient
Imports System.IO
Imports Microsoft.Office.Interop

Partial Public Class ControlRatios
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the start picker is handled. Both values are turned into text and cut by position,
    ''' which assumes a dd/MM/yyyy short date format, then rebuilt as yyyyMMdd so that comparing the
    ''' text follows date order. For example, a start on day 15 and an end on day 10 of the same
    ''' month and year give strings ending 15 and 10, so the end picker is moved up to the start.
    ''' </summary>
    Private Sub DateTimePickerratios_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePickerratios.ValueChanged
        Dim diai = Mid(DateTimePickerratios.Value, 1, 2)
        Dim diaf = Mid(DateTimePickerratios2.Value, 1, 2)

        Dim mesi = Mid(DateTimePickerratios.Value, 4, 2)
        Dim mesf = Mid(DateTimePickerratios2.Value, 4, 2)

        Dim anyoi = Mid(DateTimePickerratios.Value, 7, 4)
        Dim anyof = Mid(DateTimePickerratios2.Value, 7, 4)

        Dim finicio = anyoi & mesi & diai
        Dim ffin = anyof & mesf & diaf

        If finicio > ffin Then
            finicio = diai & "/" & mesi & "/" & anyoi
            ' The rebuilt dd/MM/yyyy text is converted implicitly back into a date for the end
            ' picker.
            DateTimePickerratios2.Value = finicio
        End If

    End Sub

    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBoxtrabrt.TextChanged

        TopMost = True
        ' The list only appears after more than three characters. Shorter text returns without
        ' hiding or clearing a list already shown.
        If Len(TextBoxtrabrt.Text) > 3 Then
            ListBoxrat.Visible = True
        Else
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor

        Dim cn As New SqlConnection(CadenaConexionPrivavia) 'Privavia
        ' An open failure is swallowed here and reported by the state check that follows.
        Try
            cn.Open()
        Catch ex As Exception
        End Try
        If cn.State = ConnectionState.Open Then
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If

        valorCentror = ComboBoxcentrat.SelectedValue
        ' This matches any name containing the typed text, and the % wrapping is done in SQL
        ' around the parameter. It leaves out rows with trestructura 'S', a null worker id, or a
        ' blocked flag other than 'N', and keeps only the company in empant.
        Dim cmd As New SqlCommand("SELECT TRNOMBRECOMPLETO, TRTRABAJADOR FROM no3001.dbo.TRABAJADOR WHERE (trestructura <> 'S' or trestructura is null) AND 
            (trTRABAJADOR is NOT null) AND (trbloqueado = 'N' or trbloqueado is null) and 
            (trabajador.trnombrecompleto like N'%' + @nombre + N'%') and trempresa = '" & empant & "' 
            ORDER BY TRNOMBRECOMPLETO", cn)
        cmd.Parameters.AddWithValue("@nombre", TextBoxtrabrt.Text)

        Dim dt As New DataTable
        Dim da As New SqlDataAdapter(cmd)
        Try
            da.Fill(dt)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            cn.Close()
            Exit Sub
        End Try

        ' Binding with TRTRABAJADOR as the value member makes SelectedValue the worker id that
        ' ListBox1_Click reads.
        With ListBoxrat
            .DataSource = dt
            .DisplayMember = "TRNOMBRECOMPLETO"
            .ValueMember = "TRTRABAJADOR"
            .Text = "Selecciona Trabajador"
        End With

        cn.Close()
        Cursor = Cursors.Default
    End Sub

    Private Sub ListBox1_Click(sender As Object, e As EventArgs) Handles ListBoxrat.Click

        ' The selected worker id is copied into the number box and then used as the query
        ' parameter.
        TextBoxTTIrt.Text = ListBoxrat.SelectedValue
        Cursor = Cursors.WaitCursor

        Dim cn As New SqlConnection(CadenaConexionPrivavia) 'Privavia
        Try
            cn.Open()
        Catch ex As Exception
        End Try
        If cn.State = ConnectionState.Open Then
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If
        valorCentror = ComboBoxcentrat.SelectedValue
        ' The full name is read back by exact id within the current company. An empty result
        ' leaves both text boxes as they are.
        Dim cmd As New SqlCommand("SELECT TRNOMBRECOMPLETO FROM no3001.dbo.Trabajador 
        WHERE TRTRABAJADOR = @trabajador and trEMPRESA = '" & empant & "'", cn)
        cmd.Parameters.AddWithValue("@trabajador", TextBoxTTIrt.Text.Trim)

        Dim da As New SqlDataAdapter(cmd)
        Dim dt As New DataTable
        Try
            da.Fill(dt)
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor" & vbLf & ex.Message, MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            cn.Close()
            Exit Sub
        End Try

        If dt.Rows.Count = 0 Then
            Cursor = Cursors.Default
            cn.Close()
            Exit Sub
        End If

        ' Setting the name raises TextBox2_TextChanged at once, which re-queries and shows the
        ' list again. This is why the list is hidden only after the text is written.
        TextBoxtrabrt.Text = Convert.ToString((dt.Rows(0)("TRNOMBRECOMPLETO")))
        ListBoxrat.Visible = False

        Cursor = Cursors.Default

        cn.Close()
    End Sub

    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBoxTTIrt.KeyPress
        If e.KeyChar = ChrW(13) Then
            ' This compares text, not numbers. "42" passes, an empty box fails the first test, and
            ' "A1" fails the second because "A" sorts after "9".
            If TextBoxTTIrt.Text > "0" And TextBoxTTIrt.Text < "999999999" Then
                ListBoxrat.Visible = False
                ' This opens a different connection string but uses the same three-part table
                ' name. Open is not wrapped in Try, so a failure here raises an exception.
                Dim cntti As New SqlConnection(CadenaConexionSYDANIA) ' tarifas
                cntti.Open()
                If cntti.State = ConnectionState.Open Then
                Else
                    MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                End If

                valorCentror = ComboBoxcentrat.SelectedValue
                ' This is an exact id match with the same structure, blocked and company filters
                ' as the name search.
                Dim cmd As New SqlCommand("SELECT TRNOMBRECOMPLETO, trtrabajador FROM no3001.dbo.TRABAJADOR WHERE  (trestructura <> 'S' or trestructura is null) AND 
                                      (trabajador.TRtrabajador = @trabajador) AND (TRBLOQUEADO IS NULL OR TRBLOQUEADO = 'N')
                                      and trempresa = '" & empant & "'", cntti)
                cmd.Parameters.AddWithValue("@trabajador", TextBoxTTIrt.Text)
                Dim DA As New SqlDataAdapter(cmd)
                Dim dt As New DataTable
                DA.Fill(dt)

                Dim x = dt.Rows.Count
                If x = 0 Then
                    MsgBox("No hay un trabajador con ese número")
                    Cursor = Cursors.Default
                    cntti.Close()
                    Exit Sub
                End If

                TextBoxtrabrt.Text = Convert.ToString((dt.Rows(0)("TRNOMBRECOMPLETO")))
                ListBoxrat.Visible = False


                cntti.Close()
                Cursor = Cursors.Default
                ' Marking the key as handled stops the Enter character from reaching the text box.
                ' It happens only when a worker was found.
                e.Handled = True

            Else
                MsgBox("Solo numeros", MsgBoxStyle.Critical)
                Return
            End If
        End If
    End Sub
    ''' <summary>
    ''' Clears both worker boxes and the two VPETTr boxes, and hides both suggestion lists.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        TextBoxtrabrt.Text = ""
        TextBoxTTIrt.Text = ""
        TextBox8VPETTr.Text = ""
        TextBox11VPETTr.Text = ""

        ListBoxrat.Visible = False
        ListBox3VPETTr.Visible = False

    End Sub

    Private Sub PictureBox2CUPIS_Click(sender As Object, e As EventArgs) Handles PictureBox2CUPIS.Click
        'Btn de mandar a Excel DataGridViewratios
        Dim fil As Integer
        Dim col As Integer
        Dim xlaplication As Excel.Application
        Dim xlworkbok As Excel.Workbook
        Dim xlworksheet As Excel.Worksheet

        Cursor = Cursors.WaitCursor

        xlaplication = New Microsoft.Office.Interop.Excel.Application
        xlworkbok = xlaplication.Workbooks.Add
        xlworksheet = xlworkbok.Worksheets.Add


        'COLUMNAS
        col = DataGridViewratios.ColumnCount
        fil = DataGridViewratios.RowCount

        ' C advances only for visible columns, so hidden grid columns leave no gaps. Headers go in
        ' row 7 and data starts in row 8.
        Dim C = 1
        For i = 1 To col
            If DataGridViewratios.Columns(i - 1).Visible Then
                xlworksheet.Cells(7, C) = DataGridViewratios.Columns(i - 1).HeaderText.ToString
                ' ToOle converts the .NET colour to the OLE colour value that Excel's Interior
                ' expects.
                xlworksheet.Cells(7, C).Interior.Color = System.Drawing.ColorTranslator.ToOle(Color.LightSeaGreen)
                xlworksheet.Cells(7, C).Font.Bold = True
                C += 1
            End If
        Next

        Dim F = 1
        ' F restarts at column 1 for each grid row so the values line up under the headers written
        ' above.
        For j = 0 To fil - 1
            For k = 0 To col - 1
                If DataGridViewratios.Columns(k).Visible Then
                    xlworksheet.Cells(j + 8, F) = DataGridViewratios.Rows(j).Cells(k).Value
                    F += 1
                End If

            Next
            F = 1
        Next

        xlworksheet.Rows(7).Font.Bold = 1
        xlworksheet.Rows(7).HorizontalAlignment = 3

        xlworksheet.Columns.AutoFit()

        Dim rng As Object = xlworksheet.Cells(1, 1)
        Dim width As Double = rng.Offset(0, 1).Left - rng.Left
        Dim tmp As Single = (rng.Left + (width / 2)) - 120 'OK
        If tmp < 1 Then tmp = 1
        Dim left As Single = tmp
        Dim height1 As Double = rng.Offset(1, 0).Top - rng.Top
        Dim tmp1 As Single = (rng.Top + (height1 / 2)) - (155 / 2)
        If tmp1 < 1 Then tmp1 = 1
        Dim top As Single = tmp1
        ' The title goes in D3, bold at 24 points and without wrapping, above the table that
        ' starts at row 7.
        With xlworksheet.Cells(3, 4)
            .Font.Bold = True
            .Font.Size = 24
            .WrapText = False
        End With

        xlworksheet.Cells(3, 4).value = "DISPONIBILIDAD ALMACÉN"

        Dim rutanue As String

        rutanue = Path.Combine(IO.Path.GetTempPath(), "logopegatina2.PNG")
        ' AddPicture needs a file path, so the embedded logo is written to the temporary folder on
        ' every export and overwrites the previous copy.
        My.Resources.logopegatina2.Save(rutanue)
        ' The logo is inserted at 5,5 points with a size of 100 by 50, both linked to the file and
        ' saved with the document.
        xlworksheet.Shapes.AddPicture(rutanue, Microsoft.Office.Core.MsoTriState.msoCTrue, Microsoft.Office.Core.MsoTriState.msoCTrue, 5, 5, 100, 50)

        ' The workbook is only shown, never saved. Dropping the references leaves Excel open for
        ' the user.
        xlaplication.Application.Visible = True

        xlworksheet = Nothing
        xlworkbok = Nothing
        xlaplication = Nothing

        Cursor = Cursors.Default

    End Sub

    Private Sub ComboBoxcentrat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxcentrat.SelectedIndexChanged
        ' Keeps the shared valorCentror in step with the combo on every change, including the
        ' change raised when the combo is rebound.
        valorCentror = ComboBoxcentrat.SelectedValue
    End Sub

    Private Sub ListBoxempguvvr_Click(sender As Object, e As EventArgs) Handles ListBoxempguvvr.Click
        Cursor = Cursors.WaitCursor
        ' The selected item is kept in the shared elidvp. A non-listavvr item or no selection ends
        ' the handler.
        elidvp = TryCast(ListBoxempguvvr.SelectedItem, listavvr)
        If elidvp Is Nothing Then
            Cursor = Cursors.Default
            Exit Sub
        End If
        ' For company "1" the PasandoTrabajadores dialog is shown modally, and the selection is
        ' read again after it closes.
        If elidvp.CampoOculto = "1" Then
            PasandoTrabajadores.ShowDialog()
            elidvp = TryCast(ListBoxempguvvr.SelectedItem, listavvr)
        End If


        ' empant is the company value that every worker query on this form filters on.
        empant = elidvp.CampoOculto
        Dim Empresa1 = elidvp.CampoOculto
        Dim empantr = elidvp.CampoOculto
        ComboBoxcentrat.Select()

        ' CampoOculto is text, and VB converts it to compare it with these integer cases. Any
        ' other company gets white panels.
        Select Case elidvp.CampoOculto
            Case 1
                Panel1.BackColor = Color.DarkGreen
                Panel3.BackColor = Color.DarkGreen
                Panel5.BackColor = Color.DarkGreen
            Case 3
                Panel1.BackColor = Color.DimGray
                Panel3.BackColor = Color.DimGray
                Panel5.BackColor = Color.DimGray
            Case 4
                Panel1.BackColor = Color.SaddleBrown
                Panel3.BackColor = Color.SaddleBrown
                Panel5.BackColor = Color.SaddleBrown
            Case 5
                Panel1.BackColor = Color.DarkBlue
                Panel3.BackColor = Color.DarkBlue
                Panel5.BackColor = Color.DarkBlue

            Case 6
                Panel1.BackColor = Color.Crimson
                Panel3.BackColor = Color.Crimson
                Panel5.BackColor = Color.Crimson
            Case 9
                Panel1.BackColor = Color.DarkViolet
                Panel3.BackColor = Color.DarkViolet
                Panel5.BackColor = Color.DarkViolet
            Case Else

                Panel1.BackColor = Color.White
                Panel3.BackColor = Color.White
                Panel5.BackColor = Color.White
        End Select


        'radio de vpettr
        Dim SQL As String
        SQL = ""
        ' There are three queries. A user not authorised with the guard box ticked gets the
        ' centres of employees in their department, leaving out access levels 700 and 7. A user
        ' not authorised with the box unticked gets only their own assigned centres. An authorised
        ' user gets every centre linked to the company. GROUP BY removes duplicate centres.
        If varAutorizado = "N" Then
            If CheckBoxguardia.Checked Then
                SQL = "Select DETALLEEMPLEADOS.empresa,DETALLEEMPLEADOS.CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = DETALLEEMPLEADOS.CENTRO
        inner join PRIVAVIA.dbo.EMPLEADO On EMPLEADO.Id = DETALLEEMPLEADOS.IDEMPLEADO
        where DETALLEEMPLEADOS.EMPRESA in (" & empant & ")" & " and DPTO = '" & Trim(VarIDDPTOUsuario) & "' AND (NivelAcceso <> 700 AND NivelAcceso <> 7)
        group by DETALLEEMPLEADOS.empresa, DETALLEEMPLEADOS.CENTRO, ctrcentro order by ctrcentro desc"
            Else
                SQL = "SELECT empresa,CENTRO,ctrcentro FROM [PRIVAVIA].[dbo].[DETALLEEMPLEADOS] 
        inner join centro on ctrid = CENTRO
        where EMPRESA in (" & empant & ")" & " and IDEMPLEADO = '" & IDEmpleado & "' 
        group by empresa,CENTRO,ctrcentro order by ctrcentro desc"
            End If
        Else

            ' CENTRO is an alias for ctrid, so the combo's ValueMember works the same for all
            ' three queries.
            SQL = "SELECT ctrid as CENTRO,ctrcentro FROM  centro 
        inner join DETALLECENTROS ON DETCCENTRO = ctrid
        where DETCEMPRESA in (" & empantr & ") 
        group by ctrid,ctrcentro order by ctrcentro desc"
        End If

        Dim cn As New SqlConnection(CadenaConexionPrivavia) 'Privavia
        Try
            cn.Open()
        Catch ex As Exception
        End Try
        If cn.State = ConnectionState.Open Then
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If

        Dim cmd As New SqlCommand(SQL, cn)
        Dim dt As New DataTable
        Dim da As New SqlDataAdapter(cmd)
        Try
            da.Fill(dt)
        Catch ex As Exception
            MsgBox("No se ha podido ver a que centros tienes acceso", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            cn.Close()
            Exit Sub
        End Try

        ' Indexes start at 1, so this array holds one row per result row; row 0 and column 0 are
        ' never used.
        Dim vectorcentros(dt.Rows.Count, 10)
        Dim cambioid As String
        cambioid = ""
        Dim peranterioranterior As Integer = 0
        Dim anterioranterior As Integer = 0
        If varAutorizado = "N" Then
            If dt.Rows.Count > 0 Then

                ' Only the queries for users not authorised return an EMPRESA column, which is why
                ' the array is filled only on that path.
                For a = 0 To dt.Rows.Count - 1
                    peranterioranterior += 1
                    anterioranterior = 1
                    vectorcentros(peranterioranterior, anterioranterior) = Convert.ToString((dt.Rows(a)("EMPRESA")))
                    vectorcentros(peranterioranterior, anterioranterior + 1) = Convert.ToString((dt.Rows(a)("CENTRO")))
                Next
            End If
        End If

        ' This builds an OR chain with one group per array row. Two rows for company 1 with
        ' centres 10 and 12 give (idempleado = '…' and centro = '10' and empresa = '1') or (…
        ' centro = '12' …).
        For i = 1 To peranterioranterior

            If vectorcentros(i, 1) <> "" Then
                If cambioid = "" Then
                    cambioid = " (idempleado = " & "'" & IDEmpleado & "'" & " and centro = '" & vectorcentros(i, 2) & "' and empresa = " & "'" & vectorcentros(i, 1) & "')"
                Else
                    cambioid = cambioid & " or (idempleado = " & "'" & IDEmpleado & "'" & " and centro = '" & vectorcentros(i, 2) & "' and empresa = " & "'" & vectorcentros(i, 1) & "')"
                End If
            End If
        Next
        ' With no rows the result is " AND ()".
        cambioid = " AND (" & cambioid & ")"


        ' Binding the table selects its first row, so valorCentror is read again right after
        ' binding.
        With ComboBoxcentrat
            .DataSource = dt
            .DisplayMember = "ctrcentro"
            .ValueMember = "CENTRO"
            .Select()
        End With
        ' DropDownList stops free typing, so only centres from the query can be chosen.
        Me.ComboBoxcentrat.DropDownStyle = ComboBoxStyle.DropDownList

        valorCentror = ComboBoxcentrat.SelectedValue
        primercentro = 1

        ' The VPETTr boxes are cleared because their contents belonged to the previous company.
        TextBox8VPETTr.Text = ""
        TextBox11VPETTr.Text = ""
        cn.Close()

    End Sub
End Class
