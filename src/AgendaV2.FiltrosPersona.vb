' Filters the agenda table's default view from a set of search boxes, then restyles the rows the
' grid shows. Each of the five handlers builds the full RowFilter from every box, putting its own
' box's condition first. It assigns that filter to dtag.DefaultView and then walks DataGridViewAG2
' row by row to set icons, a highlight colour and a company label. The filter's state lives only
' in the box texts, so whichever box changed last replaces the whole previous filter. The clause
' list and the styling loop are copied into every handler, so a change to either must be made in
' all five.
Partial Public Class AgendaV2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the whole filter from every box, not just this one, so editing one box keeps the
    ''' other boxes' conditions. The box that fired comes first with no leading "and"; each other
    ''' non-empty box adds " and ...". For example, usu "ana" with sydania "2" gives "Nombre LIKE
    ''' '%ana%' and SYDANIA = '2'". The same clause list is repeated in each handler, so a new box or
    ''' renamed column has to be changed in all of them.
    ''' </summary>
    Private Sub TextBoxusu_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxusu.TextChanged
        Dim filtroadd As String = ""
        If TextBoxorg.Text <> "" Then
            filtroadd &= " and origen LIKE '%" & TextBoxorg.Text & "%'"
        End If
        If TextBoxact.Text <> "" Then
            filtroadd &= " and AG2PNOMBRE LIKE '%" & TextBoxact.Text & "%'"
        End If
        ' SYDANIA is an exact equality, not a substring match, so a partly typed value shows no rows
        ' until it matches in full.
        If TextBoxtti.Text <> "" Then
            filtroadd &= " and SYDANIA = '" & TextBoxtti.Text & "'"
        End If
        If TextBoxtra.Text <> "" Then
            filtroadd &= " and TRABAJADOR LIKE '%" & TextBoxtra.Text & "%'"
        End If
        If TextBoxemp.Text <> "" Then
            filtroadd &= " and empresa LIKE '%" & TextBoxemp.Text & "%'"
        End If
        If TextBoxtip.Text <> "" Then
            filtroadd &= " and AG2TNOMBRE LIKE '%" & TextBoxtip.Text & "%'"
        End If
        If TextBoxdet.Text <> "" Then
            ' Only the usu, det and rec texts go through Trim; the other boxes go in as typed, so
            ' a trailing space becomes part of the pattern: "ana " in a box without Trim matches
            ' only where "ana" is followed by a space.
            filtroadd &= " and AG2OBSERVACION LIKE '%" & Trim(TextBoxdet.Text) & "%'"
        End If
        If TextBoxrec.Text <> "" Then
            filtroadd &= " and AG2RNOMBRE LIKE '%" & Trim(TextBoxrec.Text) & "%'"
        End If
        ' Box text is pasted into the expression as typed. If assigning the resulting expression
        ' throws, the empty Catch discards the exception and the styling loop below still runs
        ' over whatever rows the grid holds.
        Try
            ' With the usu box emptied, the leading clause becomes Nombre LIKE '%%', which places
            ' no substring restriction, so the other boxes' clauses decide the rows.
            dtag.DefaultView.RowFilter = "Nombre LIKE '%" & Trim(TextBoxusu.Text) & "%'" & filtroadd
        Catch ex As Exception

        End Try

        ' Runs after every filter change, over the grid's current rows, setting each row's two
        ' icon cells, the ag2id colour and the EMPRESA label again.
        For Each row As DataGridViewRow In DataGridViewAG2.Rows
            ' Column 0 gets one of two icons, chosen only by whether agimagen holds a value or is
            ' DBNull.
            If row.Cells("agimagen").Value IsNot DBNull.Value Then
                row.Cells(0).Value = New Bitmap(My.Resources.lupaag)
            Else

                row.Cells(0).Value = New Bitmap(My.Resources.llamadox)
            End If
            ' Only the ag2id cell is coloured, and only when AGnet4 is "1". Nothing here sets a
            ' colour for other rows. The Object cell value is compared with a string literal,
            ' which compiles only with Option Strict Off, so the comparison is late-bound at run
            ' time.
            If row.Cells("AGnet4").Value = "1" Then
                row.Cells("ag2id").Style.BackColor = Color.LightSeaGreen
            End If

            ' Codes 1, 3, 5, 6, 9 and 4 are turned into short labels in the EMPRESA cell, and any
            ' other code leaves EMPRESA as it was. The Ifs are independent, but a row can match at
            ' most one because it holds a single code.
            If row.Cells("AG2EMPRESA").Value = "1" Then
                row.Cells("EMPRESA").Value = "ETT"


            End If
            If row.Cells("AG2EMPRESA").Value = "3" Then
                row.Cells("EMPRESA").Value = "OUT"

            End If
            If row.Cells("AG2EMPRESA").Value = "5" Then
                row.Cells("EMPRESA").Value = "ALD"
            End If
            If row.Cells("AG2EMPRESA").Value = "6" Then
                row.Cells("EMPRESA").Value = "RIA"

            End If
            If row.Cells("AG2EMPRESA").Value = "9" Then
                row.Cells("EMPRESA").Value = "HOR"

            End If
            If row.Cells("AG2EMPRESA").Value = "4" Then
                row.Cells("EMPRESA").Value = "EDU"

            End If
            ' Column 1 shows the state icon. "0" and "2" each map to one image. "1" splits on
            ' agescalado: "0" gives proceso and anything else gives escalado. Any other AG2ESTADO
            ' value leaves the cell unchanged.
            Select Case row.Cells("AG2ESTADO").Value
                Case "0"
                    row.Cells(1).Value = New Bitmap(My.Resources.ntarea)
                Case "1"
                    If row.Cells("agescalado").Value = "0" Then
                        row.Cells(1).Value = New Bitmap(My.Resources.proceso)
                    Else
                        row.Cells(1).Value = New Bitmap(My.Resources.escalado)
                    End If

                Case "2"
                    row.Cells(1).Value = New Bitmap(My.Resources.resu)
            End Select
        Next


    End Sub

    Private Sub TextBoxorg_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxorg.TextChanged
        Dim filtroadd As String = ""
        ' Because origen leads here, the usu clause moves into filtroadd. Clause order does not
        ' change which rows match, since every clause is joined with and.
        If TextBoxusu.Text <> "" Then
            filtroadd &= " and Nombre LIKE '%" & Trim(TextBoxusu.Text) & "%'"
        End If
        If TextBoxact.Text <> "" Then
            ' The capitalised And and Like parse the same as the lower-case forms, because
            ' filter-expression keywords are not case-sensitive.
            filtroadd &= " And AG2PNOMBRE Like '%" & TextBoxact.Text & "%'"
        End If
        If TextBoxtti.Text <> "" Then
            filtroadd &= " and SYDANIA = '" & TextBoxtti.Text & "'"
        End If
        If TextBoxtra.Text <> "" Then
            filtroadd &= " and TRABAJADOR LIKE '%" & TextBoxtra.Text & "%'"
        End If
        If TextBoxemp.Text <> "" Then
            filtroadd &= " and empresa LIKE '%" & TextBoxemp.Text & "%'"
        End If
        If TextBoxtip.Text <> "" Then
            filtroadd &= " and AG2TNOMBRE LIKE '%" & TextBoxtip.Text & "%'"
        End If
        If TextBoxdet.Text <> "" Then
            filtroadd &= " and AG2OBSERVACION LIKE '%" & Trim(TextBoxdet.Text) & "%'"
        End If
        If TextBoxrec.Text <> "" Then
            filtroadd &= " and AG2RNOMBRE LIKE '%" & Trim(TextBoxrec.Text) & "%'"
        End If
        Try
            ' IsNull(origen, '') turns a null origen into an empty string, so an emptied box
            ' (pattern '%%') still keeps rows with no origen. The other handlers test origen
            ' without IsNull, and only when this box is non-empty.
            dtag.DefaultView.RowFilter = "IsNull(origen, '') LIKE '%" & TextBoxorg.Text & "%'" & filtroadd
        Catch ex As Exception

        End Try

        ' Same styling pass as in the usu handler; a change to icons, colour or company codes
        ' there must be copied here.
        For Each row As DataGridViewRow In DataGridViewAG2.Rows
            If row.Cells("agimagen").Value IsNot DBNull.Value Then
                row.Cells(0).Value = New Bitmap(My.Resources.lupaag)
            Else
                row.Cells(0).Value = New Bitmap(My.Resources.llamadox)
            End If
            If row.Cells("AGnet4").Value = "1" Then
                row.Cells("ag2id").Style.BackColor = Color.LightSeaGreen
            End If

            If row.Cells("AG2EMPRESA").Value = "1" Then
                row.Cells("EMPRESA").Value = "ETT"


            End If
            If row.Cells("AG2EMPRESA").Value = "3" Then
                row.Cells("EMPRESA").Value = "OUT"

            End If
            If row.Cells("AG2EMPRESA").Value = "5" Then
                row.Cells("EMPRESA").Value = "ALD"
            End If
            If row.Cells("AG2EMPRESA").Value = "6" Then
                row.Cells("EMPRESA").Value = "RIA"

            End If
            If row.Cells("AG2EMPRESA").Value = "9" Then
                row.Cells("EMPRESA").Value = "HOR"

            End If
            If row.Cells("AG2EMPRESA").Value = "4" Then
                row.Cells("EMPRESA").Value = "EDU"

            End If
            Select Case row.Cells("AG2ESTADO").Value
                Case "0"
                    row.Cells(1).Value = New Bitmap(My.Resources.ntarea)
                Case "1"
                    If row.Cells("agescalado").Value = "0" Then
                        row.Cells(1).Value = New Bitmap(My.Resources.proceso)
                    Else
                        row.Cells(1).Value = New Bitmap(My.Resources.escalado)
                    End If

                Case "2"
                    row.Cells(1).Value = New Bitmap(My.Resources.resu)
            End Select
        Next


    End Sub

    Private Sub TextBoxact_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxact.TextChanged
        Dim filtroadd As String = ""
        ' This handler mirrors the usu one with AG2PNOMBRE leading. The other eight boxes are
        ' checked in a fixed order, and each adds its clause only when its text is non-empty.
        If TextBoxusu.Text <> "" Then
            filtroadd &= " and Nombre LIKE '%" & Trim(TextBoxusu.Text) & "%'"
        End If
        If TextBoxorg.Text <> "" Then
            filtroadd &= " And origen LIKE '%" & TextBoxorg.Text & "%'"
        End If
        If TextBoxtti.Text <> "" Then
            filtroadd &= " And SYDANIA = '" & TextBoxtti.Text & "'"
        End If
        If TextBoxtra.Text <> "" Then
            filtroadd &= " and TRABAJADOR LIKE '%" & TextBoxtra.Text & "%'"
        End If
        If TextBoxemp.Text <> "" Then
            filtroadd &= " and empresa LIKE '%" & TextBoxemp.Text & "%'"
        End If
        If TextBoxtip.Text <> "" Then
            filtroadd &= " and AG2TNOMBRE LIKE '%" & TextBoxtip.Text & "%'"
        End If
        If TextBoxdet.Text <> "" Then
            filtroadd &= " and AG2OBSERVACION LIKE '%" & Trim(TextBoxdet.Text) & "%'"
        End If
        If TextBoxrec.Text <> "" Then
            filtroadd &= " and AG2RNOMBRE LIKE '%" & Trim(TextBoxrec.Text) & "%'"
        End If
        Try
            ' The leading space before IsNull does not affect parsing. As in the origen handler,
            ' IsNull keeps rows with a null AG2PNOMBRE when the box is emptied: an empty act box
            ' gives " IsNull(AG2PNOMBRE, '') Like '%%'" followed by the other clauses.
            dtag.DefaultView.RowFilter = " IsNull(AG2PNOMBRE, '') Like '%" & TextBoxact.Text & "%'" & filtroadd
        Catch ex As Exception

        End Try

        ' Same styling loop again, run on the rows left after the AG2PNOMBRE filter.
        For Each row As DataGridViewRow In DataGridViewAG2.Rows
            If row.Cells("agimagen").Value IsNot DBNull.Value Then
                row.Cells(0).Value = New Bitmap(My.Resources.lupaag)
            Else
                row.Cells(0).Value = New Bitmap(My.Resources.llamadox)
            End If
            If row.Cells("AGnet4").Value = "1" Then
                row.Cells("ag2id").Style.BackColor = Color.LightSeaGreen
            End If

            If row.Cells("AG2EMPRESA").Value = "1" Then
                row.Cells("EMPRESA").Value = "ETT"


            End If
            If row.Cells("AG2EMPRESA").Value = "3" Then
                row.Cells("EMPRESA").Value = "OUT"

            End If
            If row.Cells("AG2EMPRESA").Value = "5" Then
                row.Cells("EMPRESA").Value = "ALD"
            End If
            If row.Cells("AG2EMPRESA").Value = "6" Then
                row.Cells("EMPRESA").Value = "RIA"

            End If
            If row.Cells("AG2EMPRESA").Value = "9" Then
                row.Cells("EMPRESA").Value = "HOR"

            End If
            If row.Cells("AG2EMPRESA").Value = "4" Then
                row.Cells("EMPRESA").Value = "EDU"

            End If
            Select Case row.Cells("AG2ESTADO").Value
                Case "0"
                    row.Cells(1).Value = New Bitmap(My.Resources.ntarea)
                Case "1"
                    If row.Cells("agescalado").Value = "0" Then
                        row.Cells(1).Value = New Bitmap(My.Resources.proceso)
                    Else
                        row.Cells(1).Value = New Bitmap(My.Resources.escalado)
                    End If

                Case "2"
                    row.Cells(1).Value = New Bitmap(My.Resources.resu)
            End Select
        Next


    End Sub

    ''' <summary>
    ''' Same rebuild with SYDANIA leading. Its condition is an equality rather than LIKE, so the box
    ''' filters on its full value only.
    ''' </summary>
    Private Sub TextBoxtti_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxtti.TextChanged
        Dim filtroadd As String = ""
        ' No LIKE clause leads in this handler, so all eight other boxes, usu included, go into
        ' filtroadd. When it is non-empty it therefore always starts with the five characters "
        ' and " or " And ".
        If TextBoxusu.Text <> "" Then
            filtroadd &= " and Nombre LIKE '%" & Trim(TextBoxusu.Text) & "%'"
        End If
        If TextBoxorg.Text <> "" Then
            filtroadd &= " And origen LIKE '%" & TextBoxorg.Text & "%'"
        End If
        If TextBoxact.Text <> "" Then
            filtroadd &= " And AG2PNOMBRE Like '%" & TextBoxact.Text & "%'"
        End If
        If TextBoxtra.Text <> "" Then
            filtroadd &= " And TRABAJADOR Like '%" & TextBoxtra.Text & "%'"
        End If
        If TextBoxemp.Text <> "" Then
            filtroadd &= " and empresa LIKE '%" & TextBoxemp.Text & "%'"
        End If
        If TextBoxtip.Text <> "" Then
            filtroadd &= " and AG2TNOMBRE LIKE '%" & TextBoxtip.Text & "%'"
        End If
        If TextBoxdet.Text <> "" Then
            filtroadd &= " and AG2OBSERVACION LIKE '%" & Trim(TextBoxdet.Text) & "%'"
        End If
        If TextBoxrec.Text <> "" Then
            filtroadd &= " and AG2RNOMBRE LIKE '%" & Trim(TextBoxrec.Text) & "%'"
        End If
        Try
            ' An empty sydania box adds no SYDANIA clause, as the other handlers skip it.
            If TextBoxtti.Text = "" Then
                ' Mid from position 6 drops that five-character prefix so the first appended
                ' clause leads: " and Nombre LIKE '%ana%'" becomes "Nombre LIKE '%ana%'". With
                ' every box empty, filtroadd is "", Mid returns "" and the empty RowFilter shows
                ' all rows.
                dtag.DefaultView.RowFilter = Mid(filtroadd, 6)
            Else
                ' Here the equality leads and filtroadd's own prefix joins it to the rest. For
                ' example, tti "2" with tra "lu" gives "SYDANIA = '2' And TRABAJADOR Like '%lu%'".
                dtag.DefaultView.RowFilter = "SYDANIA = '" & TextBoxtti.Text & "'" & filtroadd
            End If
        Catch ex As Exception

        End Try

        ' Identical styling pass, run over the rows that remain after the SYDANIA filter above.
        For Each row As DataGridViewRow In DataGridViewAG2.Rows
            If row.Cells("agimagen").Value IsNot DBNull.Value Then
                row.Cells(0).Value = New Bitmap(My.Resources.lupaag)


            Else
                row.Cells(0).Value = New Bitmap(My.Resources.llamadox)
            End If
            ' Rows whose AGnet4 is not "1" get no colour assignment here, as in the other
            ' handlers.
            If row.Cells("AGnet4").Value = "1" Then
                row.Cells("ag2id").Style.BackColor = Color.LightSeaGreen
            End If

            If row.Cells("AG2EMPRESA").Value = "1" Then
                row.Cells("EMPRESA").Value = "ETT"


            End If
            If row.Cells("AG2EMPRESA").Value = "3" Then
                row.Cells("EMPRESA").Value = "OUT"

            End If
            If row.Cells("AG2EMPRESA").Value = "5" Then
                row.Cells("EMPRESA").Value = "ALD"
            End If
            If row.Cells("AG2EMPRESA").Value = "6" Then
                row.Cells("EMPRESA").Value = "RIA"

            End If
            If row.Cells("AG2EMPRESA").Value = "9" Then
                row.Cells("EMPRESA").Value = "HOR"

            End If
            If row.Cells("AG2EMPRESA").Value = "4" Then
                row.Cells("EMPRESA").Value = "EDU"

            End If
            ' The state-icon mapping here must match the other handlers, or the icons would depend
            ' on which box was edited last.
            Select Case row.Cells("AG2ESTADO").Value
                Case "0"
                    row.Cells(1).Value = New Bitmap(My.Resources.ntarea)
                Case "1"
                    If row.Cells("agescalado").Value = "0" Then
                        row.Cells(1).Value = New Bitmap(My.Resources.proceso)
                    Else
                        row.Cells(1).Value = New Bitmap(My.Resources.escalado)
                    End If

                Case "2"
                    row.Cells(1).Value = New Bitmap(My.Resources.resu)
            End Select
        Next


    End Sub

    Private Sub TextBoxtra_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxtra.TextChanged
        Dim filtroadd As String = ""
        ' This handler rebuilds the filter with TRABAJADOR leading. That clause is a plain
        ' substring match, without IsNull and without Trim.
        If TextBoxusu.Text <> "" Then
            filtroadd &= " and Nombre LIKE '%" & Trim(TextBoxusu.Text) & "%'"
        End If
        If TextBoxorg.Text <> "" Then
            filtroadd &= " And origen LIKE '%" & TextBoxorg.Text & "%'"
        End If
        If TextBoxtti.Text <> "" Then
            filtroadd &= " And SYDANIA = '" & TextBoxtti.Text & "'"
        End If
        If TextBoxact.Text <> "" Then
            filtroadd &= " and AG2PNOMBRE Like '%" & TextBoxact.Text & "%'"
        End If
        If TextBoxemp.Text <> "" Then
            filtroadd &= " and empresa LIKE '%" & TextBoxemp.Text & "%'"
        End If
        If TextBoxtip.Text <> "" Then
            filtroadd &= " and AG2TNOMBRE LIKE '%" & TextBoxtip.Text & "%'"
        End If
        If TextBoxdet.Text <> "" Then
            filtroadd &= " and AG2OBSERVACION LIKE '%" & Trim(TextBoxdet.Text) & "%'"
        End If
        If TextBoxrec.Text <> "" Then
            filtroadd &= " and AG2RNOMBRE LIKE '%" & Trim(TextBoxrec.Text) & "%'"
        End If
        Try
            ' For example, tra "lu" with org "mad" gives "TRABAJADOR LIKE '%lu%' And origen LIKE
            ' '%mad%'", and adding usu " ana " appends " and Nombre LIKE '%ana%'" after it,
            ' because the usu text is trimmed.
            dtag.DefaultView.RowFilter = "TRABAJADOR LIKE '%" & TextBoxtra.Text & "%'" & filtroadd
        Catch ex As Exception

        End Try

        ' Last copy of the styling loop. The handlers share no helper, so the icon, colour and
        ' company-code rules live separately in each copy.
        For Each row As DataGridViewRow In DataGridViewAG2.Rows
            If row.Cells("agimagen").Value IsNot DBNull.Value Then
                row.Cells(0).Value = New Bitmap(My.Resources.lupaag)
            Else
                row.Cells(0).Value = New Bitmap(My.Resources.llamadox)
            End If
            If row.Cells("AGnet4").Value = "1" Then
                row.Cells("ag2id").Style.BackColor = Color.LightSeaGreen
            End If

            ' The same six codes are mapped here as above; a new code has to be added to this list
            ' in every handler.
            If row.Cells("AG2EMPRESA").Value = "1" Then
                row.Cells("EMPRESA").Value = "ETT"


            End If
            If row.Cells("AG2EMPRESA").Value = "3" Then
                row.Cells("EMPRESA").Value = "OUT"

            End If
            If row.Cells("AG2EMPRESA").Value = "5" Then
                row.Cells("EMPRESA").Value = "ALD"
            End If
            If row.Cells("AG2EMPRESA").Value = "6" Then
                row.Cells("EMPRESA").Value = "RIA"

            End If
            If row.Cells("AG2EMPRESA").Value = "9" Then
                row.Cells("EMPRESA").Value = "HOR"

            End If
            If row.Cells("AG2EMPRESA").Value = "4" Then
                row.Cells("EMPRESA").Value = "EDU"

            End If
            ' A value outside "0", "1" and "2" matches no Case, so column 1 keeps whatever image
            ' it already held.
            Select Case row.Cells("AG2ESTADO").Value
                Case "0"
                    row.Cells(1).Value = New Bitmap(My.Resources.ntarea)
                Case "1"
                    If row.Cells("agescalado").Value = "0" Then
                        row.Cells(1).Value = New Bitmap(My.Resources.proceso)
                    Else
                        row.Cells(1).Value = New Bitmap(My.Resources.escalado)
                    End If

                Case "2"
                    row.Cells(1).Value = New Bitmap(My.Resources.resu)
            End Select
        Next
    End Sub


End Class
