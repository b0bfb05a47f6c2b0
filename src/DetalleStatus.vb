' Edits one STATUS record in the PRIVAVIA database and its DETALLESTATUS job lines. On load it
' creates a new STATUS row with id MAX+1 when varidstatus is empty. It then shows the record's
' status text, its saved job lines in DataGridView2 and the VALORSTATUS job catalogue in
' DataGridView1 with an empty note column. PictureBox3 inserts a line for each catalogue row that
' has a note, PictureBox4 deletes ticked lines, and both rebind the grids; PictureBox2 saves the
' status text and closes. Editing a note for job type "5" opens Averias with the note split into
' room numbers.
Imports System.Data.SqlClient
Public Class DetalleStatus
    Dim fechi As Date, fechs As Date, fechi2 As Date, fechs2 As Date, fechB As Date, fechBh As Date
    Dim todoaslashoras As Integer = 0
    Dim letra = ""
    Dim celda As New DataGridViewCheckBoxColumn
    ''' <summary>
    ''' This single checkbox column is reinserted at index 0 of DataGridView2 after every rebind;
    ''' Columns.Clear must run first, since the same column object cannot sit in the grid twice.
    ''' </summary>
    Dim celda2 As New DataGridViewCheckBoxColumn
    Dim primer As Integer = 0, primer2 As Integer = 0
    Dim idcliente
    Dim colHabita As New DataGridViewTextBoxColumn
    ''' <summary>
    ''' Unbound note column appended after the catalogue columns, so it becomes DataGridView1 column
    ''' 2; the other handlers find it by the name "Observacion".
    ''' </summary>
    Dim colObserva As New DataGridViewTextBoxColumn
    Dim colHoras As New DataGridViewTextBoxColumn
    Dim pruchek As New DataGridViewTextBoxColumn
    ''' <summary>
    ''' These three columns build the room grid on Averias and are reused each time that grid is
    ''' rebuilt.
    ''' </summary>
    Dim colHabita2 As New DataGridViewTextBoxColumn
    Dim colObserva2 As New DataGridViewTextBoxColumn
    Dim colHoras2 As New DataGridViewTextBoxColumn
    Dim pruchek2 As New DataGridViewTextBoxColumn
    Dim VarRatio As Integer = 0, Varpeso As Decimal = 0, Vartotalhoras As Decimal = 0
    Dim dtLimpia As New DataTable
    ''' <summary>
    ''' Holds the trimmed note of the catalogue row currently being inserted.
    ''' </summary>
    Dim Varobserva
    ''' <summary>
    ''' Number of the last Averias row to fill; it is always set to 1 before use, so two rows are
    ''' built.
    ''' </summary>
    Dim canti As Integer
    Dim ConexionSYDANIA As New SqlConnection(CadenaConexionSYDANIA) 'Conexion directa al servidor    
    ''' <summary>
    ''' Every command in this form uses this connection; SqlDataAdapter.Fill opens a closed
    ''' connection and closes it again, so it is never opened by hand.
    ''' </summary>
    Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)

    Private Sub DetalleStatus_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' An empty varidstatus means no record is being edited, so a new STATUS row is created
        ' before anything is loaded.
        If varidstatus = "" Then
            Dim sqlA As New SqlCommand("SELECT MAX(IDSTATUS) IDSTATUS FROM STATUS", ConexionPrivavia)
            Dim adaptadorA As New SqlDataAdapter(sqlA)
            Dim dtA As New DataTable
            Try
                adaptadorA.Fill(dtA)
            Catch ex As Exception
                MsgBox("No se ha podido conseguir un nuevo numero de registro del ststus", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            ' The new id is MAX+1 through late-bound conversion, e.g. a stored maximum of 41 gives
            ' "41" + 1 = 42, which also becomes varidstatus for the rest of the form.
            Dim IDSTATUS = Convert.ToString(dtA.Rows(0).Item("IDSTATUS"))
            IDSTATUS = IDSTATUS + 1
            varidstatus = IDSTATUS
            ' Unlike the other parameters, IDSUBCLIENTE gets no If(…, "") fallback below, so a
            ' missing value is defaulted to "0" here.
            If CLI2 Is Nothing Then CLI2 = "0"
            Dim sqlB As New SqlCommand("insert into STATUS ([IDSTATUS],[IDCLIENTE],[IDSUBCLIENTE],[FECHA],[USUARIO],[ENVIADO],status,[EMPRESA],[CENTRO],[DEPARTAMENTO],FECHAENVIO)
                        VALUES (@IDSTATUS,@IDCLIENTE,@IDSUBCLIENTE,@FECHA,@USUARIO,'N',@STATUS,@EMPRESA,
                        @CENTRO,@DEPARTAMENTO,@FECHAENVIO)", ConexionPrivavia)
            sqlB.Parameters.AddWithValue("@IDSTATUS", IDSTATUS)
            sqlB.Parameters.AddWithValue("@IDCLIENTE", If(Cli, ""))
            sqlB.Parameters.AddWithValue("@IDSUBCLIENTE", CLI2)
            sqlB.Parameters.AddWithValue("@FECHA", If(USUARIOTXT, ""))
            sqlB.Parameters.AddWithValue("@USUARIO", If(NOMBREACCESO, ""))
            sqlB.Parameters.AddWithValue("@STATUS", TextBox2.Text)
            sqlB.Parameters.AddWithValue("@EMPRESA", If(valorEmpresa, ""))
            sqlB.Parameters.AddWithValue("@CENTRO", If(valorCentro, ""))
            sqlB.Parameters.AddWithValue("@DEPARTAMENTO", If(Dpto, ""))
            ' Date.Now is sent as a string in the current culture's format, not as a typed date.
            sqlB.Parameters.AddWithValue("@FECHAENVIO", CStr(Date.Now))
            ' Fill is only used to execute the INSERT; dtB stays empty.
            Dim adaptadorB As New SqlDataAdapter(sqlB)
            Dim dtB As New DataTable
            Try
                adaptadorB.Fill(dtB)
            Catch ex As Exception
                MsgBox("No se ha podido añadir un nuevo registro del ststus" & vbNewLine & ex.Message, MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            End If
            ' Runs for both new and existing records, marking the record on the Conciliacion form
            ' as done but not yet sent.
            Conciliacion.Label5.Text = "Realizado sin enviar"
            Conciliacion.Label5.ForeColor = Color.DarkSlateBlue

            ' Keeps only the first ten characters of Resfechaini.
            Label18.Text = Mid(Resfechaini, 1, 10)
            celda2.Name = "Des"
            celda2.HeaderText = "Eliminar"
            celda2.Width = 50

            ' Reloads the saved status text; dt0.Rows(0) assumes the id matched a row.
            Dim sqlBUS As New SqlCommand("SELECT status FROM [PRIVAVIA].[dbo].[STATUS] Where STATUS.IDSTATUS = @IDSTATUS ", ConexionPrivavia)
        sqlBUS.Parameters.AddWithValue("@IDSTATUS", Trim(varidstatus))
        Dim adaptador0 As New SqlDataAdapter(sqlBUS)
        Dim dt0 As New DataTable
        adaptador0.Fill(dt0)
        TextBox2.Text = Convert.ToString(dt0.Rows(0).Item("status"))

        ' Columns come back as VALORSTATUS, OBSERVACION, IDDETSTATUS; once the checkbox is
        ' inserted at 0 they shift to 1, 2 and 3.
        Dim sql2 As New SqlCommand("SELECT VALORSTATUS.VALORSTATUS, DETALLESTATUS.OBSERVACION,DETALLESTATUS.IDDETSTATUS
        FROM DETALLESTATUS INNER JOIN  STATUS ON DETALLESTATUS.IDSTATUS = STATUS.IDSTATUS INNER JOIN
        VALORSTATUS ON DETALLESTATUS.IDVALSTATUS = VALORSTATUS.IDVALORSTATUS  Where STATUS.IDSTATUS = @IDSTATUS", ConexionPrivavia)
        sql2.Parameters.AddWithValue("@IDSTATUS", Trim(varidstatus))
        Dim adaptador2 As New SqlDataAdapter(sql2)
        Dim dt2 As New DataTable
        adaptador2.Fill(dt2)

        DataGridView2.Columns.Clear()
        DataGridView2.DataSource = dt2
        DataGridView2.Columns.Insert(0, celda2)

        DataGridView2.Columns(1).HeaderText = "Trabajo"
        DataGridView2.Columns(1).Width = 150
        DataGridView2.Columns(2).HeaderText = "Observación"
        DataGridView2.Columns(2).Width = 190
        ' IDDETSTATUS stays in the grid, hidden, because PictureBox4 reads it as the key of each
        ' line to delete.
        DataGridView2.Columns(3).Visible = False

        DataGridView2.Columns(0).HeaderCell.Style.BackColor = Color.Orange
        DataGridView2.Columns(1).HeaderCell.Style.BackColor = Color.Orange
        DataGridView2.Columns(2).HeaderCell.Style.BackColor = Color.Orange

        ' The catalogue binds as column 0, the job name, and column 1, its hidden id, which
        ' PictureBox3 stores as IDVALSTATUS.
        Dim sql As New SqlCommand("SELECT [VALORSTATUS],[IDVALORSTATUS] FROM [PRIVAVIA].[dbo].[VALORSTATUS] order by [VALORSTATUS]", ConexionPrivavia)
        Dim adaptador As New SqlDataAdapter(sql)
        Dim dt As New DataTable
        adaptador.Fill(dt)


        colObserva.Name = "Observacion"
        colObserva.Width = 220
        DataGridView1.DataSource = dt
        DataGridView1.Columns(0).HeaderText = "Trabajo"
        DataGridView1.Columns(0).Width = 150
        DataGridView1.Columns(1).Visible = False

        DataGridView1.Columns.Add(colObserva)

        DataGridView1.Columns(0).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1.Columns(1).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1.Columns(2).HeaderCell.Style.BackColor = Color.Orange

        Me.Cursor = Cursors.Default
    End Sub
    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3.Click
        Me.Cursor = Cursors.WaitCursor
        Dim acD As DateTime = Date.Now, i As Integer = 1
        Dim posi As Integer = 0

        ' Only catalogue rows whose note is non-blank after trimming get a detail line; the others
        ' are skipped.
        For a = 0 To DataGridView1.Rows.Count - 1
            If Trim(DataGridView1.Rows(a).Cells("OBSERVACION").Value) <> "" And DataGridView1.Rows(a).Cells("OBSERVACION").Value IsNot Nothing Then
                Dim desc As String = Trim(DataGridView1.Rows(a).Cells("VALORSTATUS").Value)
                Dim IDVALORSTATUS As String = Trim(DataGridView1.Rows(a).Cells("IDVALORSTATUS").Value)
                Varobserva = Trim(DataGridView1.Rows(a).Cells("OBSERVACION").Value)
                ' DataGridView2 loses its columns here and is only rebound after the loop, so it
                ' stays empty if an insert fails.
                DataGridView2.Columns.Clear()

                ' The next id is read right before each insert, e.g. a maximum of 7 gives 8, and
                ' the following row then reads 8 and gets 9.
                Dim sql As New SqlCommand(" SELECT MAX(IDDETSTATUS) IDDETSTATUS FROM DETALLESTATUS", ConexionPrivavia)
                Dim adaptador As New SqlDataAdapter(sql)
                Dim dt As New DataTable
                adaptador.Fill(dt)
                Dim IDDETSTATUS As Integer = Convert.ToString(dt.Rows(0).Item("IDDETSTATUS"))
                IDDETSTATUS = IDDETSTATUS + 1

                ' Any insert error is reported as a repeated job type. The loop stops, rows
                ' inserted so far remain, and neither grid is refreshed.
                Try
                Dim sql2 As New SqlCommand("INSERT INTO DETALLESTATUS (IDDETSTATUS, IDSTATUS,  IDVALSTATUS, OBSERVACION) 
                                                    VALUES(@IDDETSTATUS,@IDSTATUS,@IDVALSTATUS,@OBSERVACION )", ConexionPrivavia)
                sql2.Parameters.AddWithValue("@IDDETSTATUS", CStr(IDDETSTATUS))
                sql2.Parameters.AddWithValue("@IDSTATUS", If(varidstatus, ""))
                sql2.Parameters.AddWithValue("@IDVALSTATUS", IDVALORSTATUS)
                sql2.Parameters.AddWithValue("@OBSERVACION", Varobserva)
                Dim adaptador2 As New SqlDataAdapter(sql2)
                Dim dt2 As New DataTable
                adaptador2.Fill(dt2)
            Catch ex As Exception
                MsgBox("Ya has metido este tipo de trabajo, elimina el que esta si quieres meter alguna modificacion" & vbNewLine & ex.Message)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
        End If
        Next

        ' Same query and layout as in Load, so the saved lines including the new ones are shown
        ' again.
        Dim sql4 As New SqlCommand("SELECT VALORSTATUS.VALORSTATUS, DETALLESTATUS.OBSERVACION,DETALLESTATUS.IDDETSTATUS
                    FROM DETALLESTATUS INNER JOIN  STATUS ON DETALLESTATUS.IDSTATUS = STATUS.IDSTATUS INNER JOIN
                    VALORSTATUS ON DETALLESTATUS.IDVALSTATUS = VALORSTATUS.IDVALORSTATUS  Where STATUS.IDSTATUS = @IDSTATUS", ConexionPrivavia)
        sql4.Parameters.AddWithValue("@IDSTATUS", Trim(varidstatus))
        Dim adaptador4 As New SqlDataAdapter(sql4)
        Dim dt4 As New DataTable
        adaptador4.Fill(dt4)

        DataGridView2.Columns.Clear()
        DataGridView2.DataSource = dt4
        DataGridView2.Columns.Insert(0, celda2)

        DataGridView2.Columns(1).HeaderText = "Trabajo"
        DataGridView2.Columns(1).Width = 150
        DataGridView2.Columns(2).HeaderText = "Observación"
        DataGridView2.Columns(2).Width = 190
        DataGridView2.Columns(3).Visible = False

        DataGridView2.Columns(0).HeaderCell.Style.BackColor = Color.Orange
        DataGridView2.Columns(1).HeaderCell.Style.BackColor = Color.Orange
        DataGridView2.Columns(2).HeaderCell.Style.BackColor = Color.Orange


                ' Clearing and rebinding the catalogue drops every typed note; colObserva has to
                ' be added again because Clear removed it.
                DataGridView1.Columns.Clear()
        Dim sql3 As New SqlCommand("SELECT [VALORSTATUS],[IDVALORSTATUS] FROM [PRIVAVIA].[dbo].[VALORSTATUS] order by [VALORSTATUS]", ConexionPrivavia)
        Dim adaptador3 As New SqlDataAdapter(sql3)
        Dim dt3 As New DataTable
        adaptador3.Fill(dt3)


        colObserva.Name = "Observacion"
        colObserva.Width = 220
        DataGridView1.DataSource = dt3
        DataGridView1.Columns(0).HeaderText = "Trabajo"
        DataGridView1.Columns(0).Width = 150
        DataGridView1.Columns(1).Visible = False

        DataGridView1.Columns.Add(colObserva)

        DataGridView1.Columns(0).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1.Columns(1).HeaderCell.Style.BackColor = Color.Orange
        DataGridView1.Columns(2).HeaderCell.Style.BackColor = Color.Orange

        Me.Cursor = Cursors.Default
    End Sub
    Private Sub PictureBox4_Click(sender As Object, e As EventArgs) Handles PictureBox4.Click
        Me.Cursor = Cursors.WaitCursor
        Dim acD As DateTime = Date.Now, i As Integer = 1

        ' EditedFormattedValue is read so that a tick still in edit mode is also counted.
        For Each Row As DataGridViewRow In DataGridView2.Rows
            ' A line is deleted when its "Eliminar" checkbox is ticked.
            If Convert.ToBoolean(Row.Cells("des").EditedFormattedValue) = True Then
                Dim Variantes = Trim(Row.Cells("IDDETSTATUS").Value)
                Dim des = Trim(Row.Cells("VALORSTATUS").Value)

                ' A failed delete stops the loop, keeps the deletions already made and leaves the
                ' grid unrefreshed.
                Try
                    Dim sql As New SqlCommand("delete from DETALLESTATUS where IDDETSTATUS = @IDDETSTATUS", ConexionPrivavia)
                    sql.Parameters.AddWithValue("@IDDETSTATUS", Variantes)
                    Dim adaptador As New SqlDataAdapter(sql)
                    Dim dt As New DataTable
                    adaptador.Fill(dt)
                Catch ex As Exception
                    MsgBox("Error al eliminar el trabajo " & des)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End Try
            End If
        Next

        ' Rebinding also clears every tick, because the checkbox column is unbound.
        DataGridView2.Columns.Clear()
        Dim sql4 As New SqlCommand("SELECT VALORSTATUS.VALORSTATUS, DETALLESTATUS.OBSERVACION,DETALLESTATUS.IDDETSTATUS
                    FROM DETALLESTATUS INNER JOIN  STATUS ON DETALLESTATUS.IDSTATUS = STATUS.IDSTATUS INNER JOIN
                    VALORSTATUS ON DETALLESTATUS.IDVALSTATUS = VALORSTATUS.IDVALORSTATUS  Where STATUS.IDSTATUS = @IDSTATUS", ConexionPrivavia)
        sql4.Parameters.AddWithValue("@IDSTATUS", Trim(varidstatus))
        Dim adaptador4 As New SqlDataAdapter(sql4)
        Dim dt4 As New DataTable
        adaptador4.Fill(dt4)

        DataGridView2.Columns.Clear()
        DataGridView2.DataSource = dt4
        DataGridView2.Columns.Insert(0, celda2)

        DataGridView2.Columns(1).HeaderText = "Trabajo"
        DataGridView2.Columns(1).Width = 150
        DataGridView2.Columns(2).HeaderText = "Observación"
        DataGridView2.Columns(2).Width = 190
        DataGridView2.Columns(3).Visible = False

        DataGridView2.Columns(0).HeaderCell.Style.BackColor = Color.Orange
        DataGridView2.Columns(1).HeaderCell.Style.BackColor = Color.Orange
        DataGridView2.Columns(2).HeaderCell.Style.BackColor = Color.Orange
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        Conciliacion.Label5.Text = "Realizado sin enviar"
        Conciliacion.Label5.ForeColor = Color.DarkSlateBlue

        ' Only the free status text is written back; the job lines were already saved by the other
        ' buttons.
        Dim sql2 As New SqlCommand("UPDATE STATUS SET status = @STATUS from STATUS Where IDSTATUS = @IDSTATUS ", ConexionPrivavia)
        sql2.Parameters.AddWithValue("@STATUS", TextBox2.Text)
        sql2.Parameters.AddWithValue("@IDSTATUS", Trim(varidstatus))
        Dim adaptador2 As New SqlDataAdapter(sql2)
        Dim dt2 As New DataTable
        ' The form closes only after the update succeeds; on failure it stays open with the text
        ' unchanged.
        Try
            adaptador2.Fill(dt2)
        Catch ex As Exception
            MsgBox("No se ha podido actualizar las observaciones del ststus", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fires as soon as the current cell is edited, and works on the row that holds that cell.
    ''' </summary>
    Private Sub DataGridView1_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView1.CurrentCellDirtyStateChanged
        Dim i As Integer = DataGridView1.CurrentRow.Index

        canti = 1
        ' Only the job type with id "5" gets the room breakdown.
        If DataGridView1.Rows(i).Cells("IDVALORSTATUS").Value = "5" And DataGridView1.Rows(i).Cells("Observacion").Value IsNot Nothing Then
            If DataGridView1.Rows(i).Cells("Observacion").Value = "" Or DataGridView1.Rows(i).Cells("Observacion").Value Is Nothing Then
                MsgBox("Fata poner las habitaciones")
                Exit Sub
            Else
                Dim longitud As Integer = Len(DataGridView1.Rows(i).Cells("Observacion").Value)
                Dim caracter
                If longitud > 0 Then
                    ' Each character must be a digit or a comma, e.g. "101,210" passes while "101
                    ' 210" stops at the space.
                    For a = 1 To longitud
                        caracter = Mid(DataGridView1.Rows(i).Cells("Observacion").Value, a, 1)
                        If (caracter < "0" Or caracter > "9") And caracter <> "," Then
                            MsgBox("No has metidos las observaciones correctamente, hay que ponerlo en este formato:" & vbNewLine & "101,210,315")
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                    Next
                End If

                Dim comp = DataGridView1.Rows(i).Cells("Observacion").Value
                Dim posi = 1, count = 1, countgeneral = 1
                ' Averias is kept on top so the room grid stays visible over this form.
                Averias.TopMost = True
                Averias.Show()

                colObserva2.Name = "Observacion"
                pruchek2.Name = "Labor"
                colHoras2.Name = "Habit"
                colObserva2.Width = 250
                pruchek2.Width = 100
                colHoras2.Width = 40

                ' The event fires again for the same note, so the columns (and their rows) are
                ' cleared before the same column objects are added once more.
                Averias.DataGridView1.Columns.Clear()
                Averias.DataGridView1.Columns.Add(pruchek2)
                Averias.DataGridView1.Columns.Add(colHoras2)
                Averias.DataGridView1.Columns.Add(colObserva2)

                ' canti is 1, so two rows are added and the loop below fills rows 0 and 1, that
                ' is, the first two room numbers.
                Averias.DataGridView1.Rows.Add(canti + 1)
                For cantiv = 0 To canti
                    Averias.DataGridView1.Rows(cantiv).Cells("Labor").Value = Trim(DataGridView1.Rows(i).Cells("VALORSTATUS").Value)
                    ' posi walks the note, count is the length so far and countgeneral marks where
                    ' the current room starts. A room is split off when a comma or the end of the
                    ' text appears within five characters, so at most four digits. Example
                    ' "101,210": the comma at 4 gives Mid(s,1,3)="101" and countgeneral 5; the end
                    ' at 8 gives Mid(s,5,3)="210".
                    For k = 1 To 5

                        Dim ultimo = Mid(DataGridView1.Rows(i).Cells("Observacion").Value, posi, 1)
                        If ultimo = "," Or ultimo = "" Then
                            count = count - 1
                            Averias.DataGridView1.Rows(cantiv).Cells("Habit").Value = Mid(DataGridView1.Rows(i).Cells("Observacion").Value, countgeneral, count)
                            countgeneral = countgeneral + count + 1
                            posi = posi + 1
                            count = 1
                            Exit For
                        End If
                        posi = posi + 1
                        count = count + 1
                    Next
                Next
            End If
        End If
    End Sub
End Class
