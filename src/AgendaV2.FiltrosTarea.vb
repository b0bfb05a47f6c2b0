' Filters the task rows as the user types in TextBoxemp, TextBoxtip, TextBoxdet or TextBoxrec,
' then redraws icons, colours and labels in DataGridViewAG2. Each of the four handlers rebuilds
' the whole RowFilter of dtag's default view from scratch. The box that raised the event gives the
' leading clause, wrapped in IsNull, and each of the other eight boxes adds one AND clause when it
' is not empty. No earlier filter string is kept, so the result depends only on what the nine
' boxes hold at that moment, not on the order in which they were typed. After the filter is set,
' every handler walks the grid rows and decorates them in the same way.
Partial Public Class AgendaV2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Raised on every keystroke in TextBoxemp, so each character typed re-filters and re-decorates
    ''' the whole grid.
    ''' </summary>
    Private Sub TextBoxemp_TextChanged(sender As Object, e As EventArgs) Handles TextBoxemp.TextChanged
        Dim filtroadd As String
        ' Every clause added to filtroadd starts with " and", so it can only follow the leading clause
        ' set below. That clause is always present, even when its own box is empty.
        filtroadd = ""
        ' TextBoxusu, TextBoxdet and TextBoxrec are trimmed before use. The other boxes go in as
        ' typed, so a trailing space becomes part of the LIKE pattern and only matches values that
        ' contain that space.
        If TextBoxusu.Text <> "" Then
            filtroadd = filtroadd & " and Nombre LIKE '%" & Trim(TextBoxusu.Text) & "%'"
        End If
        If TextBoxorg.Text <> "" Then
            filtroadd = filtroadd & " And origen LIKE '%" & TextBoxorg.Text & "%'"
        End If
        If TextBoxtti.Text <> "" Then
            ' SYDANIA is the only exact match. Every other box matches a substring through LIKE with %
            ' on both sides.
            filtroadd = filtroadd & " And SYDANIA = '" & TextBoxtti.Text & "'"
        End If
        If TextBoxact.Text <> "" Then
            filtroadd = filtroadd & " and AG2PNOMBRE Like '%" & TextBoxact.Text & "%'"

        End If
        If TextBoxtra.Text <> "" Then
            filtroadd = filtroadd & " and TRABAJADOR LIKE '%" & TextBoxtra.Text & "%'"
        End If
        If TextBoxtip.Text <> "" Then
            filtroadd = filtroadd & " And AG2TNOMBRE Like '%" & TextBoxtip.Text & "%'"
        End If
        If TextBoxdet.Text <> "" Then
            filtroadd = filtroadd & " and AG2OBSERVACION LIKE '%" & Trim(TextBoxdet.Text) & "%'"
        End If
        If TextBoxrec.Text <> "" Then
            filtroadd = filtroadd & " and AG2RNOMBRE LIKE '%" & Trim(TextBoxrec.Text) & "%'"
        End If

        ' If setting RowFilter throws, the exception is discarded and the row loop below still
        ' runs. This happens, for instance, when a box holds a quote that ends the literal early
        ' and leaves an expression that cannot be parsed.
        Try
            ' Example: company "AB" and user " Ana " give "IsNull(empresa, '') LIKE '%AB%' and
            ' Nombre LIKE '%Ana%'". The expression's AND is case-insensitive, so mixed "and" and
            ' "And" both work.
            dtag.DefaultView.RowFilter = "IsNull(empresa, '') LIKE '%" & TextBoxemp.Text & "%'" & filtroadd
        Catch ex As Exception
        End Try


        ' Runs after the filter is applied, so it decorates the rows the grid holds at that point.
        ' Cell 0 and cell 1 are image cells, addressed by index rather than by name.
        For Each dgvr As DataGridViewRow In DataGridViewAG2.Rows
            ' A row whose agimagen value is not DBNull gets the lupaag image; a null agimagen gets
            ' llamadox.
            If dgvr.Cells("agimagen").Value IsNot DBNull.Value Then
                dgvr.Cells(0).Value = New Bitmap(My.Resources.lupaag)
            Else
                dgvr.Cells(0).Value = New Bitmap(My.Resources.llamadox)
            End If
            ' Only AGnet4 equal to "1" sets a colour. Rows with any other value keep whatever back
            ' colour the ag2id cell already has.
            If dgvr.Cells("AGnet4").Value = "1" Then
                dgvr.Cells("ag2id").Style.BackColor = Color.LightSeaGreen
            End If

            ' These six Ifs test one cell against distinct codes, so at most one matches per row.
            ' Codes 1, 3, 4, 5, 6 and 9 map to a three-letter label; any other code leaves the
            ' EMPRESA cell unchanged.
            If dgvr.Cells("AG2EMPRESA").Value = "1" Then
                dgvr.Cells("EMPRESA").Value = "ETT"
            End If
            If dgvr.Cells("AG2EMPRESA").Value = "3" Then
                dgvr.Cells("EMPRESA").Value = "OUT"
            End If
            If dgvr.Cells("AG2EMPRESA").Value = "5" Then
                dgvr.Cells("EMPRESA").Value = "ALD"
            End If
            If dgvr.Cells("AG2EMPRESA").Value = "6" Then
                dgvr.Cells("EMPRESA").Value = "RIA"
            End If
            If dgvr.Cells("AG2EMPRESA").Value = "9" Then
                dgvr.Cells("EMPRESA").Value = "HOR"
            End If
            If dgvr.Cells("AG2EMPRESA").Value = "4" Then
                dgvr.Cells("EMPRESA").Value = "EDU"
            End If
            ' AG2ESTADO "0" shows ntarea and "2" shows resu. A value outside 0 to 2 leaves cell 1
            ' as it was.
            Select Case dgvr.Cells("AG2ESTADO").Value
                Case "0"
                    dgvr.Cells(1).Value = New Bitmap(My.Resources.ntarea)
                Case "1"
                    ' Within state "1", only agescalado exactly "0" gives proceso; every other
                    ' agescalado value, not just "1", gives escalado.
                    If dgvr.Cells("agescalado").Value = "0" Then
                        dgvr.Cells(1).Value = New Bitmap(My.Resources.proceso)
                    Else
                        dgvr.Cells(1).Value = New Bitmap(My.Resources.escalado)
                    End If
                Case "2"
                    dgvr.Cells(1).Value = New Bitmap(My.Resources.resu)
            End Select
        Next
    End Sub
    ''' <summary>
    ''' Works like the TextBoxemp handler, but with AG2TNOMBRE as the leading clause and the
    ''' TextBoxemp contents moved into the added clauses.
    ''' </summary>
    Private Sub TextBoxtip_TextChanged(sender As Object, e As EventArgs) Handles TextBoxtip.TextChanged
        Dim filtroadd As String
        filtroadd = ""
        If TextBoxusu.Text <> "" Then
            filtroadd = filtroadd & " and Nombre LIKE '%" & Trim(TextBoxusu.Text) & "%'"
        End If
        If TextBoxorg.Text <> "" Then
            filtroadd = filtroadd & " And origen LIKE '%" & TextBoxorg.Text & "%'"
        End If
        If TextBoxtti.Text <> "" Then
            filtroadd = filtroadd & " And SYDANIA = '" & TextBoxtti.Text & "'"
        End If
        If TextBoxact.Text <> "" Then
            filtroadd = filtroadd & " and AG2PNOMBRE Like '%" & TextBoxact.Text & "%'"

        End If
        If TextBoxtra.Text <> "" Then
            filtroadd = filtroadd & " and TRABAJADOR LIKE '%" & TextBoxtra.Text & "%'"
        End If
        ' Here empresa has no IsNull and the clause is added only when TextBoxemp is not empty.
        ' Rows with a null empresa are therefore dropped as soon as that box has text, just as
        ' they are when TextBoxemp leads with a non-empty pattern.
        If TextBoxemp.Text <> "" Then
            filtroadd = filtroadd & " And empresa LIKE '%" & TextBoxemp.Text & "%'"
        End If
        If TextBoxdet.Text <> "" Then
            filtroadd = filtroadd & " And AG2OBSERVACION Like '%" & Trim(TextBoxdet.Text) & "%'"
        End If
        If TextBoxrec.Text <> "" Then
            filtroadd = filtroadd & " and AG2RNOMBRE LIKE '%" & Trim(TextBoxrec.Text) & "%'"
        End If

        Try
            ' IsNull turns a null AG2TNOMBRE into '' so that an empty TextBoxtip, whose pattern is
            ' '%%', still keeps rows where the column is null. Example: TextBoxtip "Vis" with
            ' TextBoxdet " fuga " gives "IsNull(AG2TNOMBRE, '') Like '%Vis%' And AG2OBSERVACION
            ' Like '%fuga%'".
            dtag.DefaultView.RowFilter = "IsNull(AG2TNOMBRE, '') Like '%" & TextBoxtip.Text & "%'" & filtroadd
        Catch ex As Exception
        End Try
        For Each dgvr As DataGridViewRow In DataGridViewAG2.Rows
            If dgvr.Cells("agimagen").Value IsNot DBNull.Value Then
                dgvr.Cells(0).Value = New Bitmap(My.Resources.lupaag)
            Else
                dgvr.Cells(0).Value = New Bitmap(My.Resources.llamadox)
            End If
            If dgvr.Cells("AGnet4").Value = "1" Then
                dgvr.Cells("ag2id").Style.BackColor = Color.LightSeaGreen
            End If

            If dgvr.Cells("AG2EMPRESA").Value = "1" Then
                dgvr.Cells("EMPRESA").Value = "ETT"
            End If
            If dgvr.Cells("AG2EMPRESA").Value = "3" Then
                dgvr.Cells("EMPRESA").Value = "OUT"
            End If
            If dgvr.Cells("AG2EMPRESA").Value = "5" Then
                dgvr.Cells("EMPRESA").Value = "ALD"
            End If
            If dgvr.Cells("AG2EMPRESA").Value = "6" Then
                dgvr.Cells("EMPRESA").Value = "RIA"
            End If
            If dgvr.Cells("AG2EMPRESA").Value = "9" Then
                dgvr.Cells("EMPRESA").Value = "HOR"
            End If
            If dgvr.Cells("AG2EMPRESA").Value = "4" Then
                dgvr.Cells("EMPRESA").Value = "EDU"
            End If
            Select Case dgvr.Cells("AG2ESTADO").Value
                Case "0"
                    dgvr.Cells(1).Value = New Bitmap(My.Resources.ntarea)
                Case "1"
                    If dgvr.Cells("agescalado").Value = "0" Then
                        dgvr.Cells(1).Value = New Bitmap(My.Resources.proceso)
                    Else
                        dgvr.Cells(1).Value = New Bitmap(My.Resources.escalado)
                    End If
                Case "2"
                    dgvr.Cells(1).Value = New Bitmap(My.Resources.resu)
            End Select
        Next
    End Sub
    ''' <summary>
    ''' Same structure again, with AG2OBSERVACION leading. The clause for TextBoxdet's own box is
    ''' trimmed here as well, so it matches the clause the other handlers build from TextBoxdet.
    ''' </summary>
    Private Sub TextBoxdet_TextChanged(sender As Object, e As EventArgs) Handles TextBoxdet.TextChanged
        Dim filtroadd As String
        filtroadd = ""
        If TextBoxusu.Text <> "" Then
            filtroadd = filtroadd & " and Nombre LIKE '%" & Trim(TextBoxusu.Text) & "%'"
        End If
        If TextBoxorg.Text <> "" Then
            filtroadd = filtroadd & " And origen LIKE '%" & TextBoxorg.Text & "%'"
        End If
        If TextBoxtti.Text <> "" Then
            filtroadd = filtroadd & " And SYDANIA = '" & TextBoxtti.Text & "'"
        End If
        If TextBoxact.Text <> "" Then
            filtroadd = filtroadd & " and AG2PNOMBRE Like '%" & TextBoxact.Text & "%'"

        End If
        If TextBoxtra.Text <> "" Then
            filtroadd = filtroadd & " and TRABAJADOR LIKE '%" & TextBoxtra.Text & "%'"
        End If
        If TextBoxemp.Text <> "" Then
            filtroadd = filtroadd & " And empresa LIKE '%" & TextBoxemp.Text & "%'"
        End If
        If TextBoxtip.Text <> "" Then
            filtroadd = filtroadd & " And AG2TNOMBRE Like '%" & TextBoxtip.Text & "%'"
        End If
        If TextBoxrec.Text <> "" Then
            filtroadd = filtroadd & " And AG2RNOMBRE Like '%" & Trim(TextBoxrec.Text) & "%'"
        End If



        Try
            ' The box is trimmed inside the pattern as well. A box holding only spaces therefore
            ' gives '%%' and filters nothing out on this column, the same as an empty box.
            dtag.DefaultView.RowFilter = "IsNull(AG2OBSERVACION, '') Like '%" & Trim(TextBoxdet.Text) & "%'" & filtroadd
        Catch ex As Exception
        End Try



        ' This decoration loop is identical in all four handlers, so a change to icons, colours or
        ' labels has to be made in each of them.
        For Each dgvr As DataGridViewRow In DataGridViewAG2.Rows
            If dgvr.Cells("agimagen").Value IsNot DBNull.Value Then
                dgvr.Cells(0).Value = New Bitmap(My.Resources.lupaag)
            Else
                dgvr.Cells(0).Value = New Bitmap(My.Resources.llamadox)
            End If
            If dgvr.Cells("AGnet4").Value = "1" Then
                dgvr.Cells("ag2id").Style.BackColor = Color.LightSeaGreen
            End If

            If dgvr.Cells("AG2EMPRESA").Value = "1" Then
                dgvr.Cells("EMPRESA").Value = "ETT"
            End If
            If dgvr.Cells("AG2EMPRESA").Value = "3" Then
                dgvr.Cells("EMPRESA").Value = "OUT"
            End If
            If dgvr.Cells("AG2EMPRESA").Value = "5" Then
                dgvr.Cells("EMPRESA").Value = "ALD"
            End If
            If dgvr.Cells("AG2EMPRESA").Value = "6" Then
                dgvr.Cells("EMPRESA").Value = "RIA"
            End If
            If dgvr.Cells("AG2EMPRESA").Value = "9" Then
                dgvr.Cells("EMPRESA").Value = "HOR"
            End If
            If dgvr.Cells("AG2EMPRESA").Value = "4" Then
                dgvr.Cells("EMPRESA").Value = "EDU"
            End If
            Select Case dgvr.Cells("AG2ESTADO").Value
                Case "0"
                    dgvr.Cells(1).Value = New Bitmap(My.Resources.ntarea)
                Case "1"
                    If dgvr.Cells("agescalado").Value = "0" Then
                        dgvr.Cells(1).Value = New Bitmap(My.Resources.proceso)
                    Else
                        dgvr.Cells(1).Value = New Bitmap(My.Resources.escalado)
                    End If
                Case "2"
                    dgvr.Cells(1).Value = New Bitmap(My.Resources.resu)
            End Select
        Next
    End Sub
    ''' <summary>
    ''' Last of the four handlers, with AG2RNOMBRE leading. It appends the other eight boxes in the
    ''' same order as the TextBoxdet handler, replacing the TextBoxrec clause with one for
    ''' TextBoxdet.
    ''' </summary>
    Private Sub TextBoxrec_TextChanged(sender As Object, e As EventArgs) Handles TextBoxrec.TextChanged
        Dim filtroadd As String
        filtroadd = ""
        If TextBoxusu.Text <> "" Then
            filtroadd = filtroadd & " and Nombre LIKE '%" & Trim(TextBoxusu.Text) & "%'"
        End If
        If TextBoxorg.Text <> "" Then
            filtroadd = filtroadd & " And origen LIKE '%" & TextBoxorg.Text & "%'"
        End If
        If TextBoxtti.Text <> "" Then
            filtroadd = filtroadd & " And SYDANIA = '" & TextBoxtti.Text & "'"
        End If
        If TextBoxact.Text <> "" Then
            filtroadd = filtroadd & " and AG2PNOMBRE Like '%" & TextBoxact.Text & "%'"

        End If
        If TextBoxtra.Text <> "" Then
            filtroadd = filtroadd & " and TRABAJADOR LIKE '%" & TextBoxtra.Text & "%'"
        End If
        If TextBoxemp.Text <> "" Then
            filtroadd = filtroadd & " And empresa LIKE '%" & TextBoxemp.Text & "%'"
        End If
        If TextBoxtip.Text <> "" Then
            filtroadd = filtroadd & " And AG2TNOMBRE Like '%" & TextBoxtip.Text & "%'"
        End If
        If TextBoxdet.Text <> "" Then
            filtroadd = filtroadd & " And AG2OBSERVACION Like '%" & Trim(TextBoxdet.Text) & "%'"
        End If
        Try
            ' TextBoxrec is trimmed both here and where the other handlers add it, so leading or
            ' trailing spaces never reach the AG2RNOMBRE pattern.
            dtag.DefaultView.RowFilter = "IsNull(AG2RNOMBRE, '') Like '%" & Trim(TextBoxrec.Text) & "%'" & filtroadd
        Catch ex As Exception
        End Try

        ' The labels written to the EMPRESA cell change only what the grid displays. The filter
        ' above tests the empresa column of dtag, and this loop assigns nothing to it.
        For Each dgvr As DataGridViewRow In DataGridViewAG2.Rows
            If dgvr.Cells("agimagen").Value IsNot DBNull.Value Then
                dgvr.Cells(0).Value = New Bitmap(My.Resources.lupaag)
            Else
                dgvr.Cells(0).Value = New Bitmap(My.Resources.llamadox)
            End If
            If dgvr.Cells("AGnet4").Value = "1" Then
                dgvr.Cells("ag2id").Style.BackColor = Color.LightSeaGreen
            End If

            If dgvr.Cells("AG2EMPRESA").Value = "1" Then
                dgvr.Cells("EMPRESA").Value = "ETT"
            End If
            If dgvr.Cells("AG2EMPRESA").Value = "3" Then
                dgvr.Cells("EMPRESA").Value = "OUT"
            End If
            If dgvr.Cells("AG2EMPRESA").Value = "5" Then
                dgvr.Cells("EMPRESA").Value = "ALD"
            End If
            If dgvr.Cells("AG2EMPRESA").Value = "6" Then
                dgvr.Cells("EMPRESA").Value = "RIA"
            End If
            If dgvr.Cells("AG2EMPRESA").Value = "9" Then
                dgvr.Cells("EMPRESA").Value = "HOR"
            End If
            If dgvr.Cells("AG2EMPRESA").Value = "4" Then
                dgvr.Cells("EMPRESA").Value = "EDU"
            End If
            ' Select Case compares the cell value with each string case. As in the other handlers,
            ' cell 1 changes only for the three listed states.
            Select Case dgvr.Cells("AG2ESTADO").Value
                Case "0"
                    dgvr.Cells(1).Value = New Bitmap(My.Resources.ntarea)
                Case "1"
                    If dgvr.Cells("agescalado").Value = "0" Then
                        dgvr.Cells(1).Value = New Bitmap(My.Resources.proceso)
                    Else
                        dgvr.Cells(1).Value = New Bitmap(My.Resources.escalado)
                    End If
                Case "2"
                    dgvr.Cells(1).Value = New Bitmap(My.Resources.resu)
            End Select
        Next
    End Sub

End Class
