' Searches candidate records in the trabajador table using checkbox filters and a date range, then
' shows the matches in DataGridView1. Button1_Click builds one WHERE clause in three stages:
' AND-joined presence conditions, an OR group of star ratings wrapped in parentheses, and a
' parameterised date range that is always added. The class fields carry those fragments and flags
' within each search. The two date pickers keep the start date no later than the end date.
' Double-clicking a row passes the row's code to DatosCandidato through CodigoCandidato.
Imports System.Data.SqlClient

Public Class DatosTrabajadorConFiltros
    ''' <summary>
    ''' Holds "1", "2" or "6", set by whichever of CheckBox9, CheckBox10 or CheckBox11 was checked
    ''' last.
    ''' </summary>
    Dim tipo As String
    Dim Entrevista As String
    Dim dni As String
    Dim ss As String
    Dim alimentos As String
    Dim descartado As String
    Dim cv As String
    Dim foto As String
    ''' <summary>
    ''' SQL condition fragments. Each is assigned only when its box is checked and is never cleared,
    ''' so it is used only while its matching "b" flag is set.
    ''' </summary>
    Dim check1 As String
    Dim check2 As String
    Dim check3 As String
    Dim check4 As String
    Dim check5 As String
    Dim check6 As String
    Dim check7 As String
    Dim check8 As String
    Dim check9 As String
    ''' <summary>
    ''' Per-search flags, reset at the start of each click. Presence filters use the string "1",
    ''' while rating flags (check5b, check8b, check14b, check15b) are integers so they can be summed
    ''' into anidar.
    ''' </summary>
    Dim check1b As String
    Dim check2b As String
    Dim check3b As String
    Dim check4b As String
    Dim check5b As Integer
    Dim check6b As String
    Dim check7b As String
    Dim check8b As Integer
    Dim check9b As String
    Dim check10b As String
    Dim check11b As String
    Dim check12b As String
    Dim check13b As String
    Dim check14b As Integer
    Dim check15b As Integer
    Dim check16b As String
    Dim check17b As String
    Dim check18b As String
    Dim check17bB As String
    Dim check18bB As String

    Dim check10 As String
    Dim check11 As String
    Dim check12 As String
    Dim check13 As String
    Dim check14 As String
    Dim check15 As String
    ''' <summary>
    ''' Counts the conditions already appended, so that only the first one gets the "WHERE " prefix.
    ''' </summary>
    Dim check16 As Integer
    Dim check17 As String
    Dim check18 As Integer
    ''' <summary>
    ''' Number of star-rating boxes checked in the current search.
    ''' </summary>
    Dim anidar As Integer
    ''' <summary>
    ''' criterio accumulates the whole WHERE clause; criterio2 holds only the OR group of ratings.
    ''' </summary>
    Dim criterio As String
    Dim criterio2 As String

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Cursor = Cursors.WaitCursor 'Para que muestre el reloj de ocupado
        Dim cmd As SqlCommand
        Dim adapter As SqlDataAdapter
        Dim ds As DataTable
        Dim cn As New SqlConnection(CadenaConexionSYDANIA)

        ' The wait cursor set above is restored as soon as the connection reports Open.
        cn.Open()

        If cn.State = ConnectionState.Open Then
            Me.Cursor = System.Windows.Forms.Cursors.Default
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
        End If

        ' Resetting the flags makes a box that was unchecked since the last search drop its
        ' filter, even though its fragment string still holds old text.
        check1b = ""
        check2b = ""
        check3b = ""
        check4b = ""
        check5b = 0
        check6b = ""
        check7b = ""
        check8b = 0
        check10b = ""
        check12b = ""
        check13b = ""
        check14b = 0
        check15b = 0
        check16b = ""
        check17b = ""
        check18b = ""
        check9b = ""
        check11b = ""
        criterio = ""
        criterio2 = ""


        anidar = 0

        ' Each checked box stores its condition text and raises its flag; the flags, not the
        ' boxes, drive the clause building below.
        If CheckBox1.Checked = True Then
            check1 = "trabajador.trentrevista = 'S'"
            check1b = "1"
        End If

        If CheckBox4.Checked = True Then
            check4 = "trabajador.trfoto is not null"
            check4b = "1"
        End If

        If CheckBox3.Checked = True Then
            check3 = "trabajador.trdni is not null"
            check3b = "1"
        End If
        If CheckBox2.Checked = True Then
            check2 = "trabajador.trss is not null"
            check2b = "1"
        End If

        If CheckBox6.Checked = True Then
            check6 = "trabajador.tralimentos is not null"
            check6b = "1"
        End If
        If CheckBox7.Checked = True Then
            check7 = "trabajador.trdocanexo is not null"
            check7b = "1"
        End If

        If CheckBox5.Checked = True Then
            ' Ratings are compared as the quoted strings '1' to '4'.
            check5 = "trabajador.ValoracionEstrellas = '1'"
            check5b = 1

        End If
        If CheckBox8.Checked = True Then
            check8 = "trabajador.ValoracionEstrellas = '2'"
            check8b = 1

        End If

        If CheckBox14.Checked = True Then
            check14 = "trabajador.ValoracionEstrellas = '3'"
            check14b = 1

        End If

        If CheckBox15.Checked = True Then
            check15 = "trabajador.ValoracionEstrellas = '4'"
            check15b = 1

        End If

        If CheckBox12.Checked = True Then
            check12 = "(trabajador.trtrabajador IS NULL)"
            check12b = "1"
        End If

        ' Conditions are appended in the order 1, 2, 3, 4, 7, 6, 12. With only CheckBox1 checked,
        ' check16 becomes 1 and criterio is "WHERE trabajador.trentrevista = 'S'".
        If check1b = "1" Then
            check16 = check16 + 1
            If check16 = 1 Then
                criterio = "WHERE " + check1 + ""
            Else
                criterio = check1
            End If
        End If
        ' Example: with CheckBox2 and CheckBox3 checked, criterio becomes "WHERE trabajador.trss
        ' is not null AND trabajador.trdni is not null".
        If check2b = "1" Then
            check16 = check16 + 1
            If check16 = 1 Then
                criterio = "WHERE " + check2 + ""
            Else
                criterio = criterio + " AND " + check2
            End If
        End If
        If check3b = "1" Then
            check16 = check16 + 1
            If check16 = 1 Then
                criterio = "WHERE " + check3 + ""
            Else
                criterio = criterio + " AND " + check3
            End If
        End If
        If check4b = "1" Then
            check16 = check16 + 1
            If check16 = 1 Then
                criterio = "WHERE " + check4 + ""
            Else
                criterio = criterio + " AND " + check4
            End If
        End If
        If check7b = "1" Then
            check16 = check16 + 1
            If check16 = 1 Then
                criterio = "WHERE " + check7 + ""
            Else
                criterio = criterio + " AND " + check7
            End If
        End If
        If check6b = "1" Then
            check16 = check16 + 1
            If check16 = 1 Then
                criterio = "WHERE " + check6 + ""
            Else
                criterio = criterio + " AND " + check6
            End If
        End If
        If check12b = "1" Then
            check16 = check16 + 1
            If check16 = 1 Then
                criterio = "WHERE " + check12 + ""
            Else
                criterio = criterio + " AND " + check12
            End If
        End If

        ' check16 is reset here so the next search starts counting from zero. check17bB and
        ' check18bB are strings, so they receive "0".
        check18 = 0
        check16 = 0
        check17bB = 0
        check18bB = 0
        ' The ratings form one OR group. Example: with CheckBox5 and CheckBox14 checked, anidar is
        ' 2 and criterio2 is "trabajador.ValoracionEstrellas = '1' OR
        ' trabajador.ValoracionEstrellas = '3'".
        If check5b = 1 Or check8b = 1 Or check14b = 1 Or check15b = 1 Then
            anidar = check5b + check8b + check14b + check15b
            If criterio2 = "" Then
                ' With a single rating, exactly one of these four lines fires.
                If anidar = 1 Then
                    If check5b = 1 Then criterio2 = "" & check5 + ""
                    If check8b = 1 Then criterio2 = "" & check8 + ""
                    If check14b = 1 Then criterio2 = "" & check14 + ""
                    If check15b = 1 Then criterio2 = "" & check15 + ""

                Else
                    ' The first checked rating starts the group, and each later one is prefixed
                    ' with " OR ".
                    If check5b = 1 Then criterio2 = "" & check5
                    If criterio2 = "" Then
                        If check8b = 1 Then criterio2 = "" & check8
                    Else
                        If check8b = 1 Then criterio2 = criterio2 + " OR " & check8
                    End If
                    If criterio2 = "" Then
                        If check14b = 1 Then criterio2 = "" & check14
                    Else
                        If check14b = 1 Then criterio2 = criterio2 + " OR " & check14
                    End If
                    If criterio2 = "" Then
                        If check15b = 1 Then criterio2 = "" & check15
                    Else
                        If check15b = 1 Then criterio2 = criterio2 + " OR " & check15
                    End If
                End If
            Else

            End If
            ' The parentheses keep the ORs from binding with the earlier ANDs, so the group adds
            ' "(a OR b)" as one condition.
            If criterio = "" Then
                criterio = "WHERE (" + criterio2 + ")"
            Else
                criterio = criterio + " AND (" + criterio2 + ")"
            End If
        End If

        USUARIOTXT = ""

        ' Converting the picker's Date to a string and taking the first 10 characters keeps only
        ' the date part under a dd/MM/yyyy culture. The value is then sent to SQL Server as text,
        ' which the server has to interpret.
        USUARIOTXT = Mid(DateTimePicker1.Value, 1, 10)
        USUARIOTXT2 = ""

        USUARIOTXT2 = Mid(DateTimePicker2.Value, 1, 10)
        Dim fechas2 As String
        ' Both ends are inclusive. Because this range is always appended, the final query always
        ' has a WHERE clause.
        fechas2 = " (TRABAJADOR.trfecha >= @fechaInicio and trabajador.trfecha <= @fechaFin)"

        If criterio = "" Then
            criterio = " WHERE " & fechas2
        Else
            criterio = criterio + " AND " & fechas2

        End If
        ' The inner joins drop candidates whose sector, position or experience level has no
        ' matching row. The column order here fixes the grid indexes 0 to 10 used below.
        cmd = New SqlCommand("SELECT trabajador.trnombrecompleto, trabajador.TRCODIGO, wsectores.sedescri, wpuestos.pudescri, wnivelexpe.nexdescri, trabajador.tropcionpuesto, trabajador.trultimaempresa, trabajador.trfechanac, trabajador.trfecha, trabajador.trentrevista,TRABAJADOR.TRTRABAJADOR
                                               FROM trabajador INNER JOIN
                      wsectores ON trabajador.trsector = wsectores.seid INNER JOIN
                      wpuestos ON trabajador.trpuestopri = wpuestos.puid INNER JOIN
                      wnivelexpe ON trabajador.trnivelexpe = wnivelexpe.nexid 
                      " & criterio & "", cn)
        ' Only the dates go in as parameters; the other conditions are fixed text chosen by the
        ' checkboxes.
        cmd.Parameters.AddWithValue("@fechaInicio", USUARIOTXT)
        cmd.Parameters.AddWithValue("@fechaFin", USUARIOTXT2)
        adapter = New SqlDataAdapter(cmd)
        ds = New DataTable
        adapter.Fill(ds)
        cn.Close()
        ' The grid is bound even when the table is empty. The criteria are then cleared for the
        ' next search.
        DataGridView1.DataSource = ds
        criterio = ""
        criterio2 = ""

        If ds.Rows.Count > 0 Then


            ' The birth year is taken from characters 7 to 10 of the date string, so this relies
            ' on a dd/MM/yyyy layout. Resulta is the current year minus the birth year, ignoring
            ' month and day.
            ' A candidate without a birth date leaves fecha1 at its default instead of failing.
            Dim fecha1 As Date
            Date.TryParse(Convert.ToString(ds.Rows(0)("trfechanac")), fecha1)
            Dim fecha2b As Integer = Mid(fecha1, 7, 4)
            Dim fecha As String = Date.Now.ToString("dd/MM/yyyy")
            Dim fecha22 As Integer = Mid(fecha, 7, 4)
            Dim Resulta As Integer = fecha22 - fecha2b
            ' Header and width assignments rely on the SELECT column order above; reordering the
            ' query shifts these indexes.
            DataGridView1.Columns(0).HeaderText = "Trabajador"
            DataGridView1.Columns(0).Width = 250
            DataGridView1.Columns(1).HeaderText = "Codigo"
            DataGridView1.Columns(1).Width = 50
            DataGridView1.Columns(2).HeaderText = "sector"
            DataGridView1.Columns(2).Width = 180
            DataGridView1.Columns(3).HeaderText = "Puesto"
            DataGridView1.Columns(3).Width = 180
            DataGridView1.Columns(4).HeaderText = "Experiencia"
            DataGridView1.Columns(4).Width = 130
            DataGridView1.Columns(5).HeaderText = "Puesto solicitado"
            DataGridView1.Columns(5).Width = 180
            DataGridView1.Columns(6).HeaderText = "Ultima empresa"
            DataGridView1.Columns(6).Width = 180
            DataGridView1.Columns(7).HeaderText = "Fecha Nacimiento"
            DataGridView1.Columns(7).Width = 70
            DataGridView1.Columns(8).HeaderText = "Fecha"
            DataGridView1.Columns(8).Width = 80
            DataGridView1.Columns(9).HeaderText = "Entrevistado"
            DataGridView1.Columns(9).Width = 50
            DataGridView1.Columns(10).HeaderText = "Codigo trabajador"
            DataGridView1.Columns(10).Width = 80

            Me.Cursor = System.Windows.Forms.Cursors.Default
            Cantidad.Text = DataGridView1.Rows.Count.ToString
        Else
            ' Shown when nothing matches; in this case the grid headers keep their default column
            ' names.
            MsgBox("NO HAY NINGUN REGISTRO CON ESOS CRITERIOS")

        End If

        Try

        Catch ex As Exception
            Throw (ex)
        End Try

        ' Restores the normal cursor on both the result and the no-result paths.
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Keeps start no later than end: if start moves past end, end is set to start, e.g. start
    ''' 15/03 with end 10/03 makes end 15/03. That assignment raises DateTimePicker2's handler,
    ''' which then finds no inversion and stops.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        USUARIOTXT = ""

        USUARIOTXT = Mid(DateTimePicker1.Value, 1, 10)
        USUARIOTXT2 = ""

        USUARIOTXT2 = Mid(DateTimePicker2.Value, 1, 10)

        If DateTimePicker1.Value.Date > DateTimePicker2.Value.Date Then

            ' USUARIOTXT is a string here and is converted back to a Date on assignment.
            DateTimePicker2.Value = USUARIOTXT
        End If
    End Sub


    ''' <summary>
    ''' Mirrors the start-date handler: an end date earlier than the start pulls the start back to
    ''' the end date.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2.ValueChanged
        USUARIOTXT = ""

        USUARIOTXT = Mid(DateTimePicker1.Value, 1, 10)
        USUARIOTXT2 = ""

        USUARIOTXT2 = Mid(DateTimePicker2.Value, 1, 10)

        If DateTimePicker2.Value.Date < DateTimePicker1.Value.Date Then
            DateTimePicker1.Value = USUARIOTXT2
        End If
    End Sub

    ''' <summary>
    ''' ALD, OUT and ETT are exclusive, with tipo recording the choice. Setting another box's
    ''' Checked raises that box's handler in turn, so each handler acts only when its own box is
    ''' checked.
    ''' </summary>
    Private Sub CheckBox10_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox10.CheckedChanged
        If CheckBox10.Checked = False Then Exit Sub
        ' Codes per box: CheckBox11 gives "1", CheckBox10 gives "2" and CheckBox9 gives "6".
        tipo = "2"
        CheckBox9.Checked = False
        CheckBox11.Checked = False

    End Sub

    Private Sub CheckBox11_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox11.CheckedChanged
        If CheckBox11.Checked = False Then Exit Sub
        tipo = "1"
        CheckBox10.Checked = False
        CheckBox9.Checked = False

    End Sub

    Private Sub CheckBox9_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox9.CheckedChanged

        If CheckBox9.Checked = False Then Exit Sub
        tipo = "6"
        CheckBox10.Checked = False
        CheckBox11.Checked = False

    End Sub


    ''' <summary>
    ''' Checking CheckBox11 raises its handler, which sets tipo to "1" again and clears the other
    ''' two boxes, so the form opens with one choice already made.
    ''' </summary>
    Private Sub DatosTrabajadorConFiltros_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        tipo = "1"
        CheckBox11.Checked = True
    End Sub


    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' Column 1 is TRCODIGO from the query. It is left in CodigoCandidato before DatosCandidato
        ' is shown.
        CodigoCandidato = Convert.ToString(DataGridView1.CurrentRow.Cells(1).Value)
        DatosCandidato.Show()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Closes only this form; the shared USUARIOTXT and CodigoCandidato values keep their last
        ' contents.
        Me.Close()
    End Sub
End Class
