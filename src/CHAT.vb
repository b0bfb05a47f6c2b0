' A Windows Forms chat window that talks to a TCP chat server and keeps private conversations in a
' SQL Server messages table. On load it connects, announces the user and starts a timer. Each tick
' polls the stream through LEER, which sends server notices and plain text to the log box,
' rebuilds the user list from "Lista:" messages, adds "Privado" messages to a tab for each contact
' and marks messages seen on "Leido:". PAGINANUEVA builds each contact tab at run time, with a
' grid named "CHATPRIVADO" plus the contact name so that the other methods can find it again, and
' fills it with the pair's latest 100 stored messages. Methods pass state through fields rather
' than parameters: COMPLEMENTO must hold the contact name before PAGINANUEVA or a tab search runs,
' and MIdatagrid and dt5h hold the grid and table touched last. Outgoing text goes through ENVIAR,
' and closing the window either disconnects or, unless CierreChat is 1, only minimizes it.
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Net.Sockets
Imports System.Text

Public Class Chat
    ''' <summary>
    ''' The single connection to the chat server, opened in Chat_Load and closed only in
    ''' Chat_Closing when CierreChat is 1.
    ''' </summary>
    Dim CLIENTE As TcpClient
    ''' <summary>
    ''' Stream taken from CLIENTE after connecting; ENVIAR writes to it and LEER polls it, so it
    ''' stays Nothing if the connection in Chat_Load fails.
    ''' </summary>
    Dim NS As NetworkStream

    Dim MITABPAGE As TabPage
    Dim CHATPRIVADO As TextBox
    Dim MITEXTBOX As TextBox
    Dim MIBARRA As VScrollBar
    Dim MIREACHTEXTBOX As RichTextBox
    ''' <summary>
    ''' Grid last created by PAGINANUEVA or last matched by name in LEER; the "Leido:" branch and
    ''' the tab change handler use it as it stands, without looking it up again.
    ''' </summary>
    Dim MIdatagrid As DataGridView
    Dim MIBOTON As Button
    Dim MIpanel As Panel
    ''' <summary>
    ''' Name of the contact being handled. ListBoxChat_Click, LEER and the Enter key handler set it
    ''' before PAGINANUEVA or the tab searches read it.
    ''' </summary>
    Dim COMPLEMENTO As String

    ''' <summary>
    ''' The shared connection is only handed to SqlDataAdapter, which opens and closes it around
    ''' each Fill when it is closed. dt5h holds the message table of the conversation handled last,
    ''' and PAGINANUEVA, LEER and the tab change handler replace it or bind it again.
    ''' </summary>
    Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia), dt5h As New DataTable

    Private Sub Chat_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        Dim etiqueta As New Label
        Dim MIPANEL As New Panel
        CLIENTE = New TcpClient

        Try
            ' The port is given as a string and becomes an integer through VB's implicit
            ' conversion; the host comes from the application settings.
            CLIENTE.Connect(My.Settings.ChatHost, "8051")


        Catch ex As Exception
            ' On failure the method returns before NS is set and before the timer starts, so
            ' nothing is announced and nothing is polled.
            MsgBox("Error de conexion" + vbLf + ex.Message)
            Exit Sub
        End Try
        ' The stream must exist before the announcement below and before Timer1 starts, because
        ' ENVIAR and LEER both use NS.
        NS = CLIENTE.GetStream()
        TextBoxChat.AppendText("Conectando...")
        ' Announces this user as "Conexion:" followed by the trimmed login name.
        ENVIAR("Conexion:" & Trim(NOMBREACCESO))
        ' Each tick calls LEER, so incoming data is handled on the UI thread and only as often as
        ' the timer fires.
        Timer1.Start()
        TabControlChat.BackColor = Color.DarkSlateGray
    End Sub

    ''' <summary>
    ''' Reads whatever is waiting on the stream, at most one buffer per call, and dispatches on the
    ''' text. The tests, in order, are: item 0 of a colon split equal to "Servidor", item 0
    ''' containing "Privado", a "Lista:" prefix, a "Leido:" prefix, and anything else. Any exception
    ''' ends the call with a message box.
    ''' </summary>
    Sub LEER()
        Dim MENSAJE As Byte()
        Dim LONGITUD As Integer
        Dim BYTESLEIDOS As Integer
        Dim VACIO As Boolean

        Try
            ' An upper bound of 1000 gives 1001 bytes, so one call reads at most 1001 bytes;
            ' anything longer stays in the stream for the next tick.
            MENSAJE = New Byte(1000) {}
            VACIO = True

            ' Checking DataAvailable keeps the read from waiting: with nothing pending, the tick
            ' only resets the cursor.
            If NS.DataAvailable Then
                BYTESLEIDOS = NS.Read(MENSAJE, 0, MENSAJE.Length)
                ' If every byte read is zero, the data is ignored. When 0 bytes are read, LONGITUD
                ' is -1, the loop does not run and VACIO stays True.
                LONGITUD = BYTESLEIDOS - 1
                For i As Integer = 0 To LONGITUD
                    If MENSAJE(i) <> 0 Then
                        VACIO = False
                        Exit For
                    End If
                Next

                If VACIO = False Then
                    Dim RECIBIDO As String
                    ' Only the bytes actually read are decoded, so the unused tail of the buffer
                    ' is not part of the text.
                    RECIBIDO = Encoding.UTF8.GetString(MENSAJE, 0, BYTESLEIDOS)

                    ' Splits on every colon: "Servidor:hola" gives the items "Servidor" and
                    ' "hola". Only items 0 to 2 are read below, which is why
                    ' TextBoxmensaje2_KeyDown turns colons in outgoing text into spaces.
                    Dim SEPARADO As New ArrayList(RECIBIDO.Split(":"))

                    If SEPARADO.Item(0) = "Servidor" Then
                        'Mensajes provenientes del servidor
                        TextBoxChat.AppendText(vbCrLf & RECIBIDO)
                        BringToFront()

                    ElseIf SEPARADO.Item(0).ToString.Contains("Privado") = True Then

                        ' seencuentra stays True when no tab is titled with the name in item 1 and
                        ' becomes False when one is. The False case reuses that tab and the True
                        ' case creates one through PAGINANUEVA.
                        Dim seencuentra As Boolean = True
                        For Each control As Control In TabControlChat.TabPages
                            'buscamos si la pagina existe

                            'si no existe creamos una con el nombre del nuevo usuario
                            If control.Text = SEPARADO.Item(1) Then
                                seencuentra = False
                                BringToFront()
                                Exit For
                            End If
                        Next

                        If seencuentra = False Then
                            ' Item 1 names the contact, which is also the title of the
                            ' conversation tab.
                            COMPLEMENTO = SEPARADO.Item(1)
                            For Each control As Control In TabControlChat.TabPages
                                If control.Text = COMPLEMENTO Then
                                    ' Walks the page's controls looking for the grid named
                                    ' "CHATPRIVADO" plus the contact, the name that PAGINANUEVA
                                    ' gives it.
                                    For Each miTextBOX As DataGridView In control.Controls

                                        If TypeOf miTextBOX Is DataGridView Then


                                            If miTextBOX.Name = "CHATPRIVADO" & COMPLEMENTO Then
                                                MIdatagrid = miTextBOX
                                                ' Reuses the grid's bound table so the new row is
                                                ' added to the loaded history. A grid with no
                                                ' DataTable bound gets an empty copy of dt5h's
                                                ' columns instead.
                                                If TypeOf MIdatagrid.DataSource Is DataTable Then dt5h = CType(MIdatagrid.DataSource, DataTable) Else dt5h = dt5h.Clone()
                                                ' A body starting with "YO DIGO " is shown as this
                                                ' user's own message: the prefix is dropped, the
                                                ' text is coloured light sky blue and the row gets
                                                ' the vistono image.
                                                If SEPARADO.Item(2).ToString.StartsWith("YO DIGO ") Then
                                                    Dim row5 As DataRow
                                                    row5 = dt5h.NewRow()
                                                    ' Mid counts from 1, so starting at 9 skips the 8
                                                    ' characters of "YO DIGO "; for example, "YO DIGO
                                                    ' hola" gives "hola".
                                                    Dim TODO As String = Mid(SEPARADO.Item(2), 9, 10000)
                                                    Dim FECHA As String = DateTime.Now.ToString("dd/MM/yyy HH:mm")
                                                    TODO = TODO.Trim("")
                                                    TODO = Replace(TODO, vbLf, "")
                                                    ' The stored text is "(name-date time) ", a line
                                                    ' feed, the body and a line feed; line feeds inside
                                                    ' the body were removed first, so only these two
                                                    ' break the cell.
                                                    TODO = "(" & NOMBREACCESO.Trim & "-" & FECHA & ") " & vbLf & TODO & vbLf
                                                    row5("MSTEXTO") = TODO
                                                    dt5h.Rows.Add(row5)

                                                    ' Either branch yields Rows.Count - 1, the index of
                                                    ' the row just added; a single row gives 0, which is
                                                    ' also Count - 1.
                                                    Dim repe5 As Integer = 0
                                                    If dt5h.Rows.Count = 1 Then

                                                        repe5 = 0

                                                    Else

                                                        repe5 = dt5h.Rows.Count - 1

                                                    End If
                                                    MIdatagrid.DataSource = dt5h
                                                    ' The columns follow the order of the SELECT in
                                                    ' PAGINANUEVA, so only MSTEXTO (index 3, 480 wide)
                                                    ' and MSIMAGEN (index 6, 29 wide) stay visible.
                                                    MIdatagrid.Columns(0).Visible = False
                                                    MIdatagrid.Columns(1).Visible = False
                                                    MIdatagrid.Columns(2).Visible = False
                                                    MIdatagrid.Columns(3).Width = 480
                                                    MIdatagrid.Columns(4).Visible = False
                                                    MIdatagrid.Columns(5).Visible = False
                                                    MIdatagrid.Columns(6).Width = 29
                                                    MIdatagrid.Rows(repe5).Cells("msimagen").Value = My.Resources.vistono
                                                    MIdatagrid.Rows(repe5).Cells("MSTEXTO").Style.ForeColor = Color.LightSkyBlue

                                                    ' The grid allows adding rows, so a placeholder row
                                                    ' follows the last data row, and repe5 + 1 addresses
                                                    ' it.
                                                    MIdatagrid.Rows(repe5 + 1).Cells("msimagen").Value = My.Resources.vistosin2


                                                    ' Puts the new row at the top of the view, but only
                                                    ' when it is not the first row.
                                                    If repe5 > 0 Then
                                                        MIdatagrid.FirstDisplayedScrollingRowIndex = repe5
                                                    End If
                                                    WindowState = FormWindowState.Maximized
                                                    MIdatagrid.DefaultCellStyle.SelectionBackColor = Color.DarkSlateGray

                                                    Exit For
                                                Else
                                                    ' A body without the prefix came from the contact:
                                                    ' it is labelled with the contact's name, coloured
                                                    ' white and given the vistosin2 image.
                                                    Dim row5 As DataRow
                                                    row5 = dt5h.NewRow()
                                                    Dim TODO As String = SEPARADO.Item(2)
                                                    Dim FECHA As String = DateTime.Now.ToString("dd/MM/yyy HH:mm")
                                                    TODO = TODO.Trim("")
                                                    TODO = Replace(TODO, vbLf, "")
                                                    TODO = "(" & COMPLEMENTO.Trim & "-" & FECHA & ") " & vbLf & TODO & vbLf
                                                    row5("MSTEXTO") = TODO
                                                    dt5h.Rows.Add(row5)

                                                    Dim repe As Integer = 0
                                                    If dt5h.Rows.Count = 1 Then

                                                        repe = 0

                                                    Else

                                                        repe = dt5h.Rows.Count - 1

                                                    End If


                                                    MIdatagrid.DataSource = dt5h
                                                    MIdatagrid.Columns(0).Visible = False
                                                    MIdatagrid.Columns(1).Visible = False
                                                    MIdatagrid.Columns(2).Visible = False
                                                    MIdatagrid.Columns(3).Width = 480
                                                    MIdatagrid.Columns(4).Visible = False
                                                    MIdatagrid.Columns(5).Visible = False
                                                    MIdatagrid.Columns(6).Width = 29
                                                    MIdatagrid.Rows(repe + 1).Cells("msimagen").Value = My.Resources.vistosin2
                                                    MIdatagrid.Rows(repe).Cells("msimagen").Value = My.Resources.vistosin2
                                                    MIdatagrid.Rows(repe).Cells("MSTEXTO").Style.ForeColor = Color.White


                                                    ' A row was just added, so RowCount is at least 1
                                                    ' and the view always scrolls to the new row.
                                                    If MIdatagrid.RowCount > 0 Then
                                                        MIdatagrid.FirstDisplayedScrollingRowIndex = repe
                                                    End If

                                                    WindowState = FormWindowState.Maximized
                                                    MIdatagrid.DefaultCellStyle.SelectionBackColor = Color.DarkSlateGray


                                                    ' Selects the contact's tab. SelectTab can raise
                                                    ' TabControlChat_SelectedIndexChanged, which reloads
                                                    ' the conversation from the database.
                                                    Try
                                                        Dim NOENCUENTRAPESTANAS As Boolean = True
                                                        For Each Page As Control In TabControlChat.TabPages
                                                            'buscamos si la pagina ya existe
                                                            If Page.Text = COMPLEMENTO Then
                                                                NOENCUENTRAPESTANAS = False
                                                                Exit For
                                                            End If

                                                        Next

                                                        'Me posiciono en la pestaña si existe
                                                        If NOENCUENTRAPESTANAS = False Then
                                                            Dim indice As Integer = 0
                                                            For Each Page As Control In TabControlChat.TabPages
                                                                If Page.Text = COMPLEMENTO Then
                                                                    TabControlChat.SelectTab(indice)
                                                                    ' Returning here leaves LEER at once, so when the
                                                                    ' tab is found, the focus and window lines below and
                                                                    ' the cursor reset at the end of LEER are skipped.
                                                                    Exit Sub
                                                                End If
                                                                indice += 1
                                                            Next
                                                        End If
                                                    Catch ex As Exception
                                                        MsgBox("error: " + ex.Message)
                                                    End Try

                                                    TextBoxmensaje2.Select()
                                                    BringToFront()
                                                    WindowState = FormWindowState.Maximized

                                                    Exit For
                                                End If
                                            End If
                                        End If
                                    Next
                                End If
                            Next
                            'MOSTRAR MENSAJE SI EL CHAT PRIVADO NO ESTA ABIERTO
                        Else
                            ' There is no tab yet for this contact: PAGINANUEVA builds one and
                            ' loads the stored history, then the loop below finds its grid and
                            ' appends the message.
                            COMPLEMENTO = SEPARADO.Item(1)

                            ' PAGINANUEVA builds nothing when COMPLEMENTO matches this user's own
                            ' name, ignoring case and outer spaces; then no page matches and the
                            ' message is not shown.
                            PAGINANUEVA()
                            For Each control As Control In TabControlChat.TabPages
                                If control.Text = COMPLEMENTO Then
                                    For Each miTextBOX As DataGridView In control.Controls

                                        If TypeOf miTextBOX Is DataGridView Then


                                            If miTextBOX.Name = "CHATPRIVADO" & COMPLEMENTO Then
                                                MIdatagrid = miTextBOX
                                                If TypeOf MIdatagrid.DataSource Is DataTable Then dt5h = CType(MIdatagrid.DataSource, DataTable) Else dt5h = dt5h.Clone()

                                                If SEPARADO.Item(2).ToString.StartsWith("YO DIGO ") Then
                                                    Dim row5 As DataRow
                                                    row5 = dt5h.NewRow()
                                                    Dim TODO As String = Mid(SEPARADO.Item(2), 9, 10000)
                                                    Dim FECHA As String = DateTime.Now.ToString("dd/MM/yyy HH:mm")
                                                    TODO = TODO.Trim("")
                                                    TODO = Replace(TODO, vbLf, "")
                                                    TODO = "(" & NOMBREACCESO.Trim & "-" & FECHA & ") " & vbLf & TODO & vbLf
                                                    row5("MSTEXTO") = TODO
                                                    dt5h.Rows.Add(row5)

                                                    Dim repe5 As Integer = 0
                                                    If dt5h.Rows.Count = 1 Then

                                                        repe5 = 0

                                                    Else

                                                        repe5 = dt5h.Rows.Count - 1

                                                    End If

                                                    MIdatagrid.DataSource = dt5h
                                                    MIdatagrid.Columns(0).Visible = False
                                                    MIdatagrid.Columns(1).Visible = False
                                                    MIdatagrid.Columns(2).Visible = False
                                                    MIdatagrid.Columns(3).Width = 480
                                                    MIdatagrid.Columns(4).Visible = False
                                                    MIdatagrid.Columns(5).Visible = False
                                                    MIdatagrid.Columns(6).Width = 29

                                                    MIdatagrid.Rows(repe5).Cells("msimagen").Value = My.Resources.vistono
                                                    MIdatagrid.Rows(repe5).Cells("MSTEXTO").Style.ForeColor = Color.LightSkyBlue
                                                    MIdatagrid.Rows(repe5 + 1).Cells("msimagen").Value = My.Resources.vistosin2
                                                    If MIdatagrid.RowCount > 0 Then
                                                        ' Unlike the branch for an existing tab, this
                                                        ' scrolls to the last grid row, which, counting the
                                                        ' placeholder row, is one past the message just
                                                        ' added.
                                                        MIdatagrid.FirstDisplayedScrollingRowIndex = MIdatagrid.RowCount - 1
                                                    End If
                                                    WindowState = FormWindowState.Maximized
                                                    MIdatagrid.DefaultCellStyle.SelectionBackColor = Color.DarkSlateGray
                                                    Exit For
                                                Else

                                                    Dim row5 As DataRow
                                                    row5 = dt5h.NewRow()
                                                    Dim TODO As String = SEPARADO.Item(2)

                                                    Dim FECHA As String = DateTime.Now.ToString("dd/MM/yyy HH:mm")
                                                    TODO = TODO.Trim("")
                                                    TODO = Replace(TODO, vbLf, "")
                                                    TODO = "(" & COMPLEMENTO.Trim & "-" & FECHA & ") " & vbLf & TODO & vbLf
                                                    row5("MSTEXTO") = TODO
                                                    dt5h.Rows.Add(row5)

                                                    Dim repe As Integer = 0
                                                    If dt5h.Rows.Count = 1 Then

                                                        repe = 0

                                                    Else

                                                        repe = dt5h.Rows.Count - 1

                                                    End If

                                                    MIdatagrid.DataSource = dt5h
                                                    MIdatagrid.Columns(0).Visible = False
                                                    MIdatagrid.Columns(1).Visible = False
                                                    MIdatagrid.Columns(2).Visible = False
                                                    MIdatagrid.Columns(3).Width = 480
                                                    MIdatagrid.Columns(4).Visible = False
                                                    MIdatagrid.Columns(5).Visible = False
                                                    MIdatagrid.Columns(6).Width = 29

                                                    MIdatagrid.Rows(repe + 1).Cells("msimagen").Value = My.Resources.vistosin2
                                                    MIdatagrid.Rows(repe).Cells("msimagen").Value = My.Resources.vistosin2
                                                    MIdatagrid.Rows(repe).Cells("MSTEXTO").Style.ForeColor = Color.White

                                                    If MIdatagrid.RowCount > 0 Then
                                                        MIdatagrid.FirstDisplayedScrollingRowIndex = MIdatagrid.RowCount - 1
                                                    End If
                                                    WindowState = FormWindowState.Maximized
                                                    MIdatagrid.DefaultCellStyle.SelectionBackColor = Color.DarkSlateGray
                                                    Exit For
                                                End If
                                            End If

                                        End If
                                    Next

                                End If
                            Next

                        End If
                    ElseIf RECIBIDO.StartsWith("Lista:") = True Then
                        Dim LISTA As ArrayList
                        ' The list is cleared first, so each "Lista:" message replaces the list
                        ' rather than adding to it.
                        ListBoxChat.Items.Clear()
                        ' Entries are separated by "/". Each one is either a connection or
                        ' disconnection notice, which goes to the log box, or a name, which goes
                        ' into the list.
                        LISTA = New ArrayList(RECIBIDO.Split("/"))
                        For i As Integer = 0 To LISTA.Count - 1
                            If LISTA.Item(i).ToString.Contains("Conexion:") Or LISTA.Item(i).ToString.Contains("Desconexion:") Then
                                TextBoxChat.AppendText(vbCrLf & LISTA.Item(i))
                            Else
                                Dim REPLISTA As String = LISTA.Item(i).ToString
                                ' Everything up to and including the first colon is removed, so
                                ' "Lista:Ana" becomes "Ana". An entry with no colon gives IndexOf
                                ' -1, so Remove(0, 0) keeps it whole.
                                REPLISTA = REPLISTA.Remove(0, REPLISTA.IndexOf(":") + 1)
                                ListBoxChat.Items.Add(REPLISTA)
                            End If
                        Next
                    ElseIf RECIBIDO.StartsWith("Leido:") = True Then
                        'comprobamos el mensaje leido para marcarlo como visto
                        Dim LEIDO As ArrayList
                        LEIDO = New ArrayList(RECIBIDO.Split("/"))
                        Dim repasid As ArrayList
                        ' The text after "Leido:" is split on "/" and item 0 is taken as the
                        ' message id; for "Leido:42/x" that is "42".
                        repasid = New ArrayList(RECIBIDO.Substring("Leido:".Length).Split("/"))

                        ' Searches only the grid in MIdatagrid for rows whose MSIDMENSAJE matches
                        ' the id, comparing an object to a string under VB's loose conversion
                        ' rules.
                        For i As Integer = 0 To MIdatagrid.RowCount - 1
                            If MIdatagrid.Rows(i).Cells("MSIDMENSAJE").Value = repasid.Item(0) Then

                                ' The UPDATE runs through SqlDataAdapter.Fill; it returns no rows,
                                ' so dt6h stays empty and only the side effect matters.
                                Dim comm11 As New SqlCommand(" UPDATE [PrivaviaChat].[dbo].[MENSAJES] SET MSVISTO = 1 
                                where MSID = @MSID ", ConexionPrivavia)
                                comm11.Parameters.AddWithValue("@MSID", repasid.Item(0))
                                Dim da11 As New SqlDataAdapter(comm11)
                                Dim dt6h As New DataTable
                                Try
                                    da11.Fill(dt6h)
                                Catch ex As Exception
                                    MsgBox("Error al ACTUALIZAR EL VISTO" + vbLf + ex.Message)
                                End Try

                                ' The image changes even when the database update failed, since a
                                ' failure is only reported.
                                MIdatagrid.Rows(i).Cells("msimagen").Value = My.Resources.visto
                            End If
                        Next
                    Else
                        ' Any other text goes to the general log box exactly as received.
                        TextBoxChat.AppendText(vbCrLf & RECIBIDO)
                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox("error: " + ex.Message)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens or focuses the private tab for COMPLEMENTO. It exits early when COMPLEMENTO is Nothing
    ''' or is this user's own name. When a tab with that title exists, it selects the tab and exits.
    ''' Otherwise it builds the page, grid and close button, loads the pair's latest 100 messages,
    ''' marks the contact's unseen messages as seen, then formats and colours the rows.
    ''' </summary>
    Sub PAGINANUEVA()
        Dim a As String = Trim(TextBox1.Text)

        If COMPLEMENTO Is Nothing Then

            Exit Sub

        End If
        If Trim(COMPLEMENTO.ToUpper) = Trim(NOMBREACCESO.ToUpper) Then Exit Sub

        'buscar si ya existe la pestaña para no abrir mas
        Try

            Dim NOENCUENTRAPESTANAS As Boolean = True
            For Each Page As Control In TabControlChat.TabPages
                'buscamos si la pagina ya existe

                'si no existe creamos una con el nombre del nuevo usuario
                If Page.Text = COMPLEMENTO Then
                    NOENCUENTRAPESTANAS = False
                    Exit For
                End If

            Next

            'Me posiciono en la pestaña si existe
            If NOENCUENTRAPESTANAS = False Then
                ' This loop selects the matching tab without stopping; the loop after the Try then
                ' returns because the tab exists.
                Dim indice As Integer = 0
                For Each Page As Control In TabControlChat.TabPages
                    If Page.Text = COMPLEMENTO Then
                        TabControlChat.SelectTab(indice)
                    End If
                    indice += 1
                Next
            End If

        Catch ex As Exception
            MsgBox("error: " + ex.Message)
        End Try
        'me salgo si ya existe la pestaña para no abrir mas
        For Each Page As Control In TabControlChat.TabPages
            If Page.Text = COMPLEMENTO Then
                Exit Sub
            End If
        Next

        ' The page, grid, panel and button are kept in fields, so from here on MIdatagrid refers
        ' to the new grid.
        MITABPAGE = New TabPage
        MITABPAGE.Text = COMPLEMENTO
        MITABPAGE.BackColor = Color.DarkSlateGray
        MIdatagrid = New DataGridView
        MIdatagrid.Parent = MITABPAGE
        ' This name is how LEER and this method find the grid again among the page's controls.
        MIdatagrid.Name = "CHATPRIVADO" & COMPLEMENTO
        MIdatagrid.BackColor = Color.DarkSlateGray
        MIdatagrid.BorderStyle = BorderStyle.None
        MIdatagrid.Dock = DockStyle.Fill
        MIdatagrid.BorderStyle = BorderStyle.None
        MIdatagrid.CellBorderStyle = DataGridViewCellBorderStyle.None
        MIdatagrid.BackgroundColor = Color.DarkSlateGray
        MIdatagrid.ColumnHeadersVisible = False
        MIdatagrid.EnableHeadersVisualStyles = False
        MIdatagrid.GridColor = Color.DarkSlateGray
        MIdatagrid.RowHeadersVisible = False
        MIdatagrid.EnableHeadersVisualStyles = False
        MIdatagrid.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        MIdatagrid.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        MIdatagrid.RowTemplate.DefaultCellStyle.BackColor = Color.DarkSlateGray
        MIdatagrid.RowTemplate.DefaultCellStyle.Font = New Font("Consolas", 10, FontStyle.Bold)
        ' Adding rows stays enabled, so the bound grid has a trailing placeholder row, which LEER
        ' fills with the vistosin2 image.
        MIdatagrid.AllowUserToAddRows = True

        MIpanel = New Panel
        MIpanel.Size = New Size(100, 40)
        MIpanel.Dock = DockStyle.Bottom
        MIpanel.Parent = MITABPAGE
        MIpanel.Name = "MIpanel" & COMPLEMENTO
        MIpanel.BackColor = Color.DarkSlateGray
        MIBOTON = New Button
        MIBOTON.Parent = MIpanel
        MIBOTON.Location = New Point(400, 10)
        MIBOTON.Width = 100
        MIBOTON.Height = 25

        MIBOTON.Name = "MIBOTON" & COMPLEMENTO
        MIBOTON.Text = "Cerrar chat"
        MIBOTON.BackColor = Color.Orange
        MIBOTON.Dock = DockStyle.Right
        ' The handler removes the selected tab, which is this page whenever its button is visible.
        AddHandler MIBOTON.Click, AddressOf MIBOTON_Click
        TabControlChat.TabPages.Add(MITABPAGE)

        ' Selecting the page can raise TabControlChat_SelectedIndexChanged, which binds a table to
        ' MIdatagrid before the load below.
        TabControlChat.SelectedTab = MITABPAGE

        'cargar mensajes antiguos de los contactos

        dt5h = New DataTable

        ' Both ids come from IdUsuario, which returns "0" when a name is not found.
        Dim IDde As String = IdUsuario(COMPLEMENTO)
        Dim IDpara As String = IdUsuario(NOMBREACCESO)

        ' The inner query takes the 100 highest MSIDMENSAJE values sent in either direction
        ' between the two users, and the outer query puts them back in ascending order. With ids 1
        ' to 250 stored, the grid shows 151 to 250, oldest first. The column order here fixes the
        ' indices hidden and sized below.
        Dim comm5 As New SqlCommand(" SELECT MSIDMENSAJE,MSUSUARIOEMISOR,MSFECHAENVIO,MSTEXTO,MSUSUARIORECEPTOR,MSVISTO,MSIMAGEN 
        FROM (select top (100) * from
        [PrivaviaChat].[dbo].[MENSAJES]  
        where ((MSUSUARIOEMISOR = @de and MSUSUARIORECEPTOR = @para) or         
        (MSUSUARIOEMISOR = @para and MSUSUARIORECEPTOR = @de)) order by MSIDMENSAJE desc) as t
        order by MSIDMENSAJE ASC ", ConexionPrivavia)
        comm5.Parameters.AddWithValue("@de", IDde)
        comm5.Parameters.AddWithValue("@para", IDpara)

        Dim da5 As New SqlDataAdapter(comm5)


        Try
            da5.Fill(dt5h)
        Catch ex As Exception
            MsgBox("Error al recuperar la conversación guardada" + vbLf + ex.Message)
        End Try

        ' Marks as seen only messages the contact sent to this user that were still unseen; this
        ' user's own messages keep their flag.
        Dim comm11 As New SqlCommand(" UPDATE [PrivaviaChat].[dbo].[MENSAJES] SET MSVISTO = 1 
                                where (MSUSUARIOEMISOR = @de and MSUSUARIORECEPTOR = @para) and msvisto = 0 ", ConexionPrivavia)
        comm11.Parameters.AddWithValue("@de", IDde)
        comm11.Parameters.AddWithValue("@para", IDpara)
        Dim da11 As New SqlDataAdapter(comm11)
        Dim dt6h As New DataTable
        Try
            da11.Fill(dt6h)
        Catch ex As Exception
            MsgBox("Error al ACTUALIZAR EL VISTO inicial" + vbLf + ex.Message)
        End Try

        Me.Cursor = Cursors.WaitCursor

        ' With no stored messages, the table is not bound here.
        If dt5h.Rows.Count > 0 Then
            TabControlChat.SelectedTab.AutoScroll = True
            'recorremos las pestanyas para ver cual esta seleccionada por nombre de contacto
            For Each control As Control In TabControlChat.TabPages
                If control.Text = COMPLEMENTO Then
                    For Each miTextBOX As DataGridView In control.Controls
                        If TypeOf miTextBOX Is DataGridView Then
                            If miTextBOX.Name = "CHATPRIVADO" & COMPLEMENTO Then


                                Dim fecha5 As Date = CDate("1/1/2023")
                                MIdatagrid.DataSource = dt5h
                                MIdatagrid.Columns(0).Visible = False
                                MIdatagrid.Columns(1).Visible = False
                                MIdatagrid.Columns(2).Visible = False
                                MIdatagrid.Columns(3).Width = 480
                                MIdatagrid.Columns(4).Visible = False
                                MIdatagrid.Columns(5).Visible = False
                                MIdatagrid.Columns(6).Width = 29
                                WindowState = FormWindowState.Maximized
                                Dim indicedt As Integer = 0

                                For n1 As Integer = 0 To dt5h.Rows.Count - 1
                                    ' Rows whose sender id equals IDEmpleado get this user's name
                                    ' in the prefix and the rest get the contact's name; the id is
                                    ' converted to Double before the comparison.
                                    If CDbl(Convert.ToString(dt5h.Rows(n1).Item("MSUSUARIOEMISOR"))) = IDEmpleado Then
                                        Dim fecha6 As Date = dt5h.Rows(n1).Item("MSFECHAENVIO")
                                        Dim fechatexto As String = fecha6.ToString("dd/MM/yyy HH:mm")
                                        ' Stored history gets "(name-date time) ", then the text
                                        ' and one line feed, with no line feed after the prefix as
                                        ' LEER adds for live messages.
                                        dt5h.Rows(n1).Item("MSTEXTO") = "(" & NOMBREACCESO.Trim & "-" & fechatexto & ") " & dt5h.Rows(n1).Item("MSTEXTO").trim("") & vbLf
                                    Else
                                        Dim fecha6 As Date = dt5h.Rows(n1).Item("MSFECHAENVIO")
                                        Dim fechatexto As String = fecha6.ToString("dd/MM/yyy HH:mm")
                                        dt5h.Rows(n1).Item("MSTEXTO") = "(" & COMPLEMENTO.Trim & "-" & fechatexto & ") " & dt5h.Rows(n1).Item("MSTEXTO").trim("") & vbLf
                                    End If
                                Next
                                ' Colours are set per cell on the grid rows: own messages light
                                ' sky blue, others white. The null checks skip the placeholder
                                ' row, which has no sender.
                                For Each row As DataGridViewRow In MIdatagrid.Rows
                                    If row.Cells("MSUSUARIOEMISOR").Value IsNot DBNull.Value And row.Cells("MSUSUARIOEMISOR").Value IsNot Nothing Then
                                        If CDbl(Trim(row.Cells("MSUSUARIOEMISOR").Value)) = IDEmpleado Then
                                            row.Cells("MSTEXTO").Style.ForeColor = Color.LightSkyBlue
                                        Else
                                            row.Cells("MSTEXTO").Style.ForeColor = Color.White
                                        End If
                                    End If
                                Next


                                ' For rows with no stored image: an own unseen message (MSVISTO
                                ' "0") gets vistono, an own seen message gets visto, and any row
                                ' from the contact ends with vistosin2 because the later check
                                ' overwrites it. Rows that already had an image get vistosin2.
                                For i As Integer = 0 To MIdatagrid.RowCount - 1

                                    Dim valorencelda = MIdatagrid.Rows(i).Cells("msimagen").Value
                                    If valorencelda Is DBNull.Value Then

                                        If MIdatagrid.Rows(i).Cells("msvisto").Value = "0" And
                                        MIdatagrid.Rows(i).Cells("MSUSUARIOEMISOR").Value = IDEmpleado Then
                                            MIdatagrid.Rows(i).Cells("msimagen").Value = My.Resources.vistono
                                        Else

                                            MIdatagrid.Rows(i).Cells("msimagen").Value = My.Resources.visto

                                        End If
                                        If MIdatagrid.Rows(i).Cells("MSUSUARIOEMISOR").Value <> IDEmpleado Then
                                            MIdatagrid.Rows(i).Cells("msimagen").Value = My.Resources.vistosin2
                                        End If
                                    Else

                                        MIdatagrid.Rows(i).Cells("msimagen").Value = My.Resources.vistosin2
                                    End If


                                Next

                                Exit For
                            End If
                        End If
                    Next
                End If
            Next

        End If
        ' Scrolls to the last grid row, the placeholder row included.
        If MIdatagrid.RowCount > 0 Then
            MIdatagrid.FirstDisplayedScrollingRowIndex = MIdatagrid.Rows.Count - 1
        End If

        MIdatagrid.DefaultCellStyle.SelectionBackColor = Color.DarkSlateGray
        Me.Cursor = Cursors.Default
        TextBoxmensaje2.Select()

        BringToFront()
    End Sub

    ''' <summary>
    ''' Moves a control by the change in MIBARRA since the previous call. ScrollActual is Static, so
    ''' it keeps its value between calls; if it was 10 and the bar now reads 25, Top changes by -15.
    ''' </summary>
    Private Sub Scroll()
        Static ScrollActual As Long
        Dim miREACH As Control

        For Each control As Control In TabControlChat.TabPages
            If control.Text = COMPLEMENTO Then
                For Each Barra As RichTextBox In control.Controls
                    If TypeOf Barra Is RichTextBox Then
                        If Barra.Name = "CHATPRIVADO" & COMPLEMENTO Then
                            miREACH.Top += ScrollActual - MIBARRA.Value
                        End If
                    End If
                Next
            End If
        Next
        ' Stored after the loop, so the next call moves by the change measured from now.
        ScrollActual = MIBARRA.Value
    End Sub

    Private Sub MIREACHTEXTBOX_Change()
        Scroll()
    End Sub

    ''' <summary>
    ''' Looks up an employee id by name. The name is trimmed and upper-cased before it is matched
    ''' against nombre, and the first row's id comes back trimmed, as text. No match, or a failed
    ''' query, gives "0", because the String result type turns the returned 0 into "0".
    ''' </summary>
    Function IdUsuario(Usuario As String) As String
        ' This local connection hides the field of the same name. Open is outside the Try, so a
        ' failed open reaches the caller, while the Finally closes the connection once the query
        ' has been tried.
        Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
        ConexionPrivavia.Open()
        Dim SRT As String = Trim(Usuario)
        SRT = SRT.ToUpper
        Dim comm As New SqlCommand("SELECT * FROM PRIVAVIA.DBO.empleado WHERE nombre = @nombre", ConexionPrivavia)
        comm.Parameters.AddWithValue("@nombre", SRT)
        Dim da As New SqlDataAdapter(comm)
        Dim dt As New DataTable
        Try
            da.Fill(dt)
        Catch ex As Exception
            MsgBox("ERROR AL BUSCAR EL ID DE USUARIO", MsgBoxStyle.Information)
        Finally
            ConexionPrivavia.Close()
        End Try
        If dt.Rows.Count > 0 Then
            Dim CADENA2 As String = Trim(Convert.ToString(dt.Rows(0).Item("id")))
            Return CADENA2
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Removes the selected tab, which is the page that carries the clicked button, since only that
    ''' page's button is visible.
    ''' </summary>
    Private Sub MIBOTON_Click(sender As Object, e As EventArgs)
        TabControlChat.TabPages.Remove(TabControlChat.SelectedTab)
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        LEER()
    End Sub

    ''' <summary>
    ''' The text is UTF-8 encoded and written as one block with no length prefix or terminator.
    ''' Errors, including NS being Nothing after a failed connection, are shown in a message box.
    ''' </summary>
    Sub ENVIAR(MENSAJE As String)
        Try
            Dim BUFER As Byte() = Encoding.UTF8.GetBytes(MENSAJE)
            NS.Write(BUFER, 0, BUFER.Length)
        Catch ex As Exception
            MsgBox("Error: " & vbLf & ex.Message)
        End Try
    End Sub

    Private Sub ListBoxChat_Click(sender As Object, e As EventArgs) Handles ListBoxChat.Click
        ' SelectedItem is Nothing when nothing is selected, and PAGINANUEVA then returns at once.
        COMPLEMENTO = ListBoxChat.SelectedItem

        PAGINANUEVA()
    End Sub

    Private Sub TextBoxmensaje2_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBoxmensaje2.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Empty text or a lone line feed sends nothing, but the box is still cleared below.
            If TextBoxmensaje2.Text <> Nothing And TextBoxmensaje2.Text <> vbLf Then
                Dim TODO As String
                TextBoxmensaje2.Text = TextBoxmensaje2.Text.Trim("")
                TODO = TextBoxmensaje2.Text
                ' Colons become spaces so that the colon split in LEER keeps the whole body in one
                ' item: "hola: ok" is sent as "hola  ok".
                TODO = TODO.Replace(":", " ")
                ' The recipient is the title of the selected tab.
                COMPLEMENTO = TabControlChat.SelectedTab.Text

                ' Sent as "Privado:", this user's name, ":", the recipient, ":" and the text.
                ENVIAR("Privado:" & Trim(NOMBREACCESO) & ":" & COMPLEMENTO & ":" & TODO)

            End If
            TextBoxmensaje2.Clear()
            TextBoxmensaje2.Focus()
            TextBoxmensaje2.Select()
        End If
    End Sub

    ''' <summary>
    ''' Only CierreChat = 1 really closes the window: the disconnection notice is sent while the
    ''' stream is still open, then polling stops and the stream and client are closed. Any other
    ''' value cancels the close and minimizes the window, so the connection and the timer keep
    ''' running.
    ''' </summary>
    Private Sub Chat_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.Closing

        If CierreChat = 1 Then
            ENVIAR("Desconexion:" & Trim(NOMBREACCESO))
            Timer1.Stop()
            If NS IsNot Nothing Then NS.Close()
            CLIENTE.Close()
        Else

            WindowState = FormWindowState.Minimized
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' On every tab change, marks the contact's unseen messages to this user as seen, reloads the
    ''' pair's latest 100 messages, formats and colours them as PAGINANUEVA does, and scrolls to the
    ''' end. The table is bound to MIdatagrid as it stands, not to a grid looked up on the selected
    ''' tab, and the outer Catch swallows every error.
    ''' </summary>
    Private Sub TabControlChat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControlChat.SelectedIndexChanged
        Try
            Dim IDpara As String = IdUsuario(NOMBREACCESO)
            ' The selected tab's title is taken as the contact name; a title that matches no
            ' employee gives the id "0".
            Dim IDde As String = IdUsuario(Trim(TabControlChat.SelectedTab.Text))
            dt5h = New DataTable

            Dim comm11 As New SqlCommand(" UPDATE [PrivaviaChat].[dbo].[MENSAJES] SET MSVISTO = 1 
                                where (MSUSUARIOEMISOR = @de and MSUSUARIORECEPTOR = @para) and msvisto = 0 ", ConexionPrivavia)
            comm11.Parameters.AddWithValue("@de", IDde)
            comm11.Parameters.AddWithValue("@para", IDpara)
            Dim da11 As New SqlDataAdapter(comm11)
            Dim dt6h As New DataTable
            Try
                da11.Fill(dt6h)
            Catch ex As Exception
                MsgBox("Error al ACTUALIZAR EL VISTO del tabcontrol" + vbLf + ex.Message)
            End Try
            Dim comm5 As New SqlCommand(" SELECT MSIDMENSAJE,MSUSUARIOEMISOR,MSFECHAENVIO,MSTEXTO,MSUSUARIORECEPTOR,MSVISTO,MSIMAGEN 
        FROM (select top (100) * from
        [PrivaviaChat].[dbo].[MENSAJES]  
        where ((MSUSUARIOEMISOR = @de and MSUSUARIORECEPTOR = @para) or         
        (MSUSUARIOEMISOR = @para and MSUSUARIORECEPTOR = @de)) order by MSIDMENSAJE desc) as t
        order by MSIDMENSAJE ASC ", ConexionPrivavia)
            comm5.Parameters.AddWithValue("@de", IDde)
            comm5.Parameters.AddWithValue("@para", IDpara)

            Dim da5 As New SqlDataAdapter(comm5)
            Dim dt6 As New DataTable

            Try
                da5.Fill(dt5h)
            Catch ex As Exception
                MsgBox("Error al recuperar la conversación guardada del tabcontrol" + vbLf + ex.Message)
            End Try
            Dim repe As Integer = dt6.Rows.Count

            ' The table is bound before its text is rewritten, so the edits below show through the
            ' binding.
            MIdatagrid.DataSource = dt5h
            For n1 As Integer = 0 To dt5h.Rows.Count - 1
                If CDbl(Convert.ToString(dt5h.Rows(n1).Item("MSUSUARIOEMISOR"))) = IDEmpleado Then
                    Dim fecha6 As Date = dt5h.Rows(n1).Item("MSFECHAENVIO")
                    Dim fechatexto As String = fecha6.ToString("dd/MM/yyy HH:mm")
                    dt5h.Rows(n1).Item("MSTEXTO") = "(" & NOMBREACCESO.Trim & "-" & fechatexto & ") " & dt5h.Rows(n1).Item("MSTEXTO").trim("") & vbLf
                Else
                    Dim fecha6 As Date = dt5h.Rows(n1).Item("MSFECHAENVIO")
                    Dim fechatexto As String = fecha6.ToString("dd/MM/yyy HH:mm")
                    ' The contact name comes from the tab title here, not from COMPLEMENTO.
                    dt5h.Rows(n1).Item("MSTEXTO") = "(" & TabControlChat.SelectedTab.Text.Trim & "-" & fechatexto & ") " & dt5h.Rows(n1).Item("MSTEXTO").trim("") & vbLf
                End If
            Next
            For Each row As DataGridViewRow In MIdatagrid.Rows
                If row.Cells("MSUSUARIOEMISOR").Value IsNot DBNull.Value And row.Cells("MSUSUARIOEMISOR").Value IsNot Nothing Then
                    If CDbl(Trim(row.Cells("MSUSUARIOEMISOR").Value)) = IDEmpleado Then
                        row.Cells("MSTEXTO").Style.ForeColor = Color.LightSkyBlue
                    Else
                        row.Cells("MSTEXTO").Style.ForeColor = Color.White
                    End If
                End If
            Next


            For i As Integer = 0 To MIdatagrid.RowCount - 1

                Dim valorencelda = MIdatagrid.Rows(i).Cells("msimagen").Value
                If valorencelda Is DBNull.Value Then

                    If MIdatagrid.Rows(i).Cells("msvisto").Value = "0" And
                                        MIdatagrid.Rows(i).Cells("MSUSUARIOEMISOR").Value = IDEmpleado Then
                        MIdatagrid.Rows(i).Cells("msimagen").Value = My.Resources.vistono
                    Else

                        MIdatagrid.Rows(i).Cells("msimagen").Value = My.Resources.visto

                    End If
                    If MIdatagrid.Rows(i).Cells("MSUSUARIOEMISOR").Value <> IDEmpleado Then
                        MIdatagrid.Rows(i).Cells("msimagen").Value = My.Resources.vistosin2
                    End If
                Else

                    MIdatagrid.Rows(i).Cells("msimagen").Value = My.Resources.vistosin2
                End If


            Next
            If MIdatagrid.RowCount > 0 Then
                MIdatagrid.FirstDisplayedScrollingRowIndex = MIdatagrid.Rows.Count - 1
            End If
        Catch ex As Exception
        End Try

    End Sub

End Class
