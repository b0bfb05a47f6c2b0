' Handles the client-request form's actions: copying a grid row into the new-request fields,
' moving focus on Enter, reloading categories when the centre or category changes, and deleting
' selected pending requests from either grid. Form-level fields such as Cli, CLI2, CAT, CATE,
' CLIE2, valorEmpresa, valorCentro and tipocat hold the current selection between these handlers.
' The category list depends on the chosen client, centre, company and centre code, so a centre
' must be chosen before a category. Both delete handlers then rebuild their grid with the same
' query, differing only in the pcvalidado flag.
Imports System.Data.Sql
Imports System.Data.SqlClient
Partial Public Class PeticionesCliente
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks for confirmation, then copies every field of the selected DataGridViewPC row into the
    ''' new-request controls and shared fields. Label8NPC holds the request number last set by a
    ''' grid cell click. If several rows are selected, each is copied in turn, so the last one
    ''' processed wins.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1NPC.Click
        Dim respuesta As MsgBoxResult = MsgBox("SE VA A COPIAR LA PETICION: " & Label8NPC.Text & "", MsgBoxStyle.YesNo, "¿Es correcto?")
        If respuesta = MsgBoxResult.Yes Then
            For Each row As DataGridViewRow In DataGridViewPC.SelectedRows
                If row.Selected = True Then
                    ComboBox1NPC.Text = row.Cells("PCLIENTE").Value
                    ComboBox2NPC.Text = row.Cells("pcsubcliente").Value 'CLIENTE FINAL
                    ComboBox3NPC.Text = row.Cells("pccategoria").Value 'Categoria
                    ' Text and SelectedValue are both set. The text shows at once, and
                    ' SelectedValue picks the matching list item by its ID.
                    ComboBox1NPC.SelectedValue = CInt(row.Cells("pcIDcliente").Value)
                    Cli = row.Cells("pcIDcliente").Value
                    CLI2 = row.Cells("pcIDsubcliente").Value
                    CAT = row.Cells("pcIDcategoria").Value
                    ComboBox2NPC.SelectedValue = CInt(row.Cells("pcIDsubcliente").Value)
                    ComboBox3NPC.SelectedValue = CInt(row.Cells("pcIDcategoria").Value)
                    DateTimePicker1NPC.Value = row.Cells("pcfechainicio").Value
                    DateTimePicker2NPC.Value = row.Cells("pcfechafin").Value
                    MaskedTextBox1NPC.Text = Trim(row.Cells("pchoraentrada").Value)
                    MaskedTextBox2NPC.Text = Trim(row.Cells("pchorasalida").Value)
                    TextBox2NPC.Text = row.Cells("pcHORAS").Value
                    TextBox6NPC.Text = Trim(row.Cells("pcobservaciones").Value)
                    ' Company and centre are taken from the copied row last, replacing whatever
                    ' the centre change handler read from the centre list.
                    valorEmpresa = Trim(row.Cells("pcEMPRESA").Value)
                    valorCentro = Trim(row.Cells("pcCENTRO").Value)
                    TextBoxproyNPC.Text = Trim(row.Cells("PCPROYECTO").Value)
                    TextBox1NPC.Text = Trim(row.Cells("PCUBICACION").Value)
                    TextBox3NPC.Text = Trim(row.Cells("PCGRUPO").Value)
                    tipocat = Trim(row.Cells("PCTIPOCAT").Value)
                    CantidadNPC.Text = Trim(row.Cells("pccantidad").Value)
                End If
            Next
        End If
        Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Enter in the observations box moves focus to the project box. Setting Handled stops the key
    ''' from reaching the control, so no newline or beep follows.
    ''' </summary>
    Private Sub TextBox6_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox6NPC.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            ActiveControl = TextBoxproyNPC
        End If
    End Sub

    Private Sub TextBoxproy_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBoxproyNPC.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            ActiveControl = TextBox1NPC
        End If
    End Sub

    ''' <summary>
    ''' Runs when the centre changes. It records the centre, fills ComboBox3 with that centre's
    ''' categories, and looks up the department type (tipocat) of the first category. Any error not
    ''' caught inside is swallowed by the outer Catch, which leaves the shared fields partly
    ''' updated.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2NPC.SelectedIndexChanged
        Try
            CLI2 = ComboBox2NPC.SelectedValue
            ' A centre that Load listed carries its own company and centre, which its categories and
            ' a new request take.
            Dim filaCentro = TryCast(ComboBox2NPC.SelectedItem, DataRowView)
            ' The company and centre are only taken when the selected item is a DataRowView whose
            ' table has a clempresa column. Otherwise the earlier valorEmpresa and valorCentro are
            ' kept.
            If filaCentro IsNot Nothing AndAlso filaCentro.Row.Table.Columns.Contains("clempresa") Then
                valorEmpresa = Convert.ToString(filaCentro("clempresa"))
                valorCentro = Convert.ToString(filaCentro("clcentro"))
            End If

            ' Distinct categories linked to this client, centre, company and centre code,
            ' excluding code '0'. Changing either filter changes which categories a request may
            ' use.
            Dim sqlCategoria = New SqlCommand("SELECT   distinct  catego.cacodigo, catego.canombre, fcentr.ftcencli, fcentr.ftcliente
                                    From catego INNER Join fcentr On catego.cacodigo = fcentr.ftcategoria
                                    Where (fcentr.ftcencli = @cencli) AND (fcentr.ftcliente = @cliente) AND 
                                    (fcentr.ftempresa = @empresa) AND catego.cacodigo <> '0' and 
                                    (fcentr.ftcentro = @centro)", ConexionSYDANIA)
            ' Concatenating with "" turns a Nothing SelectedValue into an empty string, so the
            ' parameter is never null.
            sqlCategoria.Parameters.AddWithValue("@cencli", "" & ComboBox2NPC.SelectedValue)
            sqlCategoria.Parameters.AddWithValue("@cliente", "" & ComboBox1NPC.SelectedValue)
            sqlCategoria.Parameters.AddWithValue("@empresa", "" & valorEmpresa)
            sqlCategoria.Parameters.AddWithValue("@centro", "" & valorCentro)
            Dim DAcategoria = New SqlDataAdapter(sqlCategoria)
            Dim DTCategoria As New DataTable

            Try
                DAcategoria.Fill(DTCategoria)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", vbCritical)
                Cursor = Cursors.Default
                Exit Sub
            End Try

            ' Binding a new DataSource usually raises ComboBox3's SelectedIndexChanged, which runs
            ' its own type lookup before the code below repeats it for row 0.
            With ComboBox3NPC
                .DataSource = DTCategoria
                .DisplayMember = "canombre"
                .ValueMember = "cacodigo"
                .Select()
            End With
            ' If no category matched, indexing row 0 throws and the outer Catch ends the handler
            ' quietly. CAT and tipocat then keep their previous values.
            CAT = Convert.ToString(DTCategoria.Rows(0).Item("cacodigo"))
            ' The catego table is reached in a second database whose name is built from ModoSG.
            ' The query maps a category code to its department ID in EnlaceDptoCat.
            Dim tipocategoria = New SqlCommand("SELECT EnlaceDptoCat.IDDPTO FROM EnlaceDptoCat INNER JOIN no3" & ModoSG & ".dbo.catego ON no3" & ModoSG & ".dbo.catego.cacodigo = EnlaceDptoCat.IDCATEGORIA where 
            IDCATEGORIA = @cat", ConexionPrivavia)
            tipocategoria.Parameters.AddWithValue("@cat", "" & CAT)
            Dim DAtipocategoria = New SqlDataAdapter(tipocategoria)
            Dim DTtipocategoria As New DataTable

            Try
                DAtipocategoria.Fill(DTtipocategoria)
            Catch ex As Exception
                MsgBox("No se ha podido encontrar el tipo de categoría", vbCritical)
                Cursor = Cursors.Default
                Exit Sub
            End Try
            Dim nt As Integer
            nt = DTtipocategoria.Rows.Count
            Try
                tipocat = Convert.ToString(DTtipocategoria.Rows(0).Item("IDDPTO"))
            Catch ex As Exception
                MsgBox("Categoria no definida en beltelio, llamar al servicio tecnico")
                Exit Sub
            End Try

            ' The shared fields are read back from the combos after binding, so they match what is
            ' actually shown rather than row 0 of the query.
            CAT = ComboBox3NPC.SelectedValue
            CATE = ComboBox3NPC.Text
            CLI2 = ComboBox2NPC.SelectedValue
            CLIE2 = ComboBox2NPC.Text
        Catch ex As Exception

        End Try
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Enter in the location box moves focus to the group box.
    ''' </summary>
    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1NPC.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            ActiveControl = TextBox3NPC
        End If
    End Sub

    ''' <summary>
    ''' Enter in the quantity box moves focus to the start date picker.
    ''' </summary>
    Private Sub Cantidad_KeyPress(sender As Object, e As KeyPressEventArgs) Handles CantidadNPC.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            ActiveControl = DateTimePicker1NPC
        End If
    End Sub

    ''' <summary>
    ''' Opens a fixed web address with the system's default handler.
    ''' </summary>
    Private Sub PictureBox6_Click(sender As Object, e As EventArgs) Handles PictureBox6NPC.Click
        System.Diagnostics.Process.Start("https://www.empresa.example")
    End Sub

    ''' <summary>
    ''' Runs when the category changes. It stores the selected code and name, then looks up the
    ''' department type for that code exactly as the centre handler does. A lookup or connection
    ''' failure shows a message and leaves tipocat unchanged.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3NPC.SelectedIndexChanged
        Try
            CAT = ComboBox3NPC.SelectedValue
            CATE = ComboBox3NPC.Text

            Dim tipocategoria = New SqlCommand("SELECT EnlaceDptoCat.IDDPTO FROM EnlaceDptoCat INNER JOIN no3" & ModoSG & ".dbo.catego ON no3" & ModoSG & ".dbo.catego.cacodigo = EnlaceDptoCat.IDCATEGORIA where 
            IDCATEGORIA = @cat", ConexionPrivavia)
            tipocategoria.Parameters.AddWithValue("@cat", "" & CAT)
            Dim DAtipocategoria = New SqlDataAdapter(tipocategoria)
            Dim DTtipocategoria As New DataTable

            Try
                DAtipocategoria.Fill(DTtipocategoria)
            Catch ex As Exception
                MsgBox("No se ha podido encontrar el tipo de categoría", vbCritical)
                Cursor = Cursors.Default
                Exit Sub
            End Try
            Dim nt As Integer
            nt = DTtipocategoria.Rows.Count
            Try
                ' A category with no linked department throws here, and the message asks the user
                ' to call for support.
                tipocat = Convert.ToString(DTtipocategoria.Rows(0).Item("IDDPTO"))
            Catch ex As Exception
                MsgBox("Categoria no definida en beltelio, llamar al servicio tecnico")
                Exit Sub
            End Try
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Deletes each selected request in DataGridViewPC, then reloads the grid with the unvalidated
    ''' (pcvalidado = 'N') pending requests.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2NPC.Click
        Cursor = Cursors.WaitCursor
        If MsgBox("¿Esta seguro de eliminar las peticiones seleccionadas?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical) = vbYes Then
            ' One connection is opened and reused for every delete command in the loop.
            Dim conexion As New SqlConnection(CadenaConexionPrivavia)
            conexion.Open()
            For i As Integer = 0 To DataGridViewPC.Rows.Count - 1
                If DataGridViewPC.Rows(i).Selected Then
                    Dim Peticion As String = Trim(DataGridViewPC.Rows(i).Cells("IDPETCLI").Value)
                    ' The PCCOMPLETADA = 'N' condition means a completed request matches nothing
                    ' and stays. The success message below still appears.
                    Dim SqlEliminarHora = New SqlCommand("delete from [PETICIONESCLIENTES]  WHERE IDPETCLI = @id and [PCCOMPLETADA] = 'N'", conexion)
                    SqlEliminarHora.Parameters.AddWithValue("@id", Peticion)
                    Dim DAeliminarHora = New SqlDataAdapter(SqlEliminarHora)
                    Dim DTeliminarHora As New DataTable

                    Try
                        ' Fill runs the DELETE statement. The table stays empty because nothing is
                        ' selected.
                        DAeliminarHora.Fill(DTeliminarHora)
                    Catch ex As Exception
                        ' On a failure, the loop stops and the connection is closed. Requests
                        ' already deleted earlier in the loop stay deleted, since no transaction
                        ' wraps them.
                        MsgBox("No se ha podido eliminar la Petición", vbCritical)
                        Cursor = Cursors.Default
                        conexion.Close()
                        Exit Sub
                    End Try

                End If
            Next
            conexion.Close()
            MsgBox("Peticiones eliminadas con exito", vbInformation)

            ' The bound rows are cleared before the reload, so if the reload fails the grid is
            ' left empty.
            dtLimpia = DataGridViewPC.DataSource
            If dtLimpia IsNot Nothing Then
                dtLimpia.Rows.Clear()
            End If

            ''AQUI VOLVEMOS A PONER EL REPORT TRAS ELIMINAR LA PETICION
            Dim sqlpeticongrupo = New SqlCommand("SELECT 
            replicate ('0',(8 - len(IDPETCLI))) + convert(varchar, IDPETCLI) as IDPETCLI
            ,[PCLIENTE]
            ,[PCSUBCLIENTE]
            ,[PCCATEGORIA]
            ,[PCFECHAINICIO]
            ,[PCFECHAFIN],[PCHORAENTRADA]
            ,[PCHORASALIDA]
            ,[PCHORAS],[PCCANTIDAD]
            ,[PCFECHA],[PCOBSERVACIONES],[PCCOMPLETADA],PCPROYECTO,[PCUBICACION]
            ,[PCGRUPO],[PCIDCLIENTE]
      ,[PCIDSUBCLIENTE]
      ,[PCCANTIDAD]
      ,[PCIDCATEGORIA],[PCEMPRESA]
      ,[PCCENTRO],PCTIPOCAT FROM [PETICIONESCLIENTES] where pcvalidado = 'N' and PCCOMPLETADA = 'N' " & cadenacliysub & " " & cadenacliysub2 & "  ORDER BY PCFECHAINICIO desc", ConexionPrivavia)
            ParametrosFiltro(sqlpeticongrupo)
            Dim dapeticongrupo = New SqlDataAdapter(sqlpeticongrupo)
            Dim dtpeticongrupo As New DataTable
            Try
                dapeticongrupo.Fill(dtpeticongrupo)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", vbCritical)
                Cursor = Cursors.Default
                Exit Sub
            End Try
            ' cuantaspet keeps the number of requests now listed.
            cuantaspet = dtpeticongrupo.Rows.Count

            DataGridViewPC.DataSource = dtpeticongrupo
            ' Column indexes follow the SELECT list order: 0 is the padded number and 22 is
            ' PCTIPOCAT. Reordering the query shifts every header, width and visibility below.
            DataGridViewPC.Columns(0).HeaderText = "Nº"
            DataGridViewPC.Columns(0).Width = 60
            DataGridViewPC.Columns(1).HeaderText = "Centro"
            DataGridViewPC.Columns(1).Width = 180
            DataGridViewPC.Columns(2).HeaderText = "Departamento"
            DataGridViewPC.Columns(2).Width = 180
            DataGridViewPC.Columns(3).HeaderText = "Categoria"
            DataGridViewPC.Columns(3).Width = 160
            DataGridViewPC.Columns(4).HeaderText = "Inicio"
            DataGridViewPC.Columns(4).Width = 80
            DataGridViewPC.Columns(5).HeaderText = "Fin"
            DataGridViewPC.Columns(5).Width = 80
            DataGridViewPC.Columns(6).HeaderText = "Entrada"
            DataGridViewPC.Columns(6).Width = 50
            DataGridViewPC.Columns(7).HeaderText = "Salida"
            DataGridViewPC.Columns(7).Width = 50
            DataGridViewPC.Columns(8).HeaderText = "Horas"
            DataGridViewPC.Columns(8).Width = 50
            DataGridViewPC.Columns(9).HeaderText = "Cant"
            DataGridViewPC.Columns(9).Width = 35
            DataGridViewPC.Columns(10).HeaderText = "Fecha Pet."
            DataGridViewPC.Columns(10).Width = 100
            DataGridViewPC.Columns(11).HeaderText = "Observaciones"
            DataGridViewPC.Columns(11).Width = 150
            DataGridViewPC.Columns(12).Visible = False
            DataGridViewPC.Columns(13).Visible = False
            DataGridViewPC.Columns(14).HeaderText = "Ubicación"
            DataGridViewPC.Columns(14).Width = 150
            DataGridViewPC.Columns(15).HeaderText = "Grupo"
            DataGridViewPC.Columns(15).Width = 150
            DataGridViewPC.Columns(16).Visible = False
            DataGridViewPC.Columns(17).Visible = False
            DataGridViewPC.Columns(18).Visible = False
            DataGridViewPC.Columns(19).Visible = False
            DataGridViewPC.Columns(20).Visible = False
            DataGridViewPC.Columns(21).Visible = False
            DataGridViewPC.Columns(22).Visible = False


            ' The orange header colour is applied to columns 0 to 21.
            For p = 0 To 21
                DataGridViewPC.Columns(p).HeaderCell.Style.BackColor = Color.Orange
            Next
            Cursor = Cursors.Default

        End If
    End Sub

    ''' <summary>
    ''' Clicking a cell's content copies the selected row's request number into Label8NPC, which the
    ''' copy prompt then shows.
    ''' </summary>
    Private Sub DataGridViewPC_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewPC.CellContentClick
        For Each row As DataGridViewRow In DataGridViewPC.SelectedRows
            If row.Selected = True Then
                Label8NPC.Text = row.Cells("IDPETCLI").Value
            End If
        Next

    End Sub

    ''' <summary>
    ''' Deletes each selected request in DataGridsolicitados the same way as the other delete
    ''' button, then reloads that grid with validated (pcvalidado = 'S') pending requests.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1NPC.Click
        Cursor = Cursors.WaitCursor
        If MsgBox("¿Esta seguro de eliminar las peticiones seleccionadas?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical) = vbYes Then
            Dim conexion As New SqlConnection(CadenaConexionPrivavia)
            conexion.Open()
            For i As Integer = 0 To DataGridsolicitados.Rows.Count - 1
                If DataGridsolicitados.Rows(i).Selected Then
                    Dim Peticion As String = Trim(DataGridsolicitados.Rows(i).Cells("IDPETCLI").Value)
                    ' As in the other grid, only requests not yet completed are deleted. A
                    ' completed one is kept without any notice.
                    Dim SqlEliminarHora = New SqlCommand("delete from [PETICIONESCLIENTES]  WHERE IDPETCLI = @id and [PCCOMPLETADA] = 'N'", conexion)
                    SqlEliminarHora.Parameters.AddWithValue("@id", Peticion)
                    Dim DAeliminarHora = New SqlDataAdapter(SqlEliminarHora)
                    Dim DTeliminarHora As New DataTable

                    Try
                        DAeliminarHora.Fill(DTeliminarHora)
                    Catch ex As Exception
                        MsgBox("No se ha podido eliminar la Petición", vbCritical)
                        Cursor = Cursors.Default
                        ' On a failure, the connection is closed and the handler stops. Earlier
                        ' deletes are not undone.
                        conexion.Close()
                        Exit Sub
                    End Try

                End If
            Next
            conexion.Close()
            MsgBox("Peticiones eliminadas con exito", vbInformation)

            ' The grid's rows are emptied before the reload, so a failed reload leaves it blank.
            dtLimpia = DataGridsolicitados.DataSource
            If dtLimpia IsNot Nothing Then
                dtLimpia.Rows.Clear()
            End If

            ''AQUI VOLVEMOS A PONER EL REPORT TRAS ELIMINAR LA PETICION
            Dim sqlpeticongrupo = New SqlCommand("SELECT 
            replicate ('0',(8 - len(IDPETCLI))) + convert(varchar, IDPETCLI) as IDPETCLI
            ,[PCLIENTE]
            ,[PCSUBCLIENTE]
            ,[PCCATEGORIA]
            ,[PCFECHAINICIO]
            ,[PCFECHAFIN],[PCHORAENTRADA]
            ,[PCHORASALIDA]
            ,[PCHORAS],[PCCANTIDAD]
            ,[PCFECHA],[PCOBSERVACIONES],[PCCOMPLETADA],PCPROYECTO,[PCUBICACION]
            ,[PCGRUPO],[PCIDCLIENTE]
      ,[PCIDSUBCLIENTE]
      ,[PCCANTIDAD]
      ,[PCIDCATEGORIA],[PCEMPRESA]
      ,[PCCENTRO],PCTIPOCAT FROM [PETICIONESCLIENTES] where  pcvalidado = 'S' and PCCOMPLETADA = 'N' " & cadenacliysub & " " & cadenacliysub2 & " ORDER BY PCFECHAINICIO desc", ConexionPrivavia)
            ParametrosFiltro(sqlpeticongrupo)
            Dim dapeticongrupo = New SqlDataAdapter(sqlpeticongrupo)
            Dim dtpeticongrupo As New DataTable
            Try
                dapeticongrupo.Fill(dtpeticongrupo)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", vbCritical)
                Cursor = Cursors.Default
                Exit Sub
            End Try
            ' The count of reloaded requests is shown in Label3NPC.
            Label3NPC.Text = dtpeticongrupo.Rows.Count

            ' Columns 12, 13 and 16 to 22 are hidden, leaving the number, names, dates, times,
            ' hours, quantity, request date, observations, location and group visible.
            DataGridsolicitados.DataSource = dtpeticongrupo
            DataGridsolicitados.Columns(0).HeaderText = "Nº"
            DataGridsolicitados.Columns(0).Width = 60
            DataGridsolicitados.Columns(1).HeaderText = "Centro"
            DataGridsolicitados.Columns(1).Width = 180
            DataGridsolicitados.Columns(2).HeaderText = "Departamento"
            DataGridsolicitados.Columns(2).Width = 180
            DataGridsolicitados.Columns(3).HeaderText = "Categoria"
            DataGridsolicitados.Columns(3).Width = 160
            DataGridsolicitados.Columns(4).HeaderText = "Inicio"
            DataGridsolicitados.Columns(4).Width = 80
            DataGridsolicitados.Columns(5).HeaderText = "Fin"
            DataGridsolicitados.Columns(5).Width = 80
            DataGridsolicitados.Columns(6).HeaderText = "Entrada"
            DataGridsolicitados.Columns(6).Width = 50
            DataGridsolicitados.Columns(7).HeaderText = "Salida"
            DataGridsolicitados.Columns(7).Width = 50
            DataGridsolicitados.Columns(8).HeaderText = "Horas"
            DataGridsolicitados.Columns(8).Width = 50
            DataGridsolicitados.Columns(9).HeaderText = "Cant"
            DataGridsolicitados.Columns(9).Width = 35
            DataGridsolicitados.Columns(10).HeaderText = "Fecha Pet."
            DataGridsolicitados.Columns(10).Width = 100
            DataGridsolicitados.Columns(11).HeaderText = "Observaciones"
            DataGridsolicitados.Columns(11).Width = 150
            DataGridsolicitados.Columns(12).Visible = False
            DataGridsolicitados.Columns(13).Visible = False
            DataGridsolicitados.Columns(14).HeaderText = "Ubicación"
            DataGridsolicitados.Columns(14).Width = 150
            DataGridsolicitados.Columns(15).HeaderText = "Grupo"
            DataGridsolicitados.Columns(15).Width = 150
            DataGridsolicitados.Columns(16).Visible = False
            DataGridsolicitados.Columns(17).Visible = False
            DataGridsolicitados.Columns(18).Visible = False
            DataGridsolicitados.Columns(19).Visible = False
            DataGridsolicitados.Columns(20).Visible = False
            DataGridsolicitados.Columns(21).Visible = False
            DataGridsolicitados.Columns(22).Visible = False


            For p = 0 To 21
                DataGridsolicitados.Columns(p).HeaderCell.Style.BackColor = Color.Orange
            Next
            Cursor = Cursors.Default

        End If
    End Sub

End Class
