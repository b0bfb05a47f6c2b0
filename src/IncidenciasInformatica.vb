' Records IT incidents as department notes in the NOTASDPTO table and shows the current user's
' open ones in a grid. Saving works in this order: it inserts the note, attaches an optional
' screenshot, sends a Telegram notice, then reloads the grid. The refresh button reloads the grid
' the same way. Both paths share the primer flag and the celda2 checkbox column, so the extra
' column is added only once. Clicking the image column opens the viewer for that row's id.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Net

Public Class IncidenciasInformatica
    ''' <summary>
    ''' Becomes 1 once celda2 has been inserted, so neither reload path inserts the checkbox column
    ''' a second time.
    ''' </summary>
    Dim primer = 0
    Dim dt8 As New DataTable
    Dim celda2 As New DataGridViewCheckBoxColumn()
    ''' <summary>
    ''' Saves the typed note, then optionally attaches the picture, notifies and reloads; a failure
    ''' at the INSERT stops everything after it.
    ''' </summary>
    Private Sub PictureBox7_Click(sender As Object, e As EventArgs) Handles PictureBox7IF.Click
        Me.Cursor = Cursors.WaitCursor
        Cadena1 = ""
        Dim cn As SqlConnection = New SqlConnection(CadenaConexionPrivavia)
        cn.Open()

        ' The next id is taken from MAX(id) and is also used later to find this row again for the
        ' screenshot update.
        Dim cmdId As SqlCommand = New SqlCommand(" SELECT MAX(id) id FROM NOTASDPTO", cn)

        Dim daP As SqlDataAdapter = New SqlDataAdapter(cmdId)
        Dim dtP As New DataTable

        daP.Fill(dtP)
        Dim pos As String = Convert.ToString(dtP.Rows(0)("id"))
        ' Val reads pos as a number, so "41" gives 42, and the empty text that MAX gives for an
        ' empty table counts as 0, so the first note gets 1.
        pos = Val(pos) + 1

        ' @fecha is used for both FECHANOTA and FECHAI, so both start equal; the department is
        ' fixed to 'Informatica' and GUARDIA to 'N'.
        Dim cmd As SqlCommand = New SqlCommand("INSERT INTO NOTASDPTO ( [FECHANOTA] ,[NOTA] ,[IDUSUARIO],[asunto],[FECHAI],id,usuario,departamento,GUARDIA )
                                     VALUES(@fecha,@nota,@idusuario,@asunto,
                                    @fecha,'" & pos & "',@usuario,'Informatica','N')", cn)
        cmd.Parameters.AddWithValue("@fecha", Date.Now)
        cmd.Parameters.AddWithValue("@nota", TextBox1IF.Text)
        ' If(...) puts empty text in place of Nothing, so the parameter always has a value.
        cmd.Parameters.AddWithValue("@idusuario", If(IDEmpleado, ""))
        cmd.Parameters.AddWithValue("@asunto", TextBox3IF.Text)
        cmd.Parameters.AddWithValue("@usuario", If(NOMBREACCESO, ""))

        Dim da As SqlDataAdapter = New SqlDataAdapter(cmd)
        Dim dt As New DataTable
        ' Fill runs the INSERT; if it throws, the cursor is reset and the connection is closed
        ' before returning, so no image, message or reload happens.
        Try
            da.Fill(dt)
        Catch ex As Exception
            MsgBox("No se ha podido añadir la incidencia", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            cn.Close()
            Exit Sub
        End Try

        Dim Total As Integer = 0
        Dim Imag() As Byte = Nothing
        ' Imagen_a_Bytes gives Nothing when PictureBox1 is empty; Imag.Length then throws, Total
        ' stays 0, and the screenshot step is skipped.
        Imag = Imagen_a_Bytes(PictureBox1.Image)
        Try
            Total = Imag.Length
        Catch ex As Exception
            Total = 0
        End Try


        If Total > 0 Then


            Dim cnI As SqlConnection = New SqlConnection(CadenaConexionPrivavia)
            cnI.Open()

            ' The screenshot is written on its own connection to the row just inserted, matched by
            ' the pos id.
            Dim cmdIm As SqlCommand = New SqlCommand("update NOTASDPTO set PANTALLAZO= @param1 where ID = '" & pos & "'", cnI)
            Dim daIm As SqlDataAdapter = New SqlDataAdapter(cmdIm)
            Dim dtIm As New DataTable

            cmdIm.Parameters.AddWithValue("@param1", Imag)
            daIm.Fill(dtIm)
            MsgBox("Imagen añadida correctamente", MsgBoxStyle.OkOnly)


            cnI.Close()

            Dim cck As SqlConnection = New SqlConnection(CadenaConexionPrivavia)


            cck.Open()
            If cck.State = ConnectionState.Open Then

            Else
                MsgBox("No se ha podido añadir la imagen", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                cn.Close()
                Exit Sub
            End If
            cck.Close()


        End If

        ' The rows of the table already bound to the grid are cleared before a new table is bound;
        ' when the grid has no DataSource, dt8 is Nothing and this is skipped.
        dt8 = DataGridView1IF.DataSource
        If dt8 IsNot Nothing Then dt8.Rows.Clear()

        ' Date.Now becomes text when passed to the String parameter; the notice goes out before
        ' the grid reload.
        MandaMensajeInformatica(Trim(NOMBREACCESO), Date.Now)
        ' Only this user's notes that are not discarded ('N') are loaded, with dates shown in
        ' style 105 (dd-mm-yyyy).
        Dim cmdNOTAS As SqlCommand = New SqlCommand("SELECT  CONVERT(VARCHAR(10), FECHANOTA, 105) as FECHANOTA ,
        CONVERT(VARCHAR(10), FECHAi, 105) as FECHAi,asunto,[NOTA],usuario,id,descartada,GUARDIA, pantallazo
        FROM [NOTASDPTO] where DEPARTAMENTO = 'Informatica' and descartada = 'N' and 
        usuario = @usuario order by [NOTASDPTO].fechanota", cn)
        cmdNOTAS.Parameters.AddWithValue("@usuario", If(NOMBREACCESO, ""))

        Dim daII As SqlDataAdapter = New SqlDataAdapter(cmdNOTAS)
        Dim dt88 As New DataTable


        daII.Fill(dt88)

        DataGridView1IF.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        DataGridView1IF.RowsDefaultCellStyle.BackColor = Color.LightGray
        DataGridView1IF.AlternatingRowsDefaultCellStyle.BackColor = Color.White
        ' celda2 sits at index 0, which moves every bound column up by one. FECHANOTA becomes 1,
        ' id 6, descartada 7, GUARDIA 8, and pantallazo 9.
        If primer = 0 Then
            DataGridView1IF.Columns.Insert(0, celda2)
            primer = 1
        End If


        DataGridView1IF.DataSource = dt88
        DataGridView1IF.Columns(1).HeaderText = "Fecha"
        DataGridView1IF.Columns(1).Width = 80
        DataGridView1IF.Columns(2).HeaderText = "Fecha Acción"
        DataGridView1IF.Columns(2).Width = 80
        DataGridView1IF.Columns(3).HeaderText = "Asunto"
        DataGridView1IF.Columns(3).Width = 150
        DataGridView1IF.Columns(4).HeaderText = "Nota"
        DataGridView1IF.Columns(4).Width = 600
        DataGridView1IF.Columns(5).HeaderText = "Usuario"
        DataGridView1IF.Columns(5).Width = 80
        DataGridView1IF.Columns(6).Visible = False
        DataGridView1IF.Columns(7).Visible = False

        DataGridView1IF.Columns(8).Visible = False
        DataGridView1IF.Columns(9).HeaderText = "Imagen"
        DataGridView1IF.Columns(9).Width = 50
        ' The cast needs pantallazo to have been generated as an image column when the binary
        ' field was bound.
        CType(DataGridView1IF.Columns("pantallazo"), DataGridViewImageColumn).ImageLayout = DataGridViewImageCellLayout.Stretch


        ' Headers 0 to 8 are coloured, so the Imagen header at index 9 keeps the default colour.
        For i As Integer = 0 To 8
            DataGridView1IF.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next
        ' Rows whose descartada value is "S" get their checkbox cell ticked.
        For Each add As DataGridViewRow In DataGridView1IF.Rows
            If Convert.ToString(add.Cells("descartada").Value) = "S" Then
                Dim celda222k As DataGridViewCheckBoxCell = CType(add.Cells("YA"), DataGridViewCheckBoxCell)
                celda222k.Value = True
            End If
        Next
        cn.Close()
        TextBox3IF.Text = ""
        TextBox1IF.Text = ""

        MsgBox("¡¡ Presencia informatica añadida con exito !!", MsgBoxStyle.OkOnly)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reloads the grid with the same query and column layout as after a save, but leaves the rows
    ''' of the earlier table as they are.
    ''' </summary>
    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3IF.Click


        Dim cnII As SqlConnection = New SqlConnection(CadenaConexionPrivavia)
        cnII.Open()

        Dim cmdNOTAS As SqlCommand = New SqlCommand("SELECT  CONVERT(VARCHAR(10), FECHANOTA, 105) as FECHANOTA ,
        CONVERT(VARCHAR(10), FECHAi, 105) as FECHAi,asunto,[NOTA],usuario,id,descartada,GUARDIA, pantallazo
        FROM [NOTASDPTO] where DEPARTAMENTO = 'Informatica' and descartada = 'N' and 
        usuario = @usuario order by [NOTASDPTO].fechanota", cnII)
        cmdNOTAS.Parameters.AddWithValue("@usuario", If(NOMBREACCESO, ""))

        Dim daII As SqlDataAdapter = New SqlDataAdapter(cmdNOTAS)
        Dim dt88 As New DataTable


        daII.Fill(dt88)

        DataGridView1IF.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        DataGridView1IF.RowsDefaultCellStyle.BackColor = Color.LightGray
        DataGridView1IF.AlternatingRowsDefaultCellStyle.BackColor = Color.White
        If primer = 0 Then
            DataGridView1IF.Columns.Insert(0, celda2)
            primer = 1
        End If
        DataGridView1IF.DataSource = dt88
        DataGridView1IF.Columns(1).HeaderText = "Fecha"
        DataGridView1IF.Columns(1).Width = 80
        DataGridView1IF.Columns(2).HeaderText = "Fecha Acción"
        DataGridView1IF.Columns(2).Width = 80
        DataGridView1IF.Columns(3).HeaderText = "Asunto"
        DataGridView1IF.Columns(3).Width = 150
        DataGridView1IF.Columns(4).HeaderText = "Nota"
        DataGridView1IF.Columns(4).Width = 600
        DataGridView1IF.Columns(5).HeaderText = "Usuario"
        DataGridView1IF.Columns(5).Width = 80
        DataGridView1IF.Columns(6).Visible = False
        DataGridView1IF.Columns(7).Visible = False
        DataGridView1IF.Columns(8).Visible = False
        DataGridView1IF.Columns(9).HeaderText = "Imagen"
        DataGridView1IF.Columns(9).Width = 50

        CType(DataGridView1IF.Columns("pantallazo"), DataGridViewImageColumn).ImageLayout = DataGridViewImageCellLayout.Stretch


        For i As Integer = 0 To 8
            DataGridView1IF.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next
        For Each add As DataGridViewRow In DataGridView1IF.Rows

            If Convert.ToString(add.Cells("descartada").Value) = "S" Then
                Dim celda222k As DataGridViewCheckBoxCell = CType(add.Cells("YA"), DataGridViewCheckBoxCell)
                celda222k.Value = True

            End If

        Next
        cnII.Close()
        Me.Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Builds a Telegram Bot API sendMessage URL from the settings base address and sends it as a
    ''' GET request. A failure only shows a message box, so the caller goes on. Mid keeps the first
    ''' ten characters of Eldia, which drops the time whenever the date part is ten characters long.
    ''' </summary>
    Public Function MandaMensajeInformatica(ElUsu As String, Eldia As String)

        Dim token As String = "<TELEGRAM_BOT_TOKEN>"
        Dim chatId As String = "<TELEGRAM_CHAT_ID>"
        Dim mensaje As String = "Nota pendiente de revisar de " + ElUsu + " del dia " + Mid(Eldia, 1, 10) + ""
        Dim urlString As String = My.Settings.TelegramApi & "/bot" + token + "/sendMessage?chat_id=" + chatId + " &text=" + mensaje

        Dim request As HttpWebRequest = WebRequest.Create(urlString)
        Try
            Dim rs As HttpWebResponse = request.GetResponse()
            rs.Close()
        Catch ex As Exception
            MsgBox("NO SE PUEDE MANDAR EL MENSAJE A TELEGRAM informatica")
        End Try
    End Function

    ''' <summary>
    ''' Encodes the picture as PNG in memory; Nothing in gives Nothing out, which the save path
    ''' reads as "no screenshot".
    ''' </summary>
    Private Function Imagen_a_Bytes(ByVal Imagen As Image) As Byte()
        If Imagen IsNot Nothing Then
            Dim mstream As New System.IO.MemoryStream()

            Imagen.Save(mstream, System.Drawing.Imaging.ImageFormat.Png)

            Return mstream.GetBuffer
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' The checkbox column's name, header and width are set here, before either reload path inserts
    ''' it.
    ''' </summary>
    Private Sub IncidenciasInformatica_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        celda2.Name = "Des"
        celda2.HeaderText = "Sel"
        celda2.Width = 40
    End Sub

    Private Sub DataGridView1IF_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1IF.CellContentClick

        ' Index 9 is pantallazo; the row's id goes into the shared visor before VerImagenInci
        ' opens as a modal dialog.
        If e.ColumnIndex = 9 Then

            visor = Trim(Convert.ToString(DataGridView1IF.CurrentRow.Cells("id").Value))
            VerImagenInci.ShowDialog()

        End If
    End Sub

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click

        ' Only .jpg files can be picked; the loaded image is what Imagen_a_Bytes later turns into
        ' PNG bytes when the note is saved.
        OpenFileDialog1.Filter = "Archivo JPG|*.jpg"
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then

            MiRuta = OpenFileDialog1.FileName ' guarda la ruta del archivo en la variable ruta
            PictureBox1.Image = Image.FromFile(OpenFileDialog1.FileName)

        End If

    End Sub
    Dim MiRuta
    Dim myStream As Stream = Nothing
    Dim FechaSalida2 As String
    Dim FechaSalida3 As String
    Dim folderPath
    ''' <summary>
    ''' The screenshot column (pantallazo) that Mono's DataGridView leaves out, put back.
    ''' </summary>
    Private Sub DataGridView1IF_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles DataGridView1IF.DataBindingComplete
        PonerColumnasBinarias(sender, e)
    End Sub
End Class
