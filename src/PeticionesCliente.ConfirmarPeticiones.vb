' Confirms pending client requests in the database, copies a confirmed request back into the entry
' fields for reuse, moves focus on Enter, computes a per-diner ratio and sends Telegram notices.
' Clicking a row in either grid writes its request number into Label8NPC, which the copy prompt
' then shows. Confirming updates each selected pending row on its own connection and then reloads
' both grids through ConexionPrivavia with the same filter fragments. The grids are formatted by
' column index, so they depend on the column order of the SELECT statements. The three notice
' functions differ only in bot, chat and wording.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Net
Imports Newtonsoft.Json


Partial Public Class PeticionesCliente
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Confirms each selected row of the pending grid (DataGridViewPC). It then rebuilds the
    ''' confirmed grid and the pending grid from fresh queries, so the confirmed rows move from one
    ''' grid to the other.
    ''' </summary>
    Private Sub PictureBox4_Click(sender As Object, e As EventArgs) Handles PictureBox4NPC.Click
        ' Selection is counted first, so an empty selection exits with guidance before any prompt
        ' or connection.
        Dim seleccionadas As Integer = 0
        For i = 0 To DataGridViewPC.Rows.Count - 1
            If DataGridViewPC.Rows(i).Selected Then
                seleccionadas = seleccionadas + 1
            End If

        Next
        If seleccionadas = 0 Then
            MsgBox("No hay peticiones seleccionadas, pinche en la casilla sin nombre que hay a la izquierda del nº para seleccionar la petición", MsgBoxStyle.Information)
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor

        If MsgBox("¿Esta seguro de solicitar las peticiones seleccionadas?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical) = MsgBoxResult.Yes Then
            ' One dedicated connection is opened here and reused for every UPDATE in the loop. It
            ' is closed on the first failure or after the loop ends.
            Dim conexion As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
            conexion.Open()
            Dim r As Integer = 0
            Dim numero As Integer
            ' Last row index. The loop walks every row and acts only on the selected ones, in grid
            ' order.
            Dim numConsulta As Integer = DataGridViewPC.Rows.Count - 1

            Dim PCID As String
            Dim PCTIPOCAT As String
            Dim PCFECHAINICIO As String
            Dim PCHORAENTRADA As String
            Dim PCLIENTE As String
            For numero = 0 To numConsulta

                If DataGridViewPC.Rows(numero).Selected Then
                    ' IDPETCLI holds the zero-padded text built by the SELECT (id 123 shows as
                    ' 00000123). It is trimmed and bound as @IDPETCLI.
                    PCID = Trim(DataGridViewPC.Rows(numero).Cells("IDPETCLI").Value)
                    PCTIPOCAT = Trim(DataGridViewPC.Rows(numero).Cells("PCTIPOCAT").Value)
                    PCFECHAINICIO = Trim(DataGridViewPC.Rows(numero).Cells("PCFECHAINICIO").Value)
                    PCHORAENTRADA = Trim(DataGridViewPC.Rows(numero).Cells("PCHORAENTRADA").Value)
                    PCLIENTE = Trim(DataGridViewPC.Rows(numero).Cells("PCLIENTE").Value)

                    ' Fill runs the UPDATE through a reader, and no rows come back, so tabla stays
                    ' empty. PCVALIDADO is still set to 'S', and on reload the row moves from the
                    ' pending grid to the confirmed grid. The request is stamped as RecepcionNuevaPeticion
                    ' lists and processes it: a contract request ('C'), its own parent, no mishap.
                    Dim comando As New SqlCommand("update PETICIONESCLIENTES set PCVALIDADO = 'S', PCTIPOCONTRATO = 'C', PCIDPADRE2 = IDPETCLI, PCIMPREVISTO = 'N' from [PETICIONESCLIENTES] WHERE IDPETCLI = @IDPETCLI", conexion)
                    comando.Parameters.AddWithValue("@IDPETCLI", PCID)
                    Dim adaptador As New SqlDataAdapter(comando)
                    Dim tabla As New DataTable
                    ' Each UPDATE commits on its own. If one fails, rows confirmed earlier in this
                    ' loop stay confirmed, and the method exits without reloading either grid.
                    Try
                        adaptador.Fill(tabla)

                        Dim diaprueba As Integer = DateTimePicker1NPC.Value.DayOfWeek
                    Catch ex As Exception
                        MsgBox("No se ha podido solicitar la Petición", MsgBoxStyle.Critical)
                        Cursor = Cursors.Default
                        conexion.Close()
                        Exit Sub
                    End Try

                End If
            Next
            conexion.Close()
            MsgBox("Peticiones solicitadas con exito", MsgBoxStyle.Information)
            ' The table currently bound to the confirmed grid is emptied before the reload. If the
            ' query below fails, the grid is left showing no rows instead of the old ones.
            dtLimpia = DataGridsolicitados.DataSource

            '--- limpiamos dt
            If Not dtLimpia Is Nothing Then
                '--- borramos filas
                dtLimpia.Rows.Clear()
            End If
            ' Selects confirmed ('S') and not completed ('N') requests, newest start date first.
            ' The cadenacliysub and cadenacliysub2 fragments are spliced into the text. replicate
            ' pads the id to 8 characters: 123 has length 3, so five zeros give 00000123. The
            ' column list yields 23 columns, index 0 to 22. PCCANTIDAD appears twice, and Fill
            ' names the second one PCCANTIDAD1 at index 18.
            Dim Consulta5 As New SqlCommand("SELECT 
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
      ,[PCCENTRO],PCTIPOCAT FROM [PETICIONESCLIENTES] where pcvalidado = 'S' and PCCOMPLETADA = 'N' " & cadenacliysub & " " & cadenacliysub2 & "  ORDER BY PCFECHAINICIO desc", ConexionPrivavia)
            ' ParametrosFiltro is given the command before it is filled. The pending-grid query
            ' below gets the same fragments and the same call, so both grids show the same filter.
            ParametrosFiltro(Consulta5)
            ' Fill opens and closes ConexionPrivavia itself when it is closed. The update loop
            ' instead uses its own connection, opened above.
            Dim Adaptador5 As New SqlDataAdapter(Consulta5)
            Dim Tabla5 As New DataTable
            Try
                ' If this Fill fails, the confirmed grid stays on the emptied table and the
                ' pending grid is not reloaded.
                Adaptador5.Fill(Tabla5)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End Try

            Dim filas As Integer = Tabla5.Rows.Count
            ' Shows how many confirmed, uncompleted requests passed the filter.
            Label3NPC.Text = filas
            DataGridsolicitados.DataSource = Tabla5
            ' Headers and widths are set by position, following the SELECT order. Index 12
            ' (PCCOMPLETADA), 13 (PCPROYECTO) and 16 to 22 (the ids, the second quantity, company,
            ' centre and PCTIPOCAT) stay in the table but are hidden. PictureBox3_Click still
            ' reads them by name.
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

            ' Colours headers 0 to 21. Column 22, PCTIPOCAT, is hidden in any case. r is the
            ' counter declared before the update loop, reused here.
            For r = 0 To 21
                DataGridsolicitados.Columns(r).HeaderCell.Style.BackColor = Color.Orange
            Next

            ' Same clearing for the pending grid before it is rebound.
            dtLimpia = DataGridViewPC.DataSource


            '--- limpiamos dt
            If Not dtLimpia Is Nothing Then
                '--- borramos filas
                dtLimpia.Rows.Clear()
            End If

            ' Same column list and order as the confirmed query, so the same indexes apply. Only
            ' pcvalidado = 'N' differs, which is why rows confirmed above no longer appear here.
            Dim comando2 As New SqlCommand("SELECT 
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
      ,[PCCENTRO],PCTIPOCAT FROM [PETICIONESCLIENTES] where  pcvalidado = 'N' and PCCOMPLETADA = 'N' " & cadenacliysub & " " & cadenacliysub2 & " ORDER BY PCFECHAINICIO desc", ConexionPrivavia)
            ParametrosFiltro(comando2)
            Dim adaptador2 As New SqlDataAdapter(comando2)
            Dim tabla2 As New DataTable
            Try
                adaptador2.Fill(tabla2)
            Catch ex As Exception
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End Try

            Dim filas2 As Integer = tabla2.Rows.Count
            ' Binding a new table clears the previous selection in the pending grid.
            DataGridViewPC.DataSource = tabla2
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

            For r = 0 To 21
                DataGridViewPC.Columns(r).HeaderCell.Style.BackColor = Color.Orange
            Next

            ' The cursor is restored here on the successful path, or in each failure branch above.
            Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Puts the IDPETCLI of the selected confirmed row into Label8NPC. If several rows are
    ''' selected, the last one enumerated wins.
    ''' </summary>
    Private Sub DataGridsolicitados_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridsolicitados.CellContentClick
        Dim row As DataGridViewRow
        For Each row In DataGridsolicitados.SelectedRows

            If row.Selected Then
                Label8NPC.Text = row.Cells("IDPETCLI").Value
            End If
        Next
    End Sub


    ''' <summary>
    ''' After a Yes/No prompt naming the number in Label8NPC, copies each selected confirmed request
    ''' into the entry controls. With several rows selected, the last one enumerated fills the
    ''' controls.
    ''' </summary>
    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3NPC.Click
        Dim Resp As MsgBoxResult
        Resp = MsgBox("SE VA A COPIAR LA PETICION: " & Label8NPC.Text & "", MsgBoxStyle.YesNo, "¿Es correcto?")
        If Resp = MsgBoxResult.Yes Then

            Dim seleccion As DataGridViewSelectedRowCollection
            seleccion = DataGridsolicitados.SelectedRows

            For Each row As DataGridViewRow In DataGridsolicitados.SelectedRows
                If row.Selected Then

                    ' Display text is set first, then SelectedValue from the hidden id columns.
                    ' The same ids are stored in AsignacionVariables as Cli, CLI2 and CAT.
                    ComboBox1NPC.Text = row.Cells("PCLIENTE").Value
                    ComboBox2NPC.Text = row.Cells("pcsubcliente").Value
                    ComboBox3NPC.Text = row.Cells("pccategoria").Value
                    ComboBox1NPC.SelectedValue = CInt(row.Cells("pcIDcliente").Value)
                    AsignacionVariables.Cli = row.Cells("pcIDcliente").Value
                    AsignacionVariables.CLI2 = row.Cells("pcIDsubcliente").Value
                    AsignacionVariables.CAT = row.Cells("pcIDcategoria").Value
                    ComboBox2NPC.SelectedValue = CInt(row.Cells("pcIDsubcliente").Value)
                    ComboBox3NPC.SelectedValue = CInt(row.Cells("pcIDcategoria").Value)
                    DateTimePicker1NPC.Value = row.Cells("pcfechainicio").Value
                    DateTimePicker2NPC.Value = row.Cells("pcfechafin").Value
                    MaskedTextBox1NPC.Text = Trim(row.Cells("pchoraentrada").Value)
                    MaskedTextBox2NPC.Text = Trim(row.Cells("pchorasalida").Value)
                    TextBox2NPC.Text = row.Cells("pcHORAS").Value
                    TextBox6NPC.Text = Trim(row.Cells("pcobservaciones").Value)
                    ' Company and centre come from hidden columns 20 and 21. They are kept only in
                    ' AsignacionVariables, not in any control on this form.
                    AsignacionVariables.valorEmpresa = Trim(row.Cells("pcEMPRESA").Value)
                    AsignacionVariables.valorCentro = Trim(row.Cells("pcCENTRO").Value)
                    TextBoxproyNPC.Text = Trim(row.Cells("PCPROYECTO").Value)
                    TextBox1NPC.Text = Trim(row.Cells("PCUBICACION").Value)
                    TextBox3NPC.Text = Trim(row.Cells("PCGRUPO").Value)
                    ' tipocat receives PCTIPOCAT, column 22, which no grid shows.
                    tipocat = Trim(row.Cells("PCTIPOCAT").Value)
                End If

            Next

        End If
        Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' A row-header click on the pending grid also sets Label8NPC, so the label follows the last
    ''' grid the user clicked.
    ''' </summary>
    Private Sub DataGridViewPC_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridViewPC.RowHeaderMouseClick
        Dim row As DataGridViewRow
        For Each row In DataGridViewPC.SelectedRows

            If row.Selected Then
                Label8NPC.Text = row.Cells("IDPETCLI").Value
            End If
        Next
    End Sub

    Private Sub DataGridsolicitados_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridsolicitados.RowHeaderMouseClick
        Dim row As DataGridViewRow
        For Each row In DataGridsolicitados.SelectedRows

            If row.Selected Then
                Label8NPC.Text = row.Cells("IDPETCLI").Value
            End If
        Next
    End Sub

    ''' <summary>
    ''' Enter walks focus along ComboBox1NPC, ComboBox2NPC, ComboBox3NPC and then CantidadNPC.
    ''' Setting Handled stops the key from being processed further by the combo box.
    ''' </summary>
    Private Sub ComboBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox1NPC.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            Me.ActiveControl = ComboBox2NPC
        End If
    End Sub

    Private Sub ComboBox2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox2NPC.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            Me.ActiveControl = ComboBox3NPC
        End If
    End Sub

    Private Sub ComboBox3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox3NPC.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            Me.ActiveControl = CantidadNPC
        End If
    End Sub

    ''' <summary>
    ''' Same Enter chain for the date and time fields: DateTimePicker1NPC, then DateTimePicker2NPC,
    ''' then MaskedTextBox1NPC.
    ''' </summary>
    Private Sub DateTimePicker1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DateTimePicker1NPC.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            Me.ActiveControl = DateTimePicker2NPC
        End If
    End Sub

    Private Sub DateTimePicker2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DateTimePicker2NPC.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            Me.ActiveControl = MaskedTextBox1NPC
        End If
    End Sub

    ''' <summary>
    ''' On Enter, PAX is checked by comparing the text as strings with "0" and "999999". For
    ''' example, "25" passes and focus moves to TextBox5NPC. On failure the warning shows and focus
    ''' stays.
    ''' </summary>
    Private Sub TextBox4_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox4NPC.KeyPress
        If e.KeyChar = Chr(13) Then
            If TextBox4NPC.Text > "0" And TextBox4NPC.Text < "999999" Then
                e.Handled = True
                Me.ActiveControl = TextBox5NPC
            Else
                MsgBox("Número de PAX no válido", MsgBoxStyle.Information)
            End If
        ElseIf e.KeyChar = Chr(27) Then
        End If
    End Sub

    ''' <summary>
    ''' Same check for the number of diners. On a pass, focus goes to Button3NPC, so the next Enter
    ''' presses it.
    ''' </summary>
    Private Sub TextBox5_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox5NPC.KeyPress
        If e.KeyChar = Chr(13) Then
            If TextBox5NPC.Text > "0" And TextBox5NPC.Text < "999999" Then
                e.Handled = True
                Me.ActiveControl = Button3NPC
            Else
                MsgBox("Número de comensales no válido", MsgBoxStyle.Information)
            End If
        ElseIf e.KeyChar = Chr(27) Then
        End If
    End Sub

    ''' <summary>
    ''' Both fields must pass the same string-range check. The / operator converts both texts to
    ''' numbers. For example, 25 and 4 give 6.25, shown as "6.25". 10 and 3 give 3.333…, which N2
    ''' rounds to "3.33". If TryParse fails, the label keeps the unformatted quotient.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3NPC.Click
        If TextBox5NPC.Text > "0" And TextBox5NPC.Text < "999999" And (TextBox4NPC.Text > "0" And TextBox4NPC.Text < "999999") Then
            Label23NPC.Text = TextBox4NPC.Text / TextBox5NPC.Text
            Dim total As Decimal
            total = Nothing
            If Decimal.TryParse(Label23NPC.Text, total) Then
                Label23NPC.Text = total.ToString("N2")
            End If
        Else
            MsgBox("Número de comensales o PAX no válido", MsgBoxStyle.Information)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Sends the supervision notice for a pending contract as a GET to the Bot API sendMessage
    ''' endpoint. The base address comes from My.Settings.TelegramApi. On failure it shows a message
    ''' about adding the API site to Internet Explorer's trusted sites. It declares no return type
    ''' and returns nothing.
    ''' </summary>
    Function MandaMensajeSupervision(ElCli As String, Lahora As String, Eldia As String)

        Dim bot As String = "YOUR_TELEGRAM_BOT_TOKEN_SUPERVISION"
        Dim Channel As String = "YOUR_TELEGRAM_CHAT_ID_SUPERVISION"
        Dim MENSAJE As String = "Contrato pendiente de " & ElCli & " que comienza a las " & Lahora & " del dia " & Eldia & ""
        ' The client, hour and day are concatenated directly into the query string after chat_id.
        Dim URL As String = My.Settings.TelegramApi & "/bot" & bot & "/sendMessage?chat_id=" & Channel & " &text=" & MENSAJE
        Dim request As HttpWebRequest = CType(HttpWebRequest.Create(URL), HttpWebRequest)
        Dim respuesta As HttpWebResponse
        Try
            ' GetResponse sends the request. HttpWebRequest raises WebException for error status
            ' codes as well as network faults, so both reach the Catch. Close releases the
            ' connection.
            respuesta = CType(request.GetResponse(), HttpWebResponse)
            respuesta.Close()
        Catch ex As Exception
            MsgBox("No se ha podido mandar el aviso a Privavia" & Chr(13) & Chr(10) & "Por favor añada en sitios seguros en internet explorer/opciones de internet/seguradad en sitios, agregar https://api.telegram.org como sitio seguro")

        End Try
    End Function
    ''' <summary>
    ''' Same request as MandaMensajeSupervision, but for the restoration bot and chat, with
    ''' "Petición" wording. Failures are ignored silently.
    ''' </summary>
    Function MandaMensajeRestauracion(ElCli As String, Lahora As String, Eldia As String)

        Dim bot As String = "YOUR_TELEGRAM_BOT_TOKEN_RESTAURACION"
        Dim Channel As String = "YOUR_TELEGRAM_CHAT_ID_RESTAURACION"
        Dim MENSAJE As String = "Petición pendiente de " & ElCli & " que comienza a las " & Lahora & " del dia " & Eldia & ""
        Dim URL As String = My.Settings.TelegramApi & "/bot" & bot & "/sendMessage?chat_id=" & Channel & " &text=" & MENSAJE
        Dim request As HttpWebRequest = CType(HttpWebRequest.Create(URL), HttpWebRequest)
        Dim respuesta As HttpWebResponse
        Try
            respuesta = CType(request.GetResponse(), HttpWebResponse)
            respuesta.Close()
        Catch ex As Exception

        End Try
    End Function


    ''' <summary>
    ''' Same request again for the pisos bot and chat, with the same wording as the restoration
    ''' notice. Failures are ignored silently.
    ''' </summary>
    Function MandaMensajePisos(ElCli As String, Lahora As String, Eldia As String)

        Dim bot As String = "YOUR_TELEGRAM_BOT_TOKEN_PISOS"
        Dim Channel As String = "YOUR_TELEGRAM_CHAT_ID_PISOS"
        Dim MENSAJE As String = "Petición pendiente de " & ElCli & " que comienza a las " & Lahora & " del dia " & Eldia & ""
        Dim URL As String = My.Settings.TelegramApi & "/bot" & bot & "/sendMessage?chat_id=" & Channel & " &text=" & MENSAJE
        Dim request As HttpWebRequest = CType(HttpWebRequest.Create(URL), HttpWebRequest)
        Dim respuesta As HttpWebResponse
        Try
            respuesta = CType(request.GetResponse(), HttpWebResponse)
            respuesta.Close()
        Catch ex As Exception

        End Try
    End Function
End Class
