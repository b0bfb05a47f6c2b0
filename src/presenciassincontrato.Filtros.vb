' Filters a table of presence rows as the user types in the search boxes. It then walks the grid's
' rows to count open and covered places, tint the first row of each group, pre-tick rows reserved
' by the current user and recolour document-state codes. Three TextChanged handlers, wired to
' TextBox4br, TextBox6br and TextBox5br, run the same steps. Each builds one RowFilter from all
' five search boxes, applies it to dt8p4's DefaultView, rescans DataGridView1VPETTSC and writes
' three totals to labels. The filter is set before the scan, so counts and colours follow the grid
' as it stands after filtering, and no state survives between calls.
Imports Newtonsoft.Json
Imports iTextSharp.text.pdf
Imports iTextSharp.text

Partial Public Class presenciassincontrato
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Doubles each single quote so typed text stays inside the quoted literals of the RowFilter
    ''' expression, e.g. O'Neil becomes O''Neil. Only quotes are changed, so a % or * the user types
    ''' still acts as a wildcard inside LIKE.
    ''' </summary>
    Private Function EscaparComillas(texto As String) As String
        Return Replace(texto, "'", "''")
    End Function

    ''' <summary>
    ''' Rebuilds the whole filter from every search box on each keystroke, not just from the box
    ''' that changed. The cliente clause is always present and comes first, so it supplies the base
    ''' expression that the optional clauses extend; with TextBox4br empty it becomes LIKE '%%',
    ''' which matches any text.
    ''' </summary>
    Private Sub TextBox4br_TextChanged(sender As Object, e As EventArgs) Handles TextBox4br.TextChanged
        'BOTON FILTRAR
        'FILTRO POR subcliente
        Dim ucond As String = ""

        ' Each non-empty box adds one clause that begins with " and ", so the clauses chain onto
        ' the cliente clause. For example, subcliente ABC plus categoria PEON gives cliente LIKE
        ' '%%' and subcliente LIKE '%ABC%' and categoria LIKE '%PEON%'.
        If TextBox3br.Text <> "" Then
            ucond = ucond & " and subcliente LIKE " & "'%" & EscaparComillas(TextBox3br.Text) & "%'"
        End If

        If TextBoxbproy.Text <> "" Then
            ucond = ucond & " and proyecto LIKE " & "'%" & EscaparComillas(TextBoxbproy.Text) & "%'"
        End If

        ' The worker id is matched with equality rather than LIKE, so only an exact id keeps rows.
        ' A partly typed id hides every row until it is complete.
        If TextBox5br.Text <> "" Then
            ucond = ucond & " and idtrabajador = " & "'" & EscaparComillas(TextBox5br.Text) & "'"
        End If

        If TextBox6br.Text <> "" Then
            ucond = ucond & " and  trabajador LIKE " & "'%" & EscaparComillas(TextBox6br.Text) & "%'"
        End If

        If TextBox7br.Text <> "" Then
            ucond = ucond & " and categoria LIKE " & "'%" & EscaparComillas(TextBox7br.Text) & "%'"
        End If


        ' If the DataView cannot parse or evaluate the expression, the exception is caught and
        ' ignored, and the method still goes on to rescan the grid.
        Try
            dt8p4.DefaultView.RowFilter = "cliente LIKE " & "'%" & EscaparComillas(TextBox4br.Text) & "%'" & ucond
        Catch ex As Exception

        End Try

        ' plazasTotal sums faltan over PRESENCIA SIN rows, while plazasCubiertas counts those rows
        ' that name a worker; both restart at zero on every call.
        Dim plazasTotal As Integer = 0
        Dim plazasCubiertas As Integer = 0
        Dim fechaAnterior As String = ""
        Dim padreAnterior As String = ""
        Dim row As DataGridViewRow
        For Each row In DataGridView1VPETTSC.Rows
            If Not row.Cells("TIPOCONTRATO").Value Is DBNull.Value Then
                ' The contract type must equal PRESENCIA SIN exactly after trimming. A blank or
                ' non-numeric faltan on such a row makes CDbl throw outside the Try, which ends
                ' the handler before the labels are written. The Double sum is stored back into an
                ' Integer, so a fractional total is rounded.
                If Trim(row.Cells("TIPOCONTRATO").Value) = "PRESENCIA SIN" Then
                    plazasTotal = plazasTotal + CDbl(Trim(row.Cells("faltan").Value))
                End If
                If Not row.Cells("TRABAJADOR").Value Is DBNull.Value Then
                    ' Covered places count one per row, but the total adds each row's faltan.
                    ' Example: two PRESENCIA SIN rows with faltan 3 and 2, only the first with a
                    ' worker, give a total of 5, covered 1 and uncovered 4.
                    If Trim(row.Cells("TIPOCONTRATO").Value) = "PRESENCIA SIN" And Trim(row.Cells("TRABAJADOR").Value) <> "" Then
                        plazasCubiertas = plazasCubiertas + 1
                    End If
                End If

            End If

            ' The checkbox picks the banding mode. When checked, the first row of each run of
            ' equal idpadre2 turns LightCoral; otherwise, the first row of each run of equal
            ' FECHAINICIO turns LightSalmon. Runs are found only by comparing with the previous
            ' row, so the grid's sort order decides the bands. Tints are only set here and never
            ' cleared.
            If CheckBoxAgrup.Checked = True Then
                ' A row with a null idpadre2 is skipped and leaves padreAnterior unchanged, so
                ' equal ids on either side of it stay in one band.
                If Not row.Cells("idpadre2").Value Is DBNull.Value Then
                    If Trim(row.Cells("idpadre2").Value) <> padreAnterior Then
                        row.Cells("cliente").Style.BackColor = Color.LightCoral
                        row.Cells("subcliente").Style.BackColor = Color.LightCoral
                        row.Cells("faltan").Style.BackColor = Color.LightCoral
                        row.Cells("categoria").Style.BackColor = Color.LightCoral
                        row.Cells("IDTRABAJADOR").Style.BackColor = Color.LightCoral
                        row.Cells("TRABAJADOR").Style.BackColor = Color.LightCoral
                        padreAnterior = Trim(row.Cells("idpadre2").Value)
                    Else
                        padreAnterior = Trim(row.Cells("idpadre2").Value)
                    End If
                End If
            Else
                ' Convert.ToString turns DBNull into an empty string, and fechaAnterior starts as
                ' empty. A leading row with no start date therefore counts as no change and is not
                ' tinted.
                If Trim(Convert.ToString(row.Cells("FECHAINICIO").Value)) <> fechaAnterior Then
                    row.Cells("cliente").Style.BackColor = Color.LightSalmon
                    row.Cells("subcliente").Style.BackColor = Color.LightSalmon
                    row.Cells("faltan").Style.BackColor = Color.LightSalmon
                    row.Cells("categoria").Style.BackColor = Color.LightSalmon
                    row.Cells("IDTRABAJADOR").Style.BackColor = Color.LightSalmon
                    row.Cells("TRABAJADOR").Style.BackColor = Color.LightSalmon

                    fechaAnterior = Trim(Convert.ToString(row.Cells("FECHAINICIO").Value))


                End If
            End If

            ' A row whose BBDD is 2 and whose reserving user matches
            ' AsignacionVariables.NOMBREACCESO after trimming gets selpc ticked. Other rows keep
            ' whatever selpc value they already had.
            If row.Cells("BBDD").Value Is DBNull.Value = False And row.Cells("USUARIORESERVA").Value Is DBNull.Value = False Then
                If Trim(row.Cells("BBDD").Value) = "2" And Trim(row.Cells("USUARIORESERVA").Value) = Trim(AsignacionVariables.NOMBREACCESO) Then
                    row.Cells("selpc").Value = True
                End If
            End If
            ' The H and F codes are rewritten in the cell to R and A before the colour checks, so
            ' those checks see the new code. A row that started as H ends red and one that started
            ' as F ends green. Codes other than R, A and E keep their existing style.
            If row.Cells("ESTADODOCUMENTO").Value Is DBNull.Value = False Then
                If Trim(row.Cells("ESTADODOCUMENTO").Value) = "H" Then
                    row.Cells("ESTADODOCUMENTO").Value = "R"
                End If
                If Trim(row.Cells("ESTADODOCUMENTO").Value) = "F" Then
                    row.Cells("ESTADODOCUMENTO").Value = "A"
                End If
                If Trim(row.Cells("ESTADODOCUMENTO").Value) = "R" Then
                    row.Cells("ESTADODOCUMENTO").Style.BackColor = Color.Red
                    row.Cells("ESTADODOCUMENTO").Style.ForeColor = Color.White
                End If
                If Trim(row.Cells("ESTADODOCUMENTO").Value) = "A" Then
                    row.Cells("ESTADODOCUMENTO").Style.BackColor = Color.Green
                    row.Cells("ESTADODOCUMENTO").Style.ForeColor = Color.White
                End If
                If Trim(row.Cells("ESTADODOCUMENTO").Value) = "E" Then
                    row.Cells("ESTADODOCUMENTO").Style.BackColor = Color.Yellow
                    row.Cells("ESTADODOCUMENTO").Style.ForeColor = Color.Black
                End If
            End If

        Next

        ' Uncovered is the total minus the covered count, and it can go below zero when more rows
        ' name a worker than the faltan values add up to. The third label shows covered plus
        ' uncovered, which equals plazasTotal.
        Dim plazasSinCubrir As Integer
        plazasSinCubrir = plazasTotal - plazasCubiertas
        Label13VPETTSC.Text = plazasCubiertas
        Label15VPETTSC.Text = plazasSinCubrir
        Label11VPETTSC.Text = plazasCubiertas + plazasSinCubrir
    End Sub

    ''' <summary>
    ''' Runs the same sequence as the TextBox4br handler, here on edits to the worker-name box. The
    ''' body matches it step for step, so a change to the filter or the scan has to be repeated in
    ''' all three handlers to keep them consistent.
    ''' </summary>
    Private Sub TextBox6_TextChanged(sender As Object, e As EventArgs) Handles TextBox6br.TextChanged
        'BOTON FILTRAR
        'FILTRO POR subcliente
        Dim ucond As String = ""

        If TextBox3br.Text <> "" Then
            ucond = ucond & " and subcliente LIKE " & "'%" & EscaparComillas(TextBox3br.Text) & "%'"
        End If

        If TextBoxbproy.Text <> "" Then
            ucond = ucond & " and proyecto LIKE " & "'%" & EscaparComillas(TextBoxbproy.Text) & "%'"
        End If

        If TextBox5br.Text <> "" Then
            ucond = ucond & " and idtrabajador = " & "'" & EscaparComillas(TextBox5br.Text) & "'"
        End If

        ' The worker-name clause has two spaces after "and"; the expression parser accepts the
        ' extra space.
        If TextBox6br.Text <> "" Then
            ucond = ucond & " and  trabajador LIKE " & "'%" & EscaparComillas(TextBox6br.Text) & "%'"
        End If

        If TextBox7br.Text <> "" Then
            ucond = ucond & " and categoria LIKE " & "'%" & EscaparComillas(TextBox7br.Text) & "%'"
        End If


        Try
            ' The filter text comes from the current contents of all five boxes, so typing in this
            ' box also reapplies the client, subclient, project, id and category conditions.
            dt8p4.DefaultView.RowFilter = "cliente LIKE " & "'%" & EscaparComillas(TextBox4br.Text) & "%'" & ucond
        Catch ex As Exception

        End Try

        Dim plazasTotal As Integer = 0
        Dim plazasCubiertas As Integer = 0
        Dim fechaAnterior As String = ""
        Dim padreAnterior As String = ""
        Dim row As DataGridViewRow
        For Each row In DataGridView1VPETTSC.Rows
            If Not row.Cells("TIPOCONTRATO").Value Is DBNull.Value Then
                If Trim(row.Cells("TIPOCONTRATO").Value) = "PRESENCIA SIN" Then
                    ' The same faltan conversion runs here, so a blank faltan on a PRESENCIA SIN
                    ' row stops this handler too, before the labels update.
                    plazasTotal = plazasTotal + CDbl(Trim(row.Cells("faltan").Value))
                End If
                If Not row.Cells("TRABAJADOR").Value Is DBNull.Value Then
                    If Trim(row.Cells("TIPOCONTRATO").Value) = "PRESENCIA SIN" And Trim(row.Cells("TRABAJADOR").Value) <> "" Then
                        plazasCubiertas = plazasCubiertas + 1
                    End If
                End If

            End If

            If CheckBoxAgrup.Checked = True Then
                If Not row.Cells("idpadre2").Value Is DBNull.Value Then
                    If Trim(row.Cells("idpadre2").Value) <> padreAnterior Then
                        row.Cells("cliente").Style.BackColor = Color.LightCoral
                        row.Cells("subcliente").Style.BackColor = Color.LightCoral
                        row.Cells("faltan").Style.BackColor = Color.LightCoral
                        row.Cells("categoria").Style.BackColor = Color.LightCoral
                        row.Cells("IDTRABAJADOR").Style.BackColor = Color.LightCoral
                        row.Cells("TRABAJADOR").Style.BackColor = Color.LightCoral
                        padreAnterior = Trim(row.Cells("idpadre2").Value)
                    Else
                        padreAnterior = Trim(row.Cells("idpadre2").Value)
                    End If
                End If
            Else
                ' FECHAINICIO is compared as trimmed text, not as a date, so two values that
                ' format differently for the same day start separate bands.
                If Trim(Convert.ToString(row.Cells("FECHAINICIO").Value)) <> fechaAnterior Then
                    row.Cells("cliente").Style.BackColor = Color.LightSalmon
                    row.Cells("subcliente").Style.BackColor = Color.LightSalmon
                    row.Cells("faltan").Style.BackColor = Color.LightSalmon
                    row.Cells("categoria").Style.BackColor = Color.LightSalmon
                    row.Cells("IDTRABAJADOR").Style.BackColor = Color.LightSalmon
                    row.Cells("TRABAJADOR").Style.BackColor = Color.LightSalmon
                    fechaAnterior = Trim(Convert.ToString(row.Cells("FECHAINICIO").Value))


                End If
            End If

            If row.Cells("BBDD").Value Is DBNull.Value = False And row.Cells("USUARIORESERVA").Value Is DBNull.Value = False Then
                If Trim(row.Cells("BBDD").Value) = "2" And Trim(row.Cells("USUARIORESERVA").Value) = Trim(AsignacionVariables.NOMBREACCESO) Then
                    row.Cells("selpc").Value = True
                End If
            End If
            If row.Cells("ESTADODOCUMENTO").Value Is DBNull.Value = False Then
                If Trim(row.Cells("ESTADODOCUMENTO").Value) = "H" Then
                    ' Overwriting the cell value means a later pass finds R or A and never sees
                    ' the original H or F again.
                    row.Cells("ESTADODOCUMENTO").Value = "R"
                End If
                If Trim(row.Cells("ESTADODOCUMENTO").Value) = "F" Then
                    row.Cells("ESTADODOCUMENTO").Value = "A"
                End If
                If Trim(row.Cells("ESTADODOCUMENTO").Value) = "R" Then
                    row.Cells("ESTADODOCUMENTO").Style.BackColor = Color.Red
                    row.Cells("ESTADODOCUMENTO").Style.ForeColor = Color.White
                End If
                If Trim(row.Cells("ESTADODOCUMENTO").Value) = "A" Then
                    row.Cells("ESTADODOCUMENTO").Style.BackColor = Color.Green
                    row.Cells("ESTADODOCUMENTO").Style.ForeColor = Color.White
                End If
                If Trim(row.Cells("ESTADODOCUMENTO").Value) = "E" Then
                    row.Cells("ESTADODOCUMENTO").Style.BackColor = Color.Yellow
                    row.Cells("ESTADODOCUMENTO").Style.ForeColor = Color.Black
                End If
            End If

        Next

        Dim plazasSinCubrir As Integer
        plazasSinCubrir = plazasTotal - plazasCubiertas
        Label13VPETTSC.Text = plazasCubiertas
        Label15VPETTSC.Text = plazasSinCubrir
        ' The labels get Integer values that are implicitly converted to their display text.
        Label11VPETTSC.Text = plazasCubiertas + plazasSinCubrir
    End Sub

    ''' <summary>
    ''' Runs the same sequence on edits to the worker-id box. Because that box is matched with
    ''' equality, each keystroke applies an exact-id filter, and the counts below reflect only the
    ''' rows left after it.
    ''' </summary>
    Private Sub TextBox5_TextChanged(sender As Object, e As EventArgs) Handles TextBox5br.TextChanged
        'BOTON FILTRAR
        'FILTRO POR subcliente
        Dim ucond As String = ""

        If TextBox3br.Text <> "" Then
            ucond = ucond & " and subcliente LIKE " & "'%" & EscaparComillas(TextBox3br.Text) & "%'"
        End If

        If TextBoxbproy.Text <> "" Then
            ucond = ucond & " and proyecto LIKE " & "'%" & EscaparComillas(TextBoxbproy.Text) & "%'"
        End If

        If TextBox5br.Text <> "" Then
            ucond = ucond & " and idtrabajador = " & "'" & EscaparComillas(TextBox5br.Text) & "'"
        End If

        If TextBox6br.Text <> "" Then
            ucond = ucond & " and  trabajador LIKE " & "'%" & EscaparComillas(TextBox6br.Text) & "%'"
        End If

        If TextBox7br.Text <> "" Then
            ucond = ucond & " and categoria LIKE " & "'%" & EscaparComillas(TextBox7br.Text) & "%'"
        End If


        Try
            dt8p4.DefaultView.RowFilter = "cliente LIKE " & "'%" & EscaparComillas(TextBox4br.Text) & "%'" & ucond
        Catch ex As Exception

        End Try

        Dim plazasTotal As Integer = 0
        Dim plazasCubiertas As Integer = 0
        Dim fechaAnterior As String = ""
        Dim padreAnterior As String = ""
        Dim row As DataGridViewRow
        For Each row In DataGridView1VPETTSC.Rows
            If Not row.Cells("TIPOCONTRATO").Value Is DBNull.Value Then
                If Trim(row.Cells("TIPOCONTRATO").Value) = "PRESENCIA SIN" Then
                    ' Only rows currently in the grid add to the totals, so the labels describe
                    ' the filtered set rather than the whole table.
                    plazasTotal = plazasTotal + CDbl(Trim(row.Cells("faltan").Value))
                End If
                If Not row.Cells("TRABAJADOR").Value Is DBNull.Value Then
                    If Trim(row.Cells("TIPOCONTRATO").Value) = "PRESENCIA SIN" And Trim(row.Cells("TRABAJADOR").Value) <> "" Then
                        plazasCubiertas = plazasCubiertas + 1
                    End If
                End If

            End If

            If CheckBoxAgrup.Checked = True Then
                If Not row.Cells("idpadre2").Value Is DBNull.Value Then
                    If Trim(row.Cells("idpadre2").Value) <> padreAnterior Then
                        row.Cells("cliente").Style.BackColor = Color.LightCoral
                        row.Cells("subcliente").Style.BackColor = Color.LightCoral
                        row.Cells("faltan").Style.BackColor = Color.LightCoral
                        row.Cells("categoria").Style.BackColor = Color.LightCoral
                        row.Cells("IDTRABAJADOR").Style.BackColor = Color.LightCoral
                        row.Cells("TRABAJADOR").Style.BackColor = Color.LightCoral
                        padreAnterior = Trim(row.Cells("idpadre2").Value)
                    Else
                        padreAnterior = Trim(row.Cells("idpadre2").Value)
                    End If
                End If
            Else
                ' Outside grouped mode, idpadre2 is ignored entirely and only changes of start
                ' date mark a new band.
                If Trim(Convert.ToString(row.Cells("FECHAINICIO").Value)) <> fechaAnterior Then
                    row.Cells("cliente").Style.BackColor = Color.LightSalmon
                    row.Cells("subcliente").Style.BackColor = Color.LightSalmon
                    row.Cells("faltan").Style.BackColor = Color.LightSalmon
                    row.Cells("categoria").Style.BackColor = Color.LightSalmon
                    row.Cells("IDTRABAJADOR").Style.BackColor = Color.LightSalmon
                    row.Cells("TRABAJADOR").Style.BackColor = Color.LightSalmon
                    fechaAnterior = Trim(Convert.ToString(row.Cells("FECHAINICIO").Value))


                End If
            End If

            If row.Cells("BBDD").Value Is DBNull.Value = False And row.Cells("USUARIORESERVA").Value Is DBNull.Value = False Then
                ' The reservation check is read again on every keystroke, so any ticks it sets are
                ' reapplied each time.
                If Trim(row.Cells("BBDD").Value) = "2" And Trim(row.Cells("USUARIORESERVA").Value) = Trim(AsignacionVariables.NOMBREACCESO) Then
                    row.Cells("selpc").Value = True
                End If
            End If
            If row.Cells("ESTADODOCUMENTO").Value Is DBNull.Value = False Then
                If Trim(row.Cells("ESTADODOCUMENTO").Value) = "H" Then
                    row.Cells("ESTADODOCUMENTO").Value = "R"
                End If
                If Trim(row.Cells("ESTADODOCUMENTO").Value) = "F" Then
                    row.Cells("ESTADODOCUMENTO").Value = "A"
                End If
                If Trim(row.Cells("ESTADODOCUMENTO").Value) = "R" Then
                    row.Cells("ESTADODOCUMENTO").Style.BackColor = Color.Red
                    row.Cells("ESTADODOCUMENTO").Style.ForeColor = Color.White
                End If
                If Trim(row.Cells("ESTADODOCUMENTO").Value) = "A" Then
                    row.Cells("ESTADODOCUMENTO").Style.BackColor = Color.Green
                    row.Cells("ESTADODOCUMENTO").Style.ForeColor = Color.White
                End If
                If Trim(row.Cells("ESTADODOCUMENTO").Value) = "E" Then
                    row.Cells("ESTADODOCUMENTO").Style.BackColor = Color.Yellow
                    row.Cells("ESTADODOCUMENTO").Style.ForeColor = Color.Black
                End If
            End If

        Next

        Dim plazasSinCubrir As Integer
        ' Because covered is counted per row while the total comes from faltan, a covered row with
        ' faltan 0 lowers the uncovered count. For example, faltan values 0 and 2, both with a
        ' worker, give a total of 2, covered 2 and uncovered 0.
        plazasSinCubrir = plazasTotal - plazasCubiertas
        Label13VPETTSC.Text = plazasCubiertas
        Label15VPETTSC.Text = plazasSinCubrir
        Label11VPETTSC.Text = plazasCubiertas + plazasSinCubrir
    End Sub

End Class
