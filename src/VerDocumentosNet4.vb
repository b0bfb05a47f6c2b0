' Finds stored documents for one company and date range, shows them in a grid, and opens the
' chosen one as a PDF. The search handler fills the form-level tablaDocumentos and binds it to
' DataGridView1vll4 behind a button column. The two text-box handlers narrow that same table
' through its DefaultView. A click on the button column reads the hidden file-name column, fetches
' that document's bytes again from the database, writes them to a share and opens the file. The
' two date pickers correct each other so the start never falls after the end.
Imports System.Data.SqlClient
Imports System.IO


Public Class VerDocumentosNet4
    Dim ConexionSYDANIA As New SqlConnection(CadenaConexionSYDANIA)
    ''' <summary>
    ''' Used by the search's data adapter, which opens and closes it around Fill.
    ''' </summary>
    Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
    ''' <summary>
    ''' Shared by the search and both date handlers, which store different text in it: "dd/MM/yyyy"
    ''' in the search and "yyyyMMdd" in the date handlers.
    ''' </summary>
    Dim FechaSalida2
    Dim fechasalida3
    Dim primertp2 = 0
    ''' <summary>
    ''' One column instance for the form's whole life, configured once in Load and re-inserted after
    ''' each search.
    ''' </summary>
    Dim BotVER As New DataGridViewImageColumn()
    Dim dtLimpia As New DataTable()
    ''' <summary>
    ''' The one table for the form's lifetime. It is refilled by each search and filtered by the
    ''' text boxes.
    ''' </summary>
    Dim tablaDocumentos As New DataTable()

    Private Sub PictureBox2NPI_Click(sender As Object, e As EventArgs) Handles PictureBox2NPI4.Click
        Cursor = Cursors.WaitCursor

        ' Value is turned into text in the current culture's format, and the fixed positions read
        ' it as "dd/MM/yyyy": characters 1–2 are the day, 4–5 the month and 7–10 the year.
        Dim Dia1dp As String = Mid(DateTimePicker14.Value, 1, 2)
        Dim Dia2dp As String = Mid(DateTimePicker24.Value, 1, 2)
        Dim Mes1dp As String = Mid(DateTimePicker14.Value, 4, 2)
        Dim Mes2dp As String = Mid(DateTimePicker24.Value, 4, 2)
        Dim Anyo1dp As String = Mid(DateTimePicker14.Value, 7, 4)
        Dim Anyo2dp As String = Mid(DateTimePicker24.Value, 7, 4)

        FechaSalida2 = Dia1dp + "/" + Mes1dp + "/" + Anyo1dp
        fechasalida3 = Dia2dp + "/" + Mes2dp + "/" + Anyo2dp

        ' There is no Case Else, so an unlisted company keeps whatever value valorEmpresa already
        ' held.
        Select Case ComboBox1NPIll4.Text
            Case "ETT" : valorEmpresa = "1"
            Case "OUTSOURCING" : valorEmpresa = "3"
            Case "EVVOMEX" : valorEmpresa = "5"
            Case "GALVONOR" : valorEmpresa = "6"
            Case "HORECA" : valorEmpresa = "9"
        End Select

        Select Case ComboBox2NPIll.Text
            Case "Madrid" : valorCentro = "1"
            Case "Guadalajara" : valorCentro = "19"
            Case "Malaga" : valorCentro = "2"
            Case "Sevilla" : valorCentro = "3"
            Case "Servicios internos" : valorCentro = "99"
            Case "Barcelona" : valorCentro = "8"
            Case Else : valorCentro = "1"
        End Select

        dtLimpia = DataGridView1vll4.DataSource
        ' After the first search dtLimpia is tablaDocumentos itself. Fill appends rows, so without this
        ' clear every search would add to the previous result.
        If Not dtLimpia Is Nothing Then dtLimpia.Rows.Clear()

        Dim tres As String = TextBox1lla4.Text
        Dim filtroTrabajador As Object
        If TextBox1lla4.Text <> "" Then
            ' The first 8 characters are read as a number, so only the leading zeros go. For
            ' example, "00000120" becomes 120.
            filtroTrabajador = " and CAST(SUBSTRING(doentidad, 1, 8) AS INT) = @trabajador"
        Else
            filtroTrabajador = ""
        End If

        ' The inner join keeps only documents whose first 8 characters match a worker number in
        ' the same company. Both date bounds are inclusive, and rows are ordered by worker, then
        ' by date.
        Dim consulta = "SELECT doempresa,dofecha
        ,CAST(SUBSTRING(doentidad, 1, 8) AS INT) as SYDANIA
	    ,trnombrecompleto,dodescripcion,dotipodoc,donombrefichero,doimagen
        FROM ttidoc001.dbo.documentos
        inner join no3001.dbo.trabajador on trtrabajador = CAST(SUBSTRING(doentidad, 1, 8) AS INT) and doempresa = trempresa
        where doempresa = '" & valorEmpresa & "' " & filtroTrabajador & "
        and (cast(dofecha as date) >= '" & FechaSalida2 & "' and cast(dofecha as date) <= '" & fechasalida3 & "')
        order by CAST(SUBSTRING(doentidad, 1, 8) AS INT),cast(dofecha as date)"

        Dim cmd As New SqlCommand(consulta, ConexionPrivavia)
        ' The parameter is always added, but it only takes part when filtroTrabajador put
        ' @trabajador into the text.
        cmd.Parameters.AddWithValue("@trabajador", TextBox1lla4.Text)
        Dim adaptador13NPI As New SqlDataAdapter(cmd)

        Try
            ' On the first search dtLimpia is Nothing, so nothing was cleared, and Fill adds to an
            ' empty table.
            adaptador13NPI.Fill(tablaDocumentos)

            ' Each stored value is test-decoded as an image. Bytes that Image.FromStream cannot
            ' read become DBNull in the table only. The click handler reads the document from the
            ' database again, not from this column.
            For Each row As DataRow In tablaDocumentos.Rows
                If Not IsDBNull(row("doimagen")) Then
                    Try
                        Dim imageData As Byte() = DirectCast(row("doimagen"), Byte())
                        Using ms As New MemoryStream(imageData)
                            Dim imagenDoc As Image = Image.FromStream(ms)
                        End Using
                    Catch ex As Exception
                        ' Manejar el error al convertir la imagen
                        row("doimagen") = DBNull.Value
                    End Try
                Else
                    row("doimagen") = DBNull.Value
                End If
            Next

            DataGridView1vll4.DataSource = tablaDocumentos

        Catch ex As Exception
            MessageBox.Show("Error al llenar el DataGridView: " & ex.Message & vbCrLf & ex.StackTrace, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Cursor = Cursors.Default
            Return
        End Try


        ' Unbinding and clearing first lets the grid regenerate its columns from the table. It
        ' also takes BotVER out of the grid, so the Insert below does not try to add a column that
        ' is already there.
        DataGridView1vll4.DataSource = Nothing
        DataGridView1vll4.Columns.Clear()
        DataGridView1vll4.DataSource = tablaDocumentos

        ' Inserting at 0 shifts every data column up by one: 1 doempresa, 2 dofecha, 3 SYDANIA, 4
        ' trnombrecompleto, 5 dodescripcion, 6 dotipodoc, 7 donombrefichero, 8 doimagen.
        DataGridView1vll4.Columns.Insert(0, BotVER)
        primertp2 = 1

        DataGridView1vll4.Columns(1).HeaderText = "Emp"
        DataGridView1vll4.Columns(1).Width = 75

        DataGridView1vll4.Columns(2).HeaderText = "Fecha"
        DataGridView1vll4.Columns(2).Width = 75

        DataGridView1vll4.Columns(3).HeaderText = "SYDANIA"
        DataGridView1vll4.Columns(3).Width = 120

        DataGridView1vll4.Columns(4).HeaderText = "Trabajador"
        DataGridView1vll4.Columns(4).Width = 50

        DataGridView1vll4.Columns(5).HeaderText = "Nombre Doc"
        DataGridView1vll4.Columns(5).Width = 200

        DataGridView1vll4.Columns(6).HeaderText = "Tipo"
        DataGridView1vll4.Columns(6).Width = 100

        ' Hidden, but CellClick still reads the file name from this column by index 7.
        DataGridView1vll4.Columns(7).Visible = False

        DataGridView1vll4.Columns(8).Visible = False

        Dim cont As Integer = 0
        ' Colours indexes 0 through 6: the button column plus the six visible data columns.
        Do While cont <= 6
            DataGridView1vll4.Columns(cont).HeaderCell.Style.BackColor = Color.Orange
            cont = cont + 1
        Loop

        ' Counts every row in the table, whatever filter the view holds.
        Label3tfd.Text = tablaDocumentos.Rows.Count

        Cursor = Cursors.Default

    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker14.ValueChanged

        Dim Dia1dp As String = Mid(DateTimePicker14.Value, 1, 2)
        Dim Dia2dp As String = Mid(DateTimePicker24.Value, 1, 2)
        Dim Mes1dp As String = Mid(DateTimePicker14.Value, 4, 2)
        Dim Mes2dp As String = Mid(DateTimePicker24.Value, 4, 2)
        Dim Anyo1dp As String = Mid(DateTimePicker14.Value, 7, 4)
        Dim Anyo2dp As String = Mid(DateTimePicker24.Value, 7, 4)

        ' Year, month, day order gives strings of equal length that compare as text in date order.
        FechaSalida2 = Anyo1dp + Mes1dp + Dia1dp
        fechasalida3 = Anyo2dp + Mes2dp + Dia2dp

        If FechaSalida2 > fechasalida3 Then
            FechaSalida2 = Dia1dp + "/" + Mes1dp + "/" + Anyo1dp
            ' The string is converted back to a Date, which moves the end to the start day. This
            ' raises DateTimePicker24's ValueChanged handler. There both dates are now equal, so
            ' it makes no further change.
            DateTimePicker24.Value = FechaSalida2
        End If

    End Sub


    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker24.ValueChanged

        Dim Dia1dp As String = Mid(DateTimePicker14.Value, 1, 2)
        Dim Dia2dp As String = Mid(DateTimePicker24.Value, 1, 2)
        Dim Mes1dp As String = Mid(DateTimePicker14.Value, 4, 2)
        Dim Mes2dp As String = Mid(DateTimePicker24.Value, 4, 2)
        Dim Anyo1dp As String = Mid(DateTimePicker14.Value, 7, 4)
        Dim Anyo2dp As String = Mid(DateTimePicker24.Value, 7, 4)

        FechaSalida2 = Anyo1dp + Mes1dp + Dia1dp
        fechasalida3 = Anyo2dp + Mes2dp + Dia2dp

        If fechasalida3 < FechaSalida2 Then
            fechasalida3 = Dia2dp + "/" + Mes2dp + "/" + Anyo2dp
            ' The mirror case moves the start back to the end day, and it stops the same way
            ' because the dates become equal.
            DateTimePicker14.Value = fechasalida3
        End If

    End Sub

    Private Sub VerLLamamientos_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Runs once at load. Every later search re-inserts this same configured column.
        BotVER.Name = "VerDoc"
        BotVER.HeaderText = "V"
        BotVER.Image = My.Resources.OK2
        BotVER.Width = 25

    End Sub


    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1vll4.CellClick

        ' Column 0 is the button column. A row index of -1 would be the header.
        If e.ColumnIndex = 0 AndAlso e.RowIndex >= 0 Then
            Dim NomAcceso = Trim(Convert.ToString(DataGridView1vll4.CurrentRow.Cells(7).Value))

            Try

                ' The earlier copy is deleted first, because FileMode.CreateNew below throws if
                ' the file already exists.
                If My.Computer.FileSystem.FileExists("\\" + rutacapIP + "\datos\fotos\TUFICHERO" + NOMBREACCESO.Trim + ".PDF") Then
                    My.Computer.FileSystem.DeleteFile("\\" + rutacapIP + "\datos\fotos\TUFICHERO" + NOMBREACCESO.Trim + ".PDF")
                End If

                Dim data As Byte() = Nothing
                Dim fs As FileStream = Nothing
                Dim sSQL As String = "Select doimagen FROM ttidoc001.dbo.documentos Where donombrefichero = @fichero "

                Using Conexion_BBDD_Privavia As New SqlConnection(CadenaConexionPrivavia)
                    Using SqlComm As New SqlCommand(sSQL, Conexion_BBDD_Privavia)
                        SqlComm.Parameters.AddWithValue("@fichero", NomAcceso)
                        Conexion_BBDD_Privavia.Open()
                        ' SingleRow reads at most one match, so if several documents share a file
                        ' name, only the first returned is written.
                        Using Reader As SqlDataReader = SqlComm.ExecuteReader(CommandBehavior.SingleRow)

                            If Reader.Read AndAlso Not IsDBNull(Reader("doimagen")) Then
                                data = CType(Reader("doimagen"), Byte())
                            End If

                        End Using
                    End Using

                    If data IsNot Nothing Then
                        ' The path is built from rutacapIP and NOMBREACCESO and always ends in
                        ' ".PDF", whatever the stored bytes are.
                        fs = New FileStream("\\" + rutacapIP + "\datos\fotos\TUFICHERO" + NOMBREACCESO.Trim + ".PDF", FileMode.CreateNew, FileAccess.Write)
                        fs.Write(data, 0, data.Length)
                        fs.Close()
                    End If

                End Using

                ' fs is assigned only when bytes were found. Nothing here means no row, or a null
                ' doimagen.
                If fs Is Nothing Then
                    MsgBox("No tiene imagen")
                    Exit Sub
                End If

                Dim startinfos As New ProcessStartInfo()
                Dim p As New System.Diagnostics.Process
                startinfos.FileName = "\\" + rutacapIP + "\datos\fotos\TUFICHERO" + NOMBREACCESO.Trim + ".PDF"
                ' Opens the written file through ProcessStartInfo. No wait follows, so the handler
                ' returns at once.
                p = System.Diagnostics.Process.Start(startinfos)

            Catch ex As Exception
                MessageBox.Show(ex.Message, "xxx", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End Try

        End If

    End Sub
    Private Sub TextBox6brll4_TextChanged(sender As Object, e As EventArgs) Handles TextBox6brll4.TextChanged

        Dim filtro As String = ""
        Dim accu As Integer = 0

        If TextBox6brll4.Text <> "" Then
            ' The type filter is added only when the name box has text. With both boxes empty, the
            ' name clause becomes LIKE '%%', which matches every row with a non-null name.
            filtro = filtro & " and  dotipodoc LIKE '%" & TextBox4brll4.Text & "%'"
        End If

        Try
            ' The grid is bound to tablaDocumentos, so this filter decides which rows it shows. A quote
            ' typed in either box can make the expression invalid; that error is ignored.
            tablaDocumentos.DefaultView.RowFilter = " trnombrecompleto LIKE '%" & TextBox6brll4.Text & "%'" & filtro
        Catch myerror As Exception

        End Try

        ' Counts the rows the grid shows after the filter, unlike the search handler, which counts
        ' the whole table.
        For Each filta As DataGridViewRow In DataGridView1vll4.Rows
            accu += 1
        Next

        Label3tfd.Text = accu

    End Sub

    Private Sub TextBox4brll4_TextChanged(sender As Object, e As EventArgs) Handles TextBox4brll4.TextChanged

        Dim filtro As String = ""
        Dim accu As Integer = 0

        ' This handler mirrors the one above. Here the type box drives the main clause, and the
        ' name clause is added only when the type box has text.
        If TextBox4brll4.Text <> "" Then
            filtro = filtro & " and trnombrecompleto LIKE '%" & TextBox6brll4.Text & "%'"
        End If

        Try
            tablaDocumentos.DefaultView.RowFilter = "dotipodoc LIKE '%" & TextBox4brll4.Text & "%'" & filtro
        Catch myerror As Exception

        End Try

        For Each filta As DataGridViewRow In DataGridView1vll4.Rows
            accu += 1
        Next

        Label3tfd.Text = accu

    End Sub

    ''' <summary>
    ''' Emptying the boxes raises their TextChanged handlers, which rebuild the filter and refresh
    ''' the count.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        TextBox7brll.Text = ""
        TextBox4brll4.Text = ""
        TextBox6brll4.Text = ""
    End Sub

    ''' <summary>
    ''' The document column (doimagen) that Mono's DataGridView leaves out, put back.
    ''' </summary>
    Private Sub DataGridView1vll4_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles DataGridView1vll4.DataBindingComplete
        ' Runs each time the grid finishes binding, including the rebinds in the search handler.
        PonerColumnasBinarias(sender, e)
    End Sub
End Class
