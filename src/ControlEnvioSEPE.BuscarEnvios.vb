' Lets the user pick a company, find a worker by partial name or by exact ID, and list that
' company's ENVIOSEPE send records joined to its workers in a colour-coded grid. Selected grid
' records can then have their blocked flag switched. State shared across handlers is kept in class
' fields: valorEmpresa (company code), SuDni and Sunombre (chosen worker), mes and anno (period)
' and Cadena1 (extra filter). The company must be chosen before searching, because every query
' filters on valorEmpresa and falls back to an empty code when it has not been set. Button1 works
' on whatever rows Button4 last loaded into DataGridViewsepe.
Imports System.Data.SqlClient

Partial Public Class ControlEnvioSEPE
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns the company name into the code stored in trempresa and EMPRESA, for example
    ''' "OUTSOURCING" gives "3". Any other item leaves valorEmpresa as it was.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim empresa
        empresa = ComboBox1.SelectedItem
        Select Case empresa
            Case "ETT"
                valorEmpresa = "1"
            Case "OUTSOURCING"
                valorEmpresa = "3"
            Case "EVVOMEX"
                valorEmpresa = "5"
            Case "GALVONOR"
                valorEmpresa = "6"
        End Select
    End Sub
    ''' <summary>
    ''' SelectedValue is the worker's trnif, because TextBox2_TextChanged binds ListBox1 with
    ''' ValueMember "trnif". The worker is read again so the name fields are only filled when the
    ''' worker is unblocked and belongs to the current company.
    ''' </summary>
    Private Sub ListBox1_Click(sender As Object, e As EventArgs) Handles ListBox1.Click
        SuDni = ListBox1.SelectedValue
        TextBox1.Text = SuDni


        Dim ConexionB As New SqlConnection(CadenaConexionSYDANIA)
        ConexionB.Open()

        ' The wait cursor is set only once the connection is open, and it is put back to the
        ' default before the method ends.
        If ConexionB.State = ConnectionState.Open Then
            Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If


        Dim dNombre As New SqlCommand("SELECT trnif,TRNOMBRECOMPLETO " &
                                     "FROM dbo.Trabajador " &
                                     "WHERE trnif = @dni and trempresa = @empresa and (trbloqueado = 'N' or trbloqueado is null)", ConexionB)
        dNombre.Parameters.AddWithValue("@dni", Convert.ToString(SuDni))
        dNombre.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))

        Dim dNombreb As New SqlDataAdapter(dNombre)
        Dim miDuenno2 As New DataTable
        dNombreb.Fill(miDuenno2)

        ' When no row comes back (a blocked worker or another company), SuDni keeps the list value
        ' and TextBox2 is not changed.
        If miDuenno2.Rows.Count > 0 Then

            Sunombre = Convert.ToString(miDuenno2.Rows(0)("TRNOMBRECOMPLETO"))
            SuDni = Convert.ToString(miDuenno2.Rows(0)("trnif"))

            ' Writing TextBox2.Text raises TextBox2_TextChanged, which may show ListBox1 again and
            ' run the name search. The list is hidden afterwards, so this order must be kept.
            TextBox2.Text = Convert.ToString(miDuenno2.Rows(0)("TRNOMBRECOMPLETO"))
        End If
        Cursor = Cursors.Default
        ConexionB.Close()
        ListBox1.Visible = False
    End Sub
    ''' <summary>
    ''' Search as you type, run only once the text is longer than 3 characters. For example, "ANA"
    ''' runs no query, and typing a fourth letter to make "ANAB" does.
    ''' </summary>
    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged
        Me.TopMost = True
        If Len(TextBox2.Text) > 3 Then
            ListBox1.Visible = True
            Dim Conexion As New SqlConnection(CadenaConexionSYDANIA)
            Conexion.Open()

            If Conexion.State = ConnectionState.Open Then
                Cursor = Cursors.WaitCursor

            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)

            End If


            ' The wildcards on both sides make this a substring match. Blocked workers and rows
            ' with a null trTRABAJADOR are left out, and the results are sorted by name for the
            ' list.
            Dim dNombre As New SqlCommand("SELECT TRNOMBRECOMPLETO, trnif FROM TRABAJADOR WHERE  (trTRABAJADOR is NOT null)  AND 
                                      (trbloqueado = 'N' or trbloqueado is null) and (trabajador.trnombrecompleto like N'%' + @nombre + N'%') and trempresa = @empresa ORDER BY TRNOMBRECOMPLETO", Conexion)
            dNombre.Parameters.AddWithValue("@nombre", TextBox2.Text)
            dNombre.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
            Dim dNombreb As New SqlDataAdapter(dNombre)
            Dim miDuenno2 As New DataTable
            dNombreb.Fill(miDuenno2)

            ' Binding the DataTable with ValueMember trnif is what lets ListBox1_Click read the ID
            ' directly from SelectedValue.
            With ListBox1
                .DataSource = miDuenno2
                .DisplayMember = "TRNOMBRECOMPLETO"
                .ValueMember = "trnif"
                .Text = "Selecciona Trabajador"
            End With
            Conexion.Close()
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Pressing Enter in TextBox1 runs an exact lookup by ID within the current company. Unlike the
    ''' name search and ListBox1_Click, this query does not filter on trbloqueado.
    ''' </summary>
    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            ListBox1.Visible = False
            Dim Conexion As New SqlConnection(CadenaConexionSYDANIA)
            Conexion.Open()

            If Conexion.State = ConnectionState.Open Then
                Cursor = Cursors.WaitCursor

            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)

            End If


            Dim dNombre As New SqlCommand("SELECT TRNOMBRECOMPLETO, TRnif FROM TRABAJADOR WHERE  (trabajador.TRnif = @dni) and trempresa = @empresa", Conexion)
            dNombre.Parameters.AddWithValue("@dni", TextBox1.Text)
            dNombre.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
            Dim dNombreb As New SqlDataAdapter(dNombre)
            Dim miDuenno2 As New DataTable
            dNombreb.Fill(miDuenno2)
            Dim res As Integer
            res = miDuenno2.Rows.Count
            ' When nothing is found, the user is told, the cursor is restored and the connection
            ' is closed before the early exit.
            If res = 0 Then
                MsgBox("No hay un trabajador con ese número")
                Cursor = Cursors.Default
                Conexion.Close()
                Exit Sub
            End If

            If miDuenno2.Rows.Count > 0 Then

                Sunombre = Convert.ToString(miDuenno2.Rows(0)("TRNOMBRECOMPLETO"))
                SuDni = Convert.ToString(miDuenno2.Rows(0)("trnif"))

                ' Setting TextBox2 here raises its TextChanged handler, so ListBox1, which was
                ' hidden above, becomes visible again whenever the name is longer than 3
                ' characters.
                TextBox2.Text = Convert.ToString(miDuenno2.Rows(0)("TRNOMBRECOMPLETO"))
            End If
            Conexion.Close()
            Cursor = Cursors.Default
            ' Marking the key as handled stops the Enter character itself from being processed by
            ' the text box.
            e.Handled = True
        End If
    End Sub
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

        Cursor = Cursors.WaitCursor

        ' anno and mes are class fields. They keep their previous values when no matching item is
        ' selected.
        anno = ComboBox5.SelectedItem
        Dim imes

        Dim itipoemp
        Dim item
        item = ComboBox7.SelectedItem
        ' Converts the Spanish month name into the two-digit text compared with MESENVIO, for
        ' example "MARZO" gives "03".
        Select Case item
            Case "ENERO"
                mes = "01"
            Case "FEBRERO"
                mes = "02"
            Case "MARZO"
                mes = "03"
            Case "ABRIL"
                mes = "04"
            Case "MAYO"
                mes = "05"
            Case "JUNIO"
                mes = "06"
            Case "JULIO"
                mes = "07"
            Case "AGOSTO"
                mes = "08"
            Case "SEPTIEMBRE"
                mes = "09"
            Case "OCTUBRE"
                mes = "10"
            Case "NOVIEMBRE"
                mes = "11"
            Case "DICIEMBRE"
                mes = "12"
        End Select

        ' The company code is worked out again here with the same mapping as
        ' ComboBox1_SelectedIndexChanged, so the grid query uses the company currently shown in
        ' the combo.
        itipoemp = ComboBox1.SelectedItem
        Select Case itipoemp
            Case "ETT"
                valorEmpresa = "1"
            Case "OUTSOURCING"
                valorEmpresa = "3"
            Case "EVVOMEX"
                valorEmpresa = "5"
            Case "GALVONOR"
                valorEmpresa = "6"
        End Select

        ' Cadena1 is made only of fixed SQL fragments, and the typed ID goes in through @dni. For
        ' example, a filled ID with CheckBox1 ticked gives " and DNI = @dni and bloqueado = 'N'".
        Cadena1 = ""
        If TextBox1.Text <> "" Then Cadena1 = " and DNI = @dni"
        If CheckBox1.Checked Then
            If Cadena1 = "" Then
                Cadena1 = " and bloqueado = 'N'"
            Else
                Cadena1 = Cadena1 + " and bloqueado = 'N'"
            End If
        End If

        ' Ticking CheckBoxsepeigfch removes the month and year filter, so every period for the
        ' company is listed.
        imes = " AND MESENVIO = @mes AND ANOENVIO = @anno"
        If CheckBoxsepeigfch.Checked = True Then
            imes = ""
        End If
        ' ModoSG is joined into the worker database name. The inner join drops send records that
        ' have no worker with the same ID in the same company. The connection is not opened here;
        ' SqlDataAdapter.Fill opens and closes a closed connection itself.
        Dim miantiguedad As New SqlCommand("SELECT ENVIADO,[FECHAENVIO],[DNI],[trnombrecompleto] ,[USUARIO],[MESENVIO],[ANOENVIO],[EMPRESA],[CIF],[CIFNOMBRE],[EMPCIF] ,[EMPCCC],[EMPERE],[CODIGOERROR],[RESULTADO],
        [PERIODO],[HUELLA],IDSEPE,enviadotra,BLOQUEADO
        FROM [PRIVAVIA].[dbo].[ENVIOSEPE] inner join no3" & ModoSG & ".dbo.trabajador on trempresa = empresa and trnif = dni  WHERE EMPRESA = @empresa" & Cadena1 & " " & imes & " 
        order by trnombrecompleto", ConexionPrivavia)
        ' All four parameters are added every time, even when their fragment was left out of the
        ' query text above.
        miantiguedad.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
        miantiguedad.Parameters.AddWithValue("@dni", TextBox1.Text)
        miantiguedad.Parameters.AddWithValue("@mes", Convert.ToString(mes))
        miantiguedad.Parameters.AddWithValue("@anno", Convert.ToString(anno))
        Dim miantiguedad2 As New SqlDataAdapter(miantiguedad)
        Dim DT As New DataTable
        miantiguedad2.Fill(DT)
        ' Columns are addressed by position, so these indexes follow the SELECT list order. For
        ' example, index 13 is CODIGOERROR and index 17 is IDSEPE. Reordering the SELECT list
        ' would shift every header and width.
        With DataGridViewsepe
            .DataSource = DT
            .Columns.Item(0).HeaderText = "EV"
            .Columns.Item(0).Width = 25
            .Columns.Item(1).HeaderText = "Fecha Resp SEPE"
            .Columns.Item(1).Width = 100
            .Columns.Item(2).HeaderText = "DNI"
            .Columns.Item(2).Width = 70
            .Columns.Item(3).HeaderText = "Trabajador"
            .Columns.Item(3).Width = 200
            .Columns.Item(4).HeaderText = "Usuario"
            .Columns.Item(4).Width = 60
            .Columns.Item(5).HeaderText = "mes"
            .Columns.Item(5).Width = 40
            .Columns.Item(6).HeaderText = "año"
            .Columns.Item(6).Width = 40
            .Columns.Item(7).HeaderText = "Emp"
            .Columns.Item(7).Width = 45
            .Columns.Item(8).Visible = False
            .Columns.Item(9).Visible = False
            .Columns.Item(10).Visible = False
            .Columns.Item(11).Visible = False
            .Columns.Item(12).Visible = False
            .Columns.Item(13).HeaderText = "Codigo SEPE"
            .Columns.Item(13).Width = 70
            .Columns.Item(14).HeaderText = "Resultado"
            .Columns.Item(14).Width = 80
            .Columns.Item(15).HeaderText = "Periodo actividad"
            .Columns.Item(15).Width = 400
            .Columns.Item(16).Visible = False
            .Columns.Item(17).Visible = False
            .Columns.Item(18).HeaderText = "Fecha env a trab"
            .Columns.Item(18).Width = 90
            .Columns.Item(19).Visible = False

            .Columns.Item(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns.Item(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns.Item(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns.Item(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            ' The two loops together colour the headers of columns 0 to 18. Column 19 (BLOQUEADO)
            ' is hidden.
            For a = 0 To 12
                .Columns.Item(a).HeaderCell.Style.BackColor = Color.Orange
            Next
            For a = 13 To 18
                .Columns.Item(a).HeaderCell.Style.BackColor = Color.Orange
            Next
        End With

        ' Colours are applied cell by cell after binding, and null values are skipped so the
        ' string comparisons are never reached for them.
        For Each fila As DataGridViewRow In DataGridViewsepe.Rows
            If fila.Cells("ENVIADO").Value Is System.DBNull.Value Then
            Else

                If fila.Cells("ENVIADO").Value = "N" Then
                    fila.Cells("ENVIADO").Style.BackColor = Color.Red
                End If
                If fila.Cells("ENVIADO").Value = "S" Then
                    fila.Cells("ENVIADO").Style.BackColor = Color.DarkGreen
                    fila.Cells("ENVIADO").Style.ForeColor = Color.White
                End If
            End If

            If fila.Cells("RESULTADO").Value Is System.DBNull.Value Then
            Else

                If Trim(fila.Cells("RESULTADO").Value) = "CON INCIDENCIA" Then
                    fila.Cells("RESULTADO").Style.BackColor = Color.LightCoral
                End If
                If Trim(fila.Cells("RESULTADO").Value) = "PROCESADO" Then
                    fila.Cells("RESULTADO").Style.BackColor = Color.DarkGreen
                    fila.Cells("RESULTADO").Style.ForeColor = Color.White
                End If
            End If

            ' Only the grid cell is changed, from a code to an abbreviation. The table in the
            ' database keeps the numeric code.
            If fila.Cells("EMPRESA").Value Is System.DBNull.Value Then
            Else
                If Trim(fila.Cells("EMPRESA").Value) = "1" Then
                    fila.Cells("EMPRESA").Value = "ETT"
                End If
                If Trim(fila.Cells("EMPRESA").Value) = "3" Then
                    fila.Cells("EMPRESA").Value = "OUT"
                End If
                If Trim(fila.Cells("EMPRESA").Value) = "5" Then
                    fila.Cells("EMPRESA").Value = "ALD"
                End If
                If Trim(fila.Cells("EMPRESA").Value) = "6" Then
                    fila.Cells("EMPRESA").Value = "RIA"
                End If

            End If

            ' This check runs after the ENVIADO colouring, so a blocked record shows black in that
            ' cell whatever its sent state is.
            If fila.Cells("BLOQUEADO").Value Is System.DBNull.Value Then
            Else
                If Trim(fila.Cells("BLOQUEADO").Value) = "S" Then
                    fila.Cells("ENVIADO").Style.BackColor = Color.Black
                    fila.Cells("ENVIADO").Style.ForeColor = Color.White
                End If
            End If

        Next

        Cursor = Cursors.Default
    End Sub


    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        TextBox1.Text = ""
        TextBox2.Text = ""
    End Sub

    ''' <summary>
    ''' Counts the selected rows and asks for confirmation. It then switches bloqueado for each
    ''' selected record: null or 'N' becomes 'S', and any other value becomes 'N'.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click


        Dim contdg As Integer = 0
        For i As Integer = 0 To Me.DataGridViewsepe.Rows.Count - 1
            If DataGridViewsepe.Rows(i).Selected = True Then
                contdg = contdg + 1
            End If
        Next
        If contdg = 0 Then
            MsgBox("Nada que bloquear")
        Else
            Dim res = MsgBox("Se van a bloquear " & contdg & " registros", MsgBoxStyle.YesNo, "¿Esta seguro?")
            ' The wait cursor is set before the answer is checked and reset further down on both
            ' paths.
            Me.Cursor = Cursors.WaitCursor
            If res = MsgBoxResult.Yes Then
                contdg = 0
                For i As Integer = 0 To Me.DataGridViewsepe.Rows.Count - 1
                    If DataGridViewsepe.Rows(i).Selected = True Then
                        ' idsepe is read from the hidden IDSEPE column of the loaded grid.
                        Dim id = Trim(DataGridViewsepe.Rows(i).Cells("idsepe").Value)
                        If DataGridViewsepe.Rows(i).Cells("bloqueado").Value Is System.DBNull.Value OrElse DataGridViewsepe.Rows(i).Cells("bloqueado").Value = "N" Then
                            Dim coment2 As New SqlCommand("update ENVIOSEPE set bloqueado = 'S' FROM [ENVIOSEPE] WHERE idsepe = @id", ConexionPrivavia)
                            coment2.Parameters.AddWithValue("@id", id)
                            Dim DAcoment2 As New SqlDataAdapter(coment2)
                            Dim Dtcoment2 As New DataTable
                            ' Fill is used only to run the UPDATE, and the returned table stays
                            ' empty. The grid is not reloaded, so its bloqueado cells keep their
                            ' old values until Button4 is pressed again.
                            DAcoment2.Fill(Dtcoment2)
                            contdg = contdg + 1
                        Else
                            Dim coment2 As New SqlCommand("update ENVIOSEPE set bloqueado = 'N' FROM [ENVIOSEPE] WHERE idsepe = @id", ConexionPrivavia)
                            coment2.Parameters.AddWithValue("@id", id)
                            Dim DAcoment2 As New SqlDataAdapter(coment2)
                            Dim Dtcoment2 As New DataTable
                            DAcoment2.Fill(Dtcoment2)
                            contdg = contdg + 1
                        End If
                    End If
                Next
                ' The count includes records switched in both directions, although the message
                ' only mentions blocking.
                MsgBox("Se han bloqueado " & contdg & " registros")
            End If
            Me.Cursor = Cursors.Default
        End If
    End Sub
End Class
