' Compares each worker's contract, category and hours as stored in restauracion with the contract
' rows joined in from contra, and writes corrected values back to restauracion. A worker is found
' in one of two ways: typing part of a name in TextBoxcc2 fills ListBoxcc1, where a click picks
' the worker; or typing an id in TextBoxcc1 and pressing Enter looks it up. The company and center
' combos are turned into the codes valorEmpresaacc1 and valorCentrocc1, and every query filters on
' them. Rellenacc1 loads and colors the grid, and a row header click or Button2 copies one row's
' values and ID into the edit boxes and idSeleccionado. PictureBox1 writes those values back, but
' only after the date picker has been changed, which sets clickfecha. Each handler opens and
' closes its own connection.
Imports System.Data.SqlClient
Public Class ControlCambioContrato


    ''' <summary>
    ''' Holds the grid's current DataSource only so its rows can be emptied. The assignment works
    ''' while the grid is unbound (Nothing) or bound to the DataTable that Rellenacc1 assigns.
    ''' </summary>
    Dim dtLimpia As New DataTable
    ''' <summary>
    ''' Untyped center code used in the WHERE of every query. It is mapped from ComboBoxcc1.Text in
    ''' Load, in ComboBoxcc1_SelectedIndexChanged and in Rellenacc1. Any text not listed falls back
    ''' to "1"; for example, Bilbao gives "48".
    ''' </summary>
    Dim valorCentrocc1
    ''' <summary>
    ''' Untyped company code used in every query. Its mapping has no Case Else, so an unrecognized
    ''' company text keeps the previous value, which is Nothing before any match. The code "1"
    ''' switches Rellenacc1 and PictureBox1_Click to their alternative SQL.
    ''' </summary>
    Dim valorEmpresaacc1


    ''' <summary>
    ''' Runs the name search only once the text is longer than three characters: three letters do
    ''' nothing, four letters query. Each qualifying keystroke opens a connection, empties the grid
    ''' and rebinds ListBoxcc1 to a fresh table.
    ''' </summary>
    Private Sub TextBox2VPETTact_TextChanged(sender As Object, e As EventArgs) Handles TextBoxcc2.TextChanged
        TopMost = True
        If Len(TextBoxcc2.Text) > 3 Then
            Me.ListBoxcc1.Visible = True
            Me.Cursor = Cursors.WaitCursor
            Dim ConexionSYDANIA As New SqlConnection(CadenaConexionSYDANIA)
            Dim ComandoSYDANIA As SqlCommand
            Dim AdaptadorSYDANIA As SqlDataAdapter
            Dim TablatSYDANIA As DataTable
            ConexionSYDANIA.Open()
            ' The grid built for the previous worker is emptied as soon as a new name is typed.
            ' idSeleccionado and the edit boxes are not reset and keep their old values.
            dtLimpia = Me.DataGridcamcontra.DataSource
            If dtLimpia IsNot Nothing Then
                dtLimpia.Rows.Clear()
            End If
            ' The typed text is passed as @nombre between two wildcards, so it matches anywhere in
            ' the full name. The company and center codes are taken from the fields as they stand
            ' at this moment.
            ComandoSYDANIA = New SqlCommand("SELECT TRNOMBRECOMPLETO, TRTRABAJADOR FROM TRABAJADOR WHERE (trestructura <> 'S' or trestructura is null) AND 
            (trTRABAJADOR is NOT null) AND (trbloqueado = 'N' or trbloqueado is null) and 
            (trabajador.trnombrecompleto like N'%' + @nombre + '%') and trempresa = '" & valorEmpresaacc1 & "' and trcentro = '" & valorCentrocc1 & "'
            ORDER BY TRNOMBRECOMPLETO", ConexionSYDANIA)
            ComandoSYDANIA.Parameters.AddWithValue("@nombre", TextBoxcc2.Text)

            TablatSYDANIA = New DataTable
            AdaptadorSYDANIA = New SqlDataAdapter(ComandoSYDANIA)
            Try
                AdaptadorSYDANIA.Fill(TablatSYDANIA)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", vbCritical)
                Me.Cursor = Cursors.Default
                ConexionSYDANIA.Close()
                Exit Sub
            End Try
            ' ValueMember makes SelectedValue the TRTRABAJADOR id, which ListBoxcc1_Click copies
            ' into TextBoxcc1; DisplayMember shows the full name instead.
            With ListBoxcc1
                .DataSource = TablatSYDANIA
                .DisplayMember = "TRNOMBRECOMPLETO"
                .ValueMember = "TRTRABAJADOR"
                .Text = "Selecciona Trabajador"
            End With
            ConexionSYDANIA.Close()
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Reloads the grid from the current combo texts, the worker id in TextBoxcc1 and the
    ''' DateTimeDesCont date.
    ''' </summary>
    Private Sub PictureBox1bs_Click(sender As Object, e As EventArgs) Handles PictureBox1bs.Click
        Rellenacc1()
    End Sub

    ''' <summary>
    ''' Derives both codes from the combo texts the form starts with, then rebuilds the center list
    ''' to suit the company. The center code is computed before the list is rebuilt, so it reflects
    ''' ComboBoxcc1's starting text. Rellenacc1 maps both combos again right before its query, so
    ''' the grid query uses codes that match the visible texts.
    ''' </summary>
    Private Sub ControlCambioContrato_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' 5.0.59 Nov 2024
        Select Case ComboBoxcc1.Text
            Case "Madrid"
                valorCentrocc1 = "1"
            Case "Guadalajara"
                valorCentrocc1 = "19"
            Case "Malaga"
                valorCentrocc1 = "2"
            Case "Sevilla"
                valorCentrocc1 = "3"
            Case "Servicios internos"
                valorCentrocc1 = "99"
            Case "Barcelona"
                valorCentrocc1 = "8"
            Case "Bilbao"
                valorCentrocc1 = "48"
            Case "Valencia"
                valorCentrocc1 = "46"
            Case Else
                valorCentrocc1 = "1"
        End Select
        ' Maps the company text to its code; for example, the company whose text maps to "1" also
        ' gets the longest center list below.
        Select Case ComboBoxccemp1.Text
            Case "OUTSOURCING"
                valorEmpresaacc1 = "3"
            Case "EVVOMEX"
                valorEmpresaacc1 = "5"
            Case "GALVONOR"
                valorEmpresaacc1 = "6"
            Case "HORECA"
                valorEmpresaacc1 = "9"
            Case "ETT"
                valorEmpresaacc1 = "1"
        End Select
        ' Each company gets its own center list and a default center. A company text not listed
        ' here leaves ComboBoxcc1 as it was.
        Select Case ComboBoxccemp1.Text
            Case "ETT"
                ComboBoxcc1.Items.Clear()
                ComboBoxcc1.Items.Add("Madrid")
                ComboBoxcc1.Items.Add("Malaga")
                ComboBoxcc1.Items.Add("Sevilla")
                ComboBoxcc1.Items.Add("Guadalajara")
                ComboBoxcc1.Items.Add("Barcelona")
                ComboBoxcc1.Items.Add("Bilbao")
                ComboBoxcc1.Items.Add("Valencia")
                ComboBoxcc1.Text = "Madrid"
            Case "OUTSOURCING"
                ComboBoxcc1.Items.Clear()
                ComboBoxcc1.Items.Add("Madrid")
                ComboBoxcc1.Items.Add("Servicios internos")
                ComboBoxcc1.Text = "Madrid"
            Case "EVVOMEX"
                ComboBoxcc1.Items.Clear()
                ComboBoxcc1.Items.Add("Madrid")
                ComboBoxcc1.Items.Add("Malaga")
                ComboBoxcc1.Items.Add("Sevilla")
                ComboBoxcc1.Items.Add("Valencia")
                ComboBoxcc1.Text = "Madrid"
            Case "GALVONOR"
                ComboBoxcc1.Items.Clear()
                ComboBoxcc1.Items.Add("Madrid")
                ComboBoxcc1.Text = "Madrid"
            Case "HORECA"
                ComboBoxcc1.Items.Clear()
                ComboBoxcc1.Items.Add("Barcelona")
                ComboBoxcc1.Items.Add("Bilbao")
                ComboBoxcc1.Text = "Barcelona"
        End Select
    End Sub



    ''' <summary>
    ''' Keeps valorCentrocc1 in line with the chosen center, because the name search and both id
    ''' lookups read the field directly and do not remap the combo.
    ''' </summary>
    Private Sub ComboBoxcc1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxcc1.SelectedIndexChanged
        Select Case ComboBoxcc1.Text
            Case "Madrid"
                valorCentrocc1 = "1"
            Case "Guadalajara"
                valorCentrocc1 = "19"
            Case "Malaga"
                valorCentrocc1 = "2"
            Case "Sevilla"
                valorCentrocc1 = "3"
            Case "Servicios internos"
                valorCentrocc1 = "99"
            Case "Barcelona"
                valorCentrocc1 = "8"
            Case "Bilbao"
                valorCentrocc1 = "48"
            Case "Valencia"
                valorCentrocc1 = "46"
            Case Else
                valorCentrocc1 = "1"
        End Select

    End Sub

    ''' <summary>
    ''' Repeats the company mapping and center rebuild from Load; any change to the lists or codes
    ''' has to be made in Load and Rellenacc1 as well.
    ''' </summary>
    Private Sub ComboBoxccemp1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxccemp1.SelectedIndexChanged
        Select Case ComboBoxccemp1.Text
            Case "OUTSOURCING"
                valorEmpresaacc1 = "3"
            Case "EVVOMEX"
                valorEmpresaacc1 = "5"
            Case "GALVONOR"
                valorEmpresaacc1 = "6"
            Case "HORECA"
                valorEmpresaacc1 = "9"
            Case "ETT"
                valorEmpresaacc1 = "1"
        End Select
        ' Clearing Items drops the old centers, and setting Text then picks the company's default
        ' center. valorCentrocc1 follows only through ComboBoxcc1_SelectedIndexChanged or the
        ' remapping in Rellenacc1.
        Select Case ComboBoxccemp1.Text
            Case "ETT"
                ComboBoxcc1.Items.Clear()
                ComboBoxcc1.Items.Add("Madrid")
                ComboBoxcc1.Items.Add("Malaga")
                ComboBoxcc1.Items.Add("Sevilla")
                ComboBoxcc1.Items.Add("Guadalajara")
                ComboBoxcc1.Items.Add("Barcelona")
                ComboBoxcc1.Items.Add("Bilbao")
                ComboBoxcc1.Items.Add("Valencia")
                ComboBoxcc1.Text = "Madrid"
            Case "OUTSOURCING"
                ComboBoxcc1.Items.Clear()
                ComboBoxcc1.Items.Add("Madrid")
                ComboBoxcc1.Items.Add("Servicios internos")
                ComboBoxcc1.Text = "Madrid"
            Case "EVVOMEX"
                ComboBoxcc1.Items.Clear()
                ComboBoxcc1.Items.Add("Madrid")
                ComboBoxcc1.Items.Add("Malaga")
                ComboBoxcc1.Items.Add("Sevilla")
                ComboBoxcc1.Items.Add("Valencia")
                ComboBoxcc1.Text = "Madrid"
            Case "GALVONOR"
                ComboBoxcc1.Items.Clear()
                ComboBoxcc1.Items.Add("Madrid")
                ComboBoxcc1.Text = "Madrid"
            Case "HORECA"
                ComboBoxcc1.Items.Clear()
                ComboBoxcc1.Items.Add("Barcelona")
                ComboBoxcc1.Items.Add("Bilbao")
                ComboBoxcc1.Text = "Barcelona"
        End Select
    End Sub

    ''' <summary>
    ''' Confirms the clicked entry by reading the worker back by id within the current company and
    ''' center, then fills both worker boxes from that row.
    ''' </summary>
    Private Sub ListBoxcc1_Click(sender As Object, e As EventArgs) Handles ListBoxcc1.Click
        ' 5.0.59 Nov 2024
        Dim ConexionSYDANIA As SqlConnection
        Dim ComandoSYDANIA As SqlCommand
        Dim AdaptadorSYDANIA As SqlDataAdapter
        Dim TablaSYDANIA As DataTable
        ' SelectedValue is TRTRABAJADOR through ValueMember. With nothing selected the id box
        ' becomes empty and the query runs with an empty id.
        TextBoxcc1.Text = ListBoxcc1.SelectedValue
        Me.Cursor = Cursors.WaitCursor
        ConexionSYDANIA = New SqlConnection(CadenaConexionSYDANIA)
        ConexionSYDANIA.Open()
        dtLimpia = Me.DataGridcamcontra.DataSource
        If dtLimpia IsNot Nothing Then
            dtLimpia.Rows.Clear()
        End If
        ComandoSYDANIA = New SqlCommand("SELECT TRNUMSS,trtrabajador,TRNOMBRECOMPLETO,TRCODIGO FROM dbo.Trabajador WHERE TRTRABAJADOR = @trabajador and trEMPRESA = '" & valorEmpresaacc1 & "' and trcentro = '" & valorCentrocc1 & "'", ConexionSYDANIA)
        ComandoSYDANIA.Parameters.AddWithValue("@trabajador", TextBoxcc1.Text)

        AdaptadorSYDANIA = New SqlDataAdapter(ComandoSYDANIA)
        TablaSYDANIA = New DataTable
        Try
            AdaptadorSYDANIA.Fill(TablaSYDANIA)
        Catch ex As Exception
            MsgBox("No se ha podido obtener los datos del trabajador", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            ConexionSYDANIA.Close()
            Exit Sub
        End Try
        ' An id that exists but belongs to another company or center also lands here, because the
        ' query filters on both codes.
        If TablaSYDANIA.Rows.Count = 0 Then
            MsgBox("Tabajador no encontrado", MsgBoxStyle.Information)
            Me.Cursor = Cursors.Default
            ConexionSYDANIA.Close()
            Exit Sub
        End If
        ' Writing the name into TextBoxcc2 raises its TextChanged, which for names over three
        ' characters reruns the search, shows the list and empties the grid again. Hiding the list
        ' must therefore come after this assignment.
        TextBoxcc2.Text = Convert.ToString(TablaSYDANIA.Rows(0)("TRNOMBRECOMPLETO"))
        TextBoxcc1.Text = Convert.ToString(TablaSYDANIA.Rows(0)("trtrabajador"))
        ListBoxcc1.Visible = False
        Me.Cursor = Cursors.Default
        ConexionSYDANIA.Close()
    End Sub

    Private Sub TextBoxcc1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBoxcc1.KeyPress
        ' 5.0.59 Nov 2024
        If e.KeyChar = Chr(13) Then
            Me.Cursor = Cursors.WaitCursor
            If TextBoxcc1.Text = "" Then
                e.Handled = True
                Me.ActiveControl = TextBoxcc1
            Else
                Try
                    Dim ConexionSYDANIA As New SqlConnection(CadenaConexionSYDANIA)
                    Dim ComandoSYDANIA As SqlCommand
                    Dim AdaptadorSYDANIA As SqlDataAdapter
                    Dim TablaSYDANIA As DataTable
                    ConexionSYDANIA.Open()
                    ' Same lookup as ListBoxcc1_Click, filtered by the current company and center
                    ' codes. Unlike that handler, it does not empty the grid itself.
                    ComandoSYDANIA = New SqlCommand("SELECT TRNUMSS,trtrabajador,TRNOMBRECOMPLETO,TRCODIGO FROM dbo.Trabajador WHERE TRTRABAJADOR = @trabajador and trEMPRESA = '" & valorEmpresaacc1 & "' and trcentro = '" & valorCentrocc1 & "'", ConexionSYDANIA)
                    ComandoSYDANIA.Parameters.AddWithValue("@trabajador", TextBoxcc1.Text)

                    AdaptadorSYDANIA = New SqlDataAdapter(ComandoSYDANIA)
                    TablaSYDANIA = New DataTable
                    Try
                        AdaptadorSYDANIA.Fill(TablaSYDANIA)
                    Catch ex As Exception
                        MsgBox("No se ha podido conectar al servidor", vbCritical)
                        Me.Cursor = Cursors.Default
                        ConexionSYDANIA.Close()
                        Exit Sub
                    End Try
                    ' The connection is closed before the result is read, so the not-found path
                    ' below has nothing left open.
                    ConexionSYDANIA.Close()
                    ' An empty result makes Rows(0) throw, and the outer Catch reports that as
                    ' worker not found; the same Catch receives a failure from Open. Setting
                    ' TextBoxcc2 reruns the name search, so the list it shows is hidden again
                    ' further down.
                    TextBoxcc2.Text = Convert.ToString(TablaSYDANIA.Rows(0)("TRNOMBRECOMPLETO"))
                    TextBoxcc1.Text = Convert.ToString(TablaSYDANIA.Rows(0)("trtrabajador"))
                Catch ex As Exception
                    MsgBox("Tabajador no encontrado", MsgBoxStyle.Information)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
                Me.Cursor = Cursors.Default
                ' Marking the key handled stops the text box from processing the Enter keystroke
                ' any further.
                e.Handled = True
                ListBoxcc1.Visible = False
            End If
        End If
        ' Reached on every path, including keys other than Enter, so the wait cursor set above
        ' never outlives the handler.
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' ID of the restauracion row picked in the grid (the hidden column 15), used as the key of the
    ''' first UPDATE in PictureBox1_Click. It is untyped, starts at 0 and is not reset after a save.
    ''' </summary>
    Dim idSeleccionado = 0
    ''' <summary>
    ''' Copies the restauracion-side values (contrato, IDCATEGORIA, HORAS, CATEGORIA) and the row ID
    ''' into the edit boxes. With several rows selected, the last row iterated wins.
    ''' Convert.ToString turns a DBNull contrato into an empty string, while the other cells are
    ''' assigned directly.
    ''' </summary>
    Private Sub DataGridcamcontra_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridcamcontra.RowHeaderMouseClick
        For Each row As DataGridViewRow In DataGridcamcontra.SelectedRows
            TextBoxcccontrato.Text = Convert.ToString(row.Cells("contrato").Value)
            TextBoxIdCat.Text = row.Cells("IDCATEGORIA").Value
            TextBoxcchoras.Text = row.Cells("HORAS").Value
            TextBoxNomCat.Text = row.Cells("CATEGORIA").Value
            idSeleccionado = row.Cells("ID").Value
        Next
    End Sub
    ''' <summary>
    ''' Works like the row header click but takes the SYDANIA values, so a following save writes the
    ''' payroll data into restauracion. With no row selected, the boxes and idSeleccionado keep their
    ''' previous values.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        For Each row As DataGridViewRow In DataGridcamcontra.SelectedRows
            TextBoxcccontrato.Text = row.Cells("CTcontrato").Value
            TextBoxIdCat.Text = row.Cells("ctcatepuesto").Value
            TextBoxcchoras.Text = row.Cells("cthorasdia").Value
            TextBoxNomCat.Text = row.Cells("canombre").Value
            idSeleccionado = row.Cells("ID").Value
        Next
    End Sub
    ''' <summary>
    ''' Saves the edit boxes into restauracion in two steps: first the single row keyed by
    ''' idSeleccionado, then the worker's rows from the picker date on within the current company
    ''' and center. It requires clickfecha = 1, which only DateTimePickercc1_ValueChanged sets, so
    ''' the picker has to be changed before each save.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        If clickfecha = 0 Then
            MsgBox("selecciona fecha desde cuando quieres actualizar las presencias", MsgBoxStyle.Information)
            Me.Cursor = Cursors.Default
        Else
            Dim MsgBoxDialogres As MsgBoxResult
            Dim MsgBoxDialogtext
            ' The confirmation shows the worker id from TextBoxcc1, the same value the second
            ' update filters on.
            MsgBoxDialogtext = "¿Quieres actualizar el contrato de " & TextBoxcc1.Text.Trim & "?"
            MsgBoxDialogres = MsgBox(MsgBoxDialogtext, vbYesNo)
            If MsgBoxDialogres = vbYes Then
                Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
                Dim ComandoPrivavia As SqlCommand
                Dim AdaptadorPrivavia As SqlDataAdapter
                Dim TablaPrivavia As DataTable
                Dim sentencia
                ConexionPrivavia.Open()
                ' Turns a decimal comma into a dot, so "7,5" becomes "7.5". The value is passed as
                ' a string parameter and converted to the column type by the server.
                Dim hsemana = Replace(TextBoxcchoras.Text.Trim, ",", ".")
                ' Updates only the one restauracion row whose ID was taken from the grid.
                ' idSeleccionado is 0 until a row header or Button2 has been clicked.
                ComandoPrivavia = New SqlCommand("update restauracion set contrato = @contrato,CATEGORIA = @categoria,IDCATEGORIA = @idcategoria,HORAS = @param1
            ,HORAS2 = @param1 where id = @id", ConexionPrivavia)
                ComandoPrivavia.Parameters.AddWithValue("@contrato", TextBoxcccontrato.Text.Trim)
                ComandoPrivavia.Parameters.AddWithValue("@categoria", TextBoxNomCat.Text.Trim)
                ComandoPrivavia.Parameters.AddWithValue("@idcategoria", TextBoxIdCat.Text.Trim)
                ComandoPrivavia.Parameters.AddWithValue("@id", idSeleccionado)
                TablaPrivavia = New DataTable
                AdaptadorPrivavia = New SqlDataAdapter(ComandoPrivavia)
                Try
                    ' @param1 appears twice in the statement, for HORAS and HORAS2, but is added
                    ' once; SqlClient binds both uses to this one value.
                    ComandoPrivavia.Parameters.AddWithValue("@param1", hsemana)
                    ' Fill is used only to run the UPDATE. No rows come back and TablaPrivavia
                    ' stays empty.
                    AdaptadorPrivavia.Fill(TablaPrivavia)
                Catch ex As Exception
                    MsgBox("Error al actualizar" & vbLf & ex.Message, MsgBoxStyle.Information)
                    Me.Cursor = Cursors.Default
                    ConexionPrivavia.Close()
                    Exit Sub
                End Try
                ' Mid on the picker's DateTime works on its string form under the current culture
                ' and keeps the first ten characters, the date part for a culture that writes
                ' two-digit day, two-digit month and four-digit year. How that text is read as a
                ' date depends on the server's date settings.
                sentencia = "update restauracion set contrato = @contrato,CATEGORIA = @categoria,IDCATEGORIA = @idcategoria,HORAS = @param1
            ,HORAS2 = @param1 where fechainicio >= '" & Mid(DateTimePickercc1.Value, 1, 10) & "' and idTRABAJADOR = @idtrabajador and EMPRESA = '" & valorEmpresaacc1 & "' 
            and centro = '" & valorCentrocc1 & "'"
                ' For company code "1", the contract number is not overwritten. Instead, only rows
                ' that already carry the contract in TextBoxcccontrato are changed, so the
                ' worker's rows under other contracts keep their values.
                If valorEmpresaacc1 = "1" Then
                    sentencia = "update restauracion set CATEGORIA = @categoria,IDCATEGORIA = @idcategoria,HORAS = @param1
            ,HORAS2 = @param1 where fechainicio >= '" & Mid(DateTimePickercc1.Value, 1, 10) & "' and idTRABAJADOR = @idtrabajador and EMPRESA = '" & valorEmpresaacc1 & "' 
            and centro = '" & valorCentrocc1 & "' and contrato = @contrato"
                End If

                ' esto para actualizar contra y presencias
                Dim ComandoPrivavia29 As SqlCommand
                Dim AdaptadorPrivavia29 As SqlDataAdapter
                Dim TablaPrivavia29 As DataTable
                ' Both commands share one connection and run without a transaction. When this
                ' second one fails, the first update has already been written and the message
                ' names only the presences.
                ComandoPrivavia29 = New SqlCommand(sentencia, ConexionPrivavia)
                ComandoPrivavia29.Parameters.AddWithValue("@contrato", TextBoxcccontrato.Text.Trim)
                ComandoPrivavia29.Parameters.AddWithValue("@categoria", TextBoxNomCat.Text.Trim)
                ComandoPrivavia29.Parameters.AddWithValue("@idcategoria", TextBoxIdCat.Text.Trim)
                ' The worker id comes from TextBoxcc1, not from the selected grid row, so the
                ' worker box must hold the same worker as the row picked through idSeleccionado.
                ComandoPrivavia29.Parameters.AddWithValue("@idtrabajador", TextBoxcc1.Text)
                TablaPrivavia29 = New DataTable
                AdaptadorPrivavia29 = New SqlDataAdapter(ComandoPrivavia29)
                Try
                    ComandoPrivavia29.Parameters.AddWithValue("@param1", hsemana)
                    AdaptadorPrivavia29.Fill(TablaPrivavia29)
                Catch ex As Exception
                    MsgBox("Error al actualizar las presencias" & vbLf & ex.Message, MsgBoxStyle.Information)
                    Me.Cursor = Cursors.Default
                    ConexionPrivavia.Close()
                    Exit Sub
                End Try
                ConexionPrivavia.Close()

                ' After both updates, Rellenacc1 reloads and recolors the grid, and clickfecha
                ' goes back to 0, so the next save needs another date change. Cancelling leaves
                ' clickfecha at 1.
                MsgBox("Datos actualizados con exito.")
                Rellenacc1()
                clickfecha = 0
            Else
                MsgBox("Operación cancelada")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Untyped flag: 1 once the save date has been changed, and 0 again after each successful save.
    ''' </summary>
    Dim clickfecha = 0
    ''' <summary>
    ''' Declared as a Function but never returns a value, and its callers ignore the result. It
    ''' remaps both combos, loads restauracion rows joined to contra and catego for the company,
    ''' center and start date, binds them to the grid, sets the columns by position and marks the
    ''' mismatches.
    ''' </summary>
    Private Function Rellenacc1()
        ' 5.0.59 Nov 2024
        Select Case ComboBoxcc1.Text
            Case "Madrid"
                valorCentrocc1 = "1"
            Case "Guadalajara"
                valorCentrocc1 = "19"
            Case "Malaga"
                valorCentrocc1 = "2"
            Case "Sevilla"
                valorCentrocc1 = "3"
            Case "Servicios internos"
                valorCentrocc1 = "99"
            Case "Barcelona"
                valorCentrocc1 = "8"
            Case "Bilbao"
                valorCentrocc1 = "48"
            Case "Valencia"
                valorCentrocc1 = "46"
            Case Else
                valorCentrocc1 = "1"
        End Select
        Select Case ComboBoxccemp1.Text
            Case "OUTSOURCING"
                valorEmpresaacc1 = "3"
            Case "EVVOMEX"
                valorEmpresaacc1 = "5"
            Case "GALVONOR"
                valorEmpresaacc1 = "6"
            Case "HORECA"
                valorEmpresaacc1 = "9"
            Case "ETT"
                valorEmpresaacc1 = "1"
        End Select
        Dim ConexionSYDANIA As SqlConnection
        Dim ComandoSYDANIA As SqlCommand
        Dim AdaptadorSYDANIA As SqlDataAdapter
        Dim TablaSYDANIA As DataTable
        Me.Cursor = Cursors.WaitCursor
        ConexionSYDANIA = New SqlConnection(CadenaConexionSYDANIA)
        ConexionSYDANIA.Open()
        dtLimpia = Me.DataGridcamcontra.DataSource
        If dtLimpia IsNot Nothing Then
            dtLimpia.Rows.Clear()
        End If
        ' The worker filter is added only when TextBoxcc1 has text, and the parameter is added
        ' under the same test below; both tests must stay in step. An empty box lists every
        ' matching worker of the company and center.
        Dim filtroTrabajador = ""
        If TextBoxcc1.Text.Trim <> "" Then
            filtroTrabajador = " and IDTRABAJADOR = @idtrabajador"
        End If
        ' doblete is the first other contract of the same worker, company and center, with
        ' cttipcon not 300, whose start to planned end covers the row's fechainicio. The inner
        ' join on catego also drops rows where the left join found no contract, since a null
        ' ctcatepuesto matches no cacodigo.
        Dim comandotextcontraPrivavia = "SELECT ctcontrato, CONTRATO,ctcatepuesto,IDCATEGORIA,canombre,CATEGORIA
        ,FECHAINICIO,ctfechafinreal, FECHAFIN,IDTRABAJADOR,TRABAJADOR,cthorasdia, HORAS
		,(select top 1 ctcontrato from no3001.dbo.contra where fechainicio between ctfechaini and ctfechafinprev and ctcontrato <> ct.ctcontrato
		and cttrabajador = ct.cttrabajador and ctempresa = ct.ctempresa and ctcentro = ct.ctcentro and cttipcon <> 300) as doblete,
		HORAS2,ID,ctcliente, IDCLIENTE,CLIENTE,IDSUBCLIENTE,SUBCLIENTE
      
        FROM PRIVAVIA.dbo.RESTAURACION
        left join no3001.dbo.contra ct on cttrabajador = IDTRABAJADOR and ctempresa = empresa and ctcentro = centro and cttipcon <> 300
        inner join no3001.dbo.catego on ctcatepuesto = cacodigo
        where empresa = '" & valorEmpresaacc1 & "' " & filtroTrabajador & " AND (TIPOCONTRATO <> 'DIARIO DE CONTRATO' AND TIPOCONTRATO <> 'PRESENCIA SIN') and fechainicio >= '" & Mid(DateTimeDesCont.Value, 1, 10) & "'
        and ctfechafinreal is null and centro = '" & valorCentrocc1 & "' AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)"
        ' For company code "1", the join also requires ctcontrato = CONTRATO, so each row meets
        ' only its own contract. The filter ctfechafinreal is null is replaced by ctcliente <>
        ' 999999.
        If valorEmpresaacc1 = "1" Then
            comandotextcontraPrivavia = "SELECT ctcontrato, CONTRATO,ctcatepuesto,IDCATEGORIA,canombre,CATEGORIA
        ,FECHAINICIO,ctfechafinreal, FECHAFIN,IDTRABAJADOR,TRABAJADOR,cthorasdia, HORAS
		,(select top 1 ctcontrato from no3001.dbo.contra where fechainicio between ctfechaini and ctfechafinprev and ctcontrato <> ct.ctcontrato
		and cttrabajador = ct.cttrabajador and ctempresa = ct.ctempresa and ctcentro = ct.ctcentro and cttipcon <> 300) as doblete,
		HORAS2,ID,ctcliente, IDCLIENTE,CLIENTE,IDSUBCLIENTE,SUBCLIENTE
      
        FROM PRIVAVIA.dbo.RESTAURACION
        left join no3001.dbo.contra ct on cttrabajador = IDTRABAJADOR and ctempresa = empresa and ctcentro = centro and ctcontrato = CONTRATO and cttipcon <> 300
        inner join no3001.dbo.catego on ctcatepuesto = cacodigo
        where empresa = '" & valorEmpresaacc1 & "' " & filtroTrabajador & " AND (TIPOCONTRATO <> 'DIARIO DE CONTRATO' AND TIPOCONTRATO <> 'PRESENCIA SIN') and fechainicio >= '" & Mid(DateTimeDesCont.Value, 1, 10) & "'
        and ctcliente <> 999999 and centro = '" & valorCentrocc1 & "' AND ((ESTADO <> 'F' and ESTADO <> 'C')  OR ESTADO IS NULL)"
        End If
        ' The command text names PRIVAVIA.dbo and no3001.dbo explicitly, so both databases are
        ' read through the CadenaConexionSYDANIA connection.
        ComandoSYDANIA = New SqlCommand(comandotextcontraPrivavia, ConexionSYDANIA)
        If TextBoxcc1.Text.Trim <> "" Then
            ComandoSYDANIA.Parameters.AddWithValue("@idtrabajador", TextBoxcc1.Text)
        End If

        AdaptadorSYDANIA = New SqlDataAdapter(ComandoSYDANIA)
        TablaSYDANIA = New DataTable
        Try
            AdaptadorSYDANIA.Fill(TablaSYDANIA)
        Catch ex As Exception
            MsgBox("No se ha podido obtener los datos del trabajador", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            ConexionSYDANIA.Close()
            Exit Function
        End Try
        ListBoxcc1.Visible = False
        Me.Cursor = Cursors.Default
        ConexionSYDANIA.Close()

        ' The indexes follow the SELECT order: 0 ctcontrato, 1 CONTRATO, 2 ctcatepuesto, 3
        ' IDCATEGORIA, 4 canombre, 5 CATEGORIA, 6 FECHAINICIO, 7 ctfechafinreal, 8 FECHAFIN, 9
        ' IDTRABAJADOR, 10 TRABAJADOR, 11 cthorasdia, 12 HORAS, 13 doblete, 14 HORAS2, 15 ID, 16
        ' ctcliente and 17 to 20 the client fields. Column 16 keeps its default header. Adding or
        ' moving a field in either SELECT shifts every index here.
        DataGridcamcontra.DataSource = TablaSYDANIA
        DataGridcamcontra.Columns(0).HeaderText = "Contrato SYDANIA"
        DataGridcamcontra.Columns(0).Width = 80
        DataGridcamcontra.Columns(1).HeaderText = "Contrato SG"
        DataGridcamcontra.Columns(1).Width = 80
        DataGridcamcontra.Columns(2).HeaderText = "IDCat SYDANIA"
        DataGridcamcontra.Columns(2).Width = 80
        DataGridcamcontra.Columns(3).HeaderText = "IDCat SG"
        DataGridcamcontra.Columns(3).Width = 80
        DataGridcamcontra.Columns(4).HeaderText = "Categiría SYDANIA"
        DataGridcamcontra.Columns(4).Width = 130
        DataGridcamcontra.Columns(5).HeaderText = "Categiría SG"
        DataGridcamcontra.Columns(5).Width = 130
        DataGridcamcontra.Columns(6).HeaderText = "Fecha inicio SG"
        DataGridcamcontra.Columns(6).Width = 80
        DataGridcamcontra.Columns(7).HeaderText = "Fin real SYDANIA"
        DataGridcamcontra.Columns(7).Width = 80
        DataGridcamcontra.Columns(8).HeaderText = "Fecha fin SG"
        DataGridcamcontra.Columns(8).Width = 80
        DataGridcamcontra.Columns(9).HeaderText = "IDTrabajador"
        DataGridcamcontra.Columns(9).Width = 80
        DataGridcamcontra.Columns(10).HeaderText = "Trabajador"
        DataGridcamcontra.Columns(10).Width = 200
        DataGridcamcontra.Columns(11).HeaderText = "Horas SYDANIA"
        DataGridcamcontra.Columns(11).Width = 80
        DataGridcamcontra.Columns(12).HeaderText = "Horas SG"
        DataGridcamcontra.Columns(12).Width = 80
        DataGridcamcontra.Columns(13).HeaderText = "Doblete"
        DataGridcamcontra.Columns(13).Width = 80
        DataGridcamcontra.Columns(14).Visible = False
        DataGridcamcontra.Columns(15).Visible = False
        DataGridcamcontra.Columns(17).HeaderText = "IDCliente SG"
        DataGridcamcontra.Columns(17).Width = 80
        DataGridcamcontra.Columns(18).HeaderText = "Cliente SG"
        DataGridcamcontra.Columns(18).Width = 180
        DataGridcamcontra.Columns(19).HeaderText = "IDSub SG"
        DataGridcamcontra.Columns(19).Width = 80
        DataGridcamcontra.Columns(20).HeaderText = "Subckliente SG"
        DataGridcamcontra.Columns(20).Width = 180
        ' Colors the headers of all 21 columns, so this range must match the SELECT's column
        ' count.
        For x = 0 To 20
            DataGridcamcontra.Columns(x).HeaderCell.Style.BackColor = Color.Orange
        Next x
        DataGridcamcontra.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridcamcontra.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridcamcontra.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridcamcontra.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridcamcontra.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridcamcontra.Columns(14).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridcamcontra.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridcamcontra.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' Marks in red each pair of SYDANIA and SG values that differ. The contract pair is skipped
        ' when the SG contrato is null. An hour mismatch turns orange instead of red when doblete
        ' is set, meaning another contract covers that start date.
        For Each rowc As DataGridViewRow In DataGridcamcontra.Rows
            If rowc.Cells("contrato").Value IsNot DBNull.Value Then
                If rowc.Cells("ctcontrato").Value <> rowc.Cells("contrato").Value Then
                    rowc.Cells("ctcontrato").Style.BackColor = Color.Red
                    rowc.Cells("contrato").Style.BackColor = Color.Red
                End If
            End If
            ' Category and hours are compared on every row, even when the contract pair was
            ' skipped for a null SG contrato.
            If rowc.Cells("ctcatepuesto").Value <> rowc.Cells("IDCATEGORIA").Value Then
                rowc.Cells("ctcatepuesto").Style.BackColor = Color.Red
                rowc.Cells("IDCATEGORIA").Style.BackColor = Color.Red
            End If
            If rowc.Cells("cthorasdia").Value <> rowc.Cells("HORAS").Value Then
                If rowc.Cells("doblete").Value Is DBNull.Value Then
                    rowc.Cells("cthorasdia").Style.BackColor = Color.Red
                    rowc.Cells("HORAS").Style.BackColor = Color.Red
                Else
                    rowc.Cells("cthorasdia").Style.BackColor = Color.Orange
                    rowc.Cells("HORAS").Style.BackColor = Color.Orange
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Any change of the picker value arms the save in PictureBox1_Click, whichever date is chosen.
    ''' </summary>
    Private Sub DateTimePickercc1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePickercc1.ValueChanged
        clickfecha = 1
    End Sub

    ''' <summary>
    ''' Repeats the marking loop from Rellenacc1 after a header click, so the colors are applied to
    ''' the rows as they stand afterwards. The two loops must be kept identical.
    ''' </summary>
    Private Sub DataGridcamcontra_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridcamcontra.ColumnHeaderMouseClick
        For Each rowc As DataGridViewRow In DataGridcamcontra.Rows
            If rowc.Cells("contrato").Value IsNot DBNull.Value Then
                If rowc.Cells("ctcontrato").Value <> rowc.Cells("contrato").Value Then
                    rowc.Cells("ctcontrato").Style.BackColor = Color.Red
                    rowc.Cells("contrato").Style.BackColor = Color.Red
                End If
            End If
            If rowc.Cells("ctcatepuesto").Value <> rowc.Cells("IDCATEGORIA").Value Then
                rowc.Cells("ctcatepuesto").Style.BackColor = Color.Red
                rowc.Cells("IDCATEGORIA").Style.BackColor = Color.Red
            End If
            If rowc.Cells("cthorasdia").Value <> rowc.Cells("HORAS").Value Then
                If rowc.Cells("doblete").Value Is DBNull.Value Then
                    rowc.Cells("cthorasdia").Style.BackColor = Color.Red
                    rowc.Cells("HORAS").Style.BackColor = Color.Red
                Else
                    rowc.Cells("cthorasdia").Style.BackColor = Color.Orange
                    rowc.Cells("HORAS").Style.BackColor = Color.Orange
                End If
            End If
        Next
    End Sub
End Class
