' Narrows the grid's data view to the rows that match a set of search boxes, then recolours the
' visible grid rows and totals them. Two TextChanged handlers share the same body. Each rebuilds a
' RowFilter on dt8p4 from the client box, which is always applied, plus every other box that is
' not empty. It then walks DataGridView1VPETTSC once to add up positions, shade the first row of
' each group, tick rows reserved by NOMBREACCESO and colour document states. The three labels at
' the end receive the filled, unfilled and total position counts.
Imports System.Data.SqlClient

Partial Public Class presenciassincontrato
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs on every edit of the category box. The filter and all grid passes are rebuilt from
    ''' scratch, so the result does not depend on which box changed.
    ''' </summary>
    Private Sub TextBox7_TextChanged(sender As Object, e As EventArgs) Handles TextBox7br.TextChanged
        Dim query1 As String

        ' Each optional clause starts with " and " so it can be appended straight after the
        ' cliente clause. With every optional box empty, the filter is only the cliente LIKE test.
        query1 = ""

        If TextBox3br.Text <> "" Then

            ' Doubling single quotes keeps typed text from closing the string literal in the
            ' DataView expression. For example, O'Neil becomes O''Neil.
            query1 = query1 & " and subcliente LIKE '%" & TextBox3br.Text.Replace("'", "''") & "%'"

        End If

        If TextBoxbproy.Text <> "" Then

            query1 = query1 & " and proyecto LIKE '%" & TextBoxbproy.Text.Replace("'", "''") & "%'"

        End If


        If TextBox5br.Text <> "" Then

            ' The worker id is matched exactly, while the other fields use LIKE with wildcards on
            ' both sides.
            query1 = query1 & " and idtrabajador = '" & TextBox5br.Text.Replace("'", "''") & "'"

        End If

        If TextBox6br.Text <> "" Then

            query1 = query1 & " and  trabajador LIKE '%" & TextBox6br.Text.Replace("'", "''") & "%'"

        End If

        If TextBox7br.Text <> "" Then

            query1 = query1 & " and categoria LIKE '%" & TextBox7br.Text.Replace("'", "''") & "%'"

        End If

        Try
            ' An empty TextBox4br gives cliente LIKE '%%', so the client test never has to be
            ' skipped. Any exception from setting RowFilter is discarded, and the row pass below
            ' still runs.
            dt8p4.DefaultView.RowFilter = "cliente LIKE '%" & TextBox4br.Text.Replace("'", "''") & "%'" & query1
        Catch ex As Exception
        End Try

        ' The totals are rebuilt from the rows the grid holds at this point, so they start at zero
        ' on every keystroke.
        Dim plazasTotal As Integer = 0
        Dim plazasCubiertas As Integer = 0
        ' These hold the key of the previous group, so only a change of key between consecutive
        ' rows triggers shading.
        Dim fechaAnterior As String = ""
        Dim padreAnterior As String = ""

        For Each row As DataGridViewRow In DataGridView1VPETTSC.Rows

            ' Rows with a null contract type add nothing to either count, even when they have a
            ' worker.
            If row.Cells("TIPOCONTRATO").Value Is DBNull.Value Then
            Else

                If Trim(row.Cells("TIPOCONTRATO").Value) = "PRESENCIA SIN" Then
                    ' faltan is trimmed text turned into a Double. The sum is rounded back to
                    ' Integer on assignment, so 0 + 2.5 stores 2 under banker's rounding.
                    plazasTotal = plazasTotal + CDbl(Trim(row.Cells("faltan").Value))
                End If

                If row.Cells("TRABAJADOR").Value Is DBNull.Value Then
                Else
                    ' Each row whose contract type is PRESENCIA SIN and whose trimmed worker is
                    ' not empty adds exactly one, whatever its faltan value.
                    If Trim(row.Cells("TIPOCONTRATO").Value) = "PRESENCIA SIN" And Trim(row.Cells("TRABAJADOR").Value) <> "" Then
                        plazasCubiertas = plazasCubiertas + 1
                    End If
                End If

            End If

            ' The checkbox picks the grouping key. When checked, groups are runs of idpadre2
            ' shaded LightCoral; otherwise they are runs of FECHAINICIO shaded LightSalmon.
            If CheckBoxAgrup.Checked = True Then
                ' A null idpadre2 is skipped without updating padreAnterior, so it does not break
                ' the run it sits in.
                If row.Cells("idpadre2").Value Is DBNull.Value Then
                Else

                    ' Only the first row of each run of equal idpadre2 values is shaded, so the
                    ' grouping depends on the grid's row order. Because padreAnterior starts empty, the first
                    ' non-blank id always starts a new group.
                    If Trim(row.Cells("idpadre2").Value) = padreAnterior Then
                        padreAnterior = Trim(row.Cells("idpadre2").Value)
                    Else
                        row.Cells("cliente").Style.BackColor = Color.LightCoral()
                        row.Cells("subcliente").Style.BackColor = Color.LightCoral()
                        row.Cells("faltan").Style.BackColor = Color.LightCoral()
                        row.Cells("categoria").Style.BackColor = Color.LightCoral()
                        row.Cells("IDTRABAJADOR").Style.BackColor = Color.LightCoral()
                        row.Cells("TRABAJADOR").Style.BackColor = Color.LightCoral()
                        padreAnterior = Trim(row.Cells("idpadre2").Value)
                    End If

                End If

            Else
                ' Convert.ToString turns DBNull into an empty string, which equals the starting
                ' fechaAnterior, so leading rows with no start date are not shaded. For the dates
                ' A, A, B, only the first A row and the B row are coloured.
                If Trim(Convert.ToString(row.Cells("FECHAINICIO").Value)) = fechaAnterior Then
                Else
                    row.Cells("cliente").Style.BackColor = Color.LightSalmon()
                    row.Cells("subcliente").Style.BackColor = Color.LightSalmon()
                    row.Cells("faltan").Style.BackColor = Color.LightSalmon()
                    row.Cells("categoria").Style.BackColor = Color.LightSalmon()
                    row.Cells("IDTRABAJADOR").Style.BackColor = Color.LightSalmon()
                    row.Cells("TRABAJADOR").Style.BackColor = Color.LightSalmon()

                    fechaAnterior = Trim(Convert.ToString(row.Cells("FECHAINICIO").Value))
                End If

            End If


            ' A row is ticked in selpc only when BBDD is "2" and its trimmed reservation user
            ' equals the trimmed NOMBREACCESO. Rows that fail the test keep their current selpc
            ' value.
            If row.Cells("BBDD").Value IsNot DBNull.Value And row.Cells("USUARIORESERVA").Value IsNot DBNull.Value Then
                If Trim(row.Cells("BBDD").Value) = "2" And Trim(row.Cells("USUARIORESERVA").Value) = Trim(NOMBREACCESO) Then
                    row.Cells("selpc").Value = True
                End If
            End If

            If row.Cells("ESTADODOCUMENTO").Value Is DBNull.Value Then

            Else
                ' The codes H and F are rewritten to R and A before the colour checks run, so they
                ' get red or green in this same pass. Any other code keeps its value and its
                ' existing style.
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
                ' E gets black text rather than white, so it stays readable on yellow.
                If Trim(row.Cells("ESTADODOCUMENTO").Value) = "E" Then
                    row.Cells("ESTADODOCUMENTO").Style.BackColor = Color.Yellow
                    row.Cells("ESTADODOCUMENTO").Style.ForeColor = Color.Black
                End If

            End If


        Next

        Dim plazasSinCubrir As Integer

        ' Unfilled positions are the total minus the filled ones. For example, two rows with
        ' faltan 3 and 2, one of them with a worker, give plazasTotal = 5, plazasCubiertas = 1 and plazasSinCubrir = 4.
        plazasSinCubrir = plazasTotal - plazasCubiertas

        ' The Integer counts are converted to text implicitly when assigned to the labels.
        Label13VPETTSC.Text = plazasCubiertas
        Label15VPETTSC.Text = plazasSinCubrir
        ' This equals plazasTotal, the total number of positions. The labels show 1, 4 and 5 in the
        ' example above.
        Label11VPETTSC.Text = plazasCubiertas + plazasSinCubrir

    End Sub

    ''' <summary>
    ''' Same body as the category handler, run when the subclient box changes. Edits to the filter,
    ''' counting or colouring must be made in both handlers to keep them in step.
    ''' </summary>
    Private Sub TextBox3_TextChanged(sender As Object, e As EventArgs) Handles TextBox3br.TextChanged

        Dim query1 As String

        query1 = ""

        If TextBox3br.Text <> "" Then

            query1 = query1 & " and subcliente LIKE '%" & TextBox3br.Text.Replace("'", "''") & "%'"

        End If

        If TextBoxbproy.Text <> "" Then

            query1 = query1 & " and proyecto LIKE '%" & TextBoxbproy.Text.Replace("'", "''") & "%'"

        End If


        If TextBox5br.Text <> "" Then

            query1 = query1 & " and idtrabajador = '" & TextBox5br.Text.Replace("'", "''") & "'"

        End If

        If TextBox6br.Text <> "" Then

            query1 = query1 & " and  trabajador LIKE '%" & TextBox6br.Text.Replace("'", "''") & "%'"

        End If

        If TextBox7br.Text <> "" Then

            query1 = query1 & " and categoria LIKE '%" & TextBox7br.Text.Replace("'", "''") & "%'"

        End If

        Try
            ' Same filter as in the category handler: the client clause comes first, and any
            ' failure is swallowed before the grid pass.
            dt8p4.DefaultView.RowFilter = "cliente LIKE '%" & TextBox4br.Text.Replace("'", "''") & "%'" & query1
        Catch ex As Exception
        End Try

        Dim plazasTotal As Integer = 0
        Dim plazasCubiertas As Integer = 0
        Dim fechaAnterior As String = ""
        Dim padreAnterior As String = ""

        For Each row As DataGridViewRow In DataGridView1VPETTSC.Rows

            If row.Cells("TIPOCONTRATO").Value Is DBNull.Value Then
            Else

                If Trim(row.Cells("TIPOCONTRATO").Value) = "PRESENCIA SIN" Then
                    ' faltan is summed only for PRESENCIA SIN rows, with the same rounding back to
                    ' Integer as in the category handler.
                    plazasTotal = plazasTotal + CDbl(Trim(row.Cells("faltan").Value))
                End If

                If row.Cells("TRABAJADOR").Value Is DBNull.Value Then
                Else
                    If Trim(row.Cells("TIPOCONTRATO").Value) = "PRESENCIA SIN" And Trim(row.Cells("TRABAJADOR").Value) <> "" Then
                        plazasCubiertas = plazasCubiertas + 1
                    End If
                End If

            End If
            ' Grouping and shading follow the same checkbox choice, with padreAnterior and
            ' fechaAnterior reset to empty at the start of this call.
            If CheckBoxAgrup.Checked = True Then
                If row.Cells("idpadre2").Value Is DBNull.Value Then
                Else
                    If Trim(row.Cells("idpadre2").Value) = padreAnterior Then
                        padreAnterior = Trim(row.Cells("idpadre2").Value)
                    Else
                        row.Cells("cliente").Style.BackColor = Color.LightCoral()
                        row.Cells("subcliente").Style.BackColor = Color.LightCoral()
                        row.Cells("faltan").Style.BackColor = Color.LightCoral()
                        row.Cells("categoria").Style.BackColor = Color.LightCoral()
                        row.Cells("IDTRABAJADOR").Style.BackColor = Color.LightCoral()
                        row.Cells("TRABAJADOR").Style.BackColor = Color.LightCoral()
                        padreAnterior = Trim(row.Cells("idpadre2").Value)
                    End If

                End If

            Else
                If Trim(Convert.ToString(row.Cells("FECHAINICIO").Value)) = fechaAnterior Then
                Else
                    row.Cells("cliente").Style.BackColor = Color.LightSalmon()
                    row.Cells("subcliente").Style.BackColor = Color.LightSalmon()
                    row.Cells("faltan").Style.BackColor = Color.LightSalmon()
                    row.Cells("categoria").Style.BackColor = Color.LightSalmon()
                    row.Cells("IDTRABAJADOR").Style.BackColor = Color.LightSalmon()
                    row.Cells("TRABAJADOR").Style.BackColor = Color.LightSalmon()

                    fechaAnterior = Trim(Convert.ToString(row.Cells("FECHAINICIO").Value))
                End If
            End If
            ' Both reservation cells are checked for DBNull before Trim is applied to either
            ' value.
            If row.Cells("BBDD").Value IsNot DBNull.Value And row.Cells("USUARIORESERVA").Value IsNot DBNull.Value Then
                If Trim(row.Cells("BBDD").Value) = "2" And Trim(row.Cells("USUARIORESERVA").Value) = Trim(NOMBREACCESO) Then
                    row.Cells("selpc").Value = True
                End If
            End If

            If row.Cells("ESTADODOCUMENTO").Value Is DBNull.Value Then

            Else
                ' Status codes are remapped in the cell value itself, so the H and F codes no
                ' longer appear once this pass has run.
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

        ' Can go negative if more rows are filled than the faltan values add up to. For example,
        ' one filled row with faltan 0 gives -1.
        plazasSinCubrir = plazasTotal - plazasCubiertas

        Label13VPETTSC.Text = plazasCubiertas
        Label15VPETTSC.Text = plazasSinCubrir
        ' The sum equals plazasTotal, so the three labels always satisfy filled plus unfilled
        ' equals total.
        Label11VPETTSC.Text = plazasCubiertas + plazasSinCubrir

    End Sub

End Class
