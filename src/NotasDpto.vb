' A Windows Forms screen for the notes of the user's department, kept in the NOTASDPTO table,
' where users list, search, add, discard and reactivate notes and open a note's screenshot. The
' load, search, save and discard handlers follow the same path: query the table with a
' SqlDataAdapter, bind the result to DataGridView1notas, set the column layout by position, then
' tick the check column on rows whose descartada is 'S'. They share the fields below and the
' module-level values Cadena1, VarIDDPTOUsuario, tEXcOP, tEXcOPTexto and visor, which are set
' before the dialogs open. The two date pickers limit the search, and their ValueChanged handlers
' keep the start date from passing the end date.
Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.Reporting.WinForms
Imports System
Imports System.Drawing.Imaging
Imports System.Net


Public Class NotasDpto
    ''' <summary>
    ''' Stays 0 until the unbound check column has been put into the grid. Load, search, save and
    ''' discard each test and set it, so the column is inserted only once for each form instance,
    ''' however many times the grid is rebound.
    ''' </summary>
    Dim primer = 0

    ''' <summary>
    ''' Holds the DataTable currently bound to the grid, so its rows can be cleared before a new
    ''' table is bound.
    ''' </summary>
    Dim dt8 As New DataTable
    ''' <summary>
    ''' An unbound checkbox column named YA with header DES, inserted at index 0. Because it sits in
    ''' front of the bound columns, every bound column starts at index 1. This is why the layout
    ''' code and the cell-click handler use positions 1 to 10.
    ''' </summary>
    Dim celda2 As New DataGridViewCheckBoxColumn

    Dim FechaSalida2 As String
    Dim FechaSalida3 As String

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1ND.ValueChanged

        ' Takes day, month and year by character position from the picker's value turned into a
        ' string. This assumes the dd/MM/yyyy form, where positions 1-2, 4-5 and 7-10 hold those
        ' parts.
        Dim dia1 = Mid(DateTimePicker1ND.Value, 1, 2)
        Dim dia2 = Mid(DateTimePicker2ND.Value, 1, 2)

        Dim mes1 = Mid(DateTimePicker1ND.Value, 4, 2)
        Dim mes2 = Mid(DateTimePicker2ND.Value, 4, 2)

        Dim año1 = Mid(DateTimePicker1ND.Value, 7, 4)
        Dim año2 = Mid(DateTimePicker2ND.Value, 7, 4)

        Dim FechaSalida1 As String
        Dim FechaSalida1XX As String
        ' Rebuilt as yyyyMMdd, the two dates compare correctly as plain strings. Example: a start
        ' of 15/04/2024 gives "20240415" and an end of 10/04/2024 gives "20240410", so the start
        ' counts as later.
        FechaSalida1 = año1 & mes1 & dia1
        FechaSalida1XX = año2 & mes2 & dia2

        If FechaSalida1 > FechaSalida1XX Then
            ' Moves the end picker up to the start date. Only the date part is kept, so the time
            ' is midnight. The assignment raises DateTimePicker2_ValueChanged, which finds the
            ' dates equal and stops there.
            FechaSalida1 = dia1 & "/" & mes1 & "/" & año1
            DateTimePicker2ND.Value = FechaSalida1
        End If

    End Sub
    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2ND.ValueChanged

        Dim dia1 = Mid(DateTimePicker1ND.Value, 1, 2)
        Dim dia2 = Mid(DateTimePicker2ND.Value, 1, 2)

        Dim mes1 = Mid(DateTimePicker1ND.Value, 4, 2)
        Dim mes2 = Mid(DateTimePicker2ND.Value, 4, 2)

        Dim año1 = Mid(DateTimePicker1ND.Value, 7, 4)
        Dim año2 = Mid(DateTimePicker2ND.Value, 7, 4)

        Dim FechaSalida1 As String
        Dim FechaSalida1XX As String
        FechaSalida1 = año1 & mes1 & dia1
        FechaSalida1XX = año2 & mes2 & dia2

        ' The mirror case: when the end date is moved before the start date, the start picker is
        ' pulled back to the end date. For example, an end of 01/03/2024 against a start of
        ' 05/03/2024 sets the start to 01/03/2024.
        If FechaSalida1XX < FechaSalida1 Then
            FechaSalida1XX = dia2 & "/" & mes2 & "/" & año2
            DateTimePicker1ND.Value = FechaSalida1XX
        End If

    End Sub
    Private Sub Notas_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Cursor = Cursors.WaitCursor

        ' Button1, which shows the host name and address, is visible only at access level "10".
        If VarAcceso = "10" Then
            Button1.Visible = True
        Else
            Button1.Visible = False
        End If


        ' The connection is opened by hand and closed at the end of the handler. Fill leaves an
        ' already open connection open, so the close at the end is what releases it.
        Dim cn As New SqlConnection(CadenaConexionPrivavia)

        cn.Open()

        Celda2.Name = "YA"
        Celda2.HeaderText = "DES"
        Celda2.Width = 40

        ' The first load lists only the department's active notes (descartada = 'N'), newest
        ' first. The column order of this SELECT fixes the grid positions used below: id at 6,
        ' descartada at 7, resolucion at 9, pantallazo at 10.
        Dim sqlCmpd = New SqlCommand("SELECT   FECHANOTA ,FECHAi," & vbCrLf _
                                     & "        --SELECT  CONVERT(VARCHAR(10), FECHANOTA, 105) as FECHANOTA ,CONVERT(VARCHAR(10), FECHAi, 105) as FECHAi," & vbCrLf _
                                     & "        rtrim(asunto) as asunto,[NOTA],usuario,id,descartada,GUARDIA, resolucion, pantallazo FROM [NOTASDPTO] " & vbCrLf _
                                     & "                                      where DEPARTAMENTO = @dpto and descartada = 'N'" & " order by FECHANOTA desc", cn)
        sqlCmpd.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))
        Dim sqlDtpd = New SqlDataAdapter(sqlCmpd)
        Dim dtpd = New DataTable
        sqlDtpd.Fill(dtpd)


        DataGridView1notas.DefaultCellStyle.WrapMode = DataGridViewTriState.[True]

        DataGridView1notas.RowsDefaultCellStyle.BackColor = Color.LightGray
        DataGridView1notas.AlternatingRowsDefaultCellStyle.BackColor = Color.White


        ' Inserted before the DataSource is set, so the bound columns generated afterwards follow
        ' it at index 1 and up.
        If primer = 0 Then
            DataGridView1notas.Columns.Insert(0, celda2)
            primer = 1
        End If

        DataGridView1notas.DataSource = dtpd

        DataGridView1notas.Columns(1).HeaderText = "Fecha"
        DataGridView1notas.Columns(1).Width = 100
        DataGridView1notas.Columns(2).HeaderText = "Fecha Acción"
        DataGridView1notas.Columns(2).Width = 80
        DataGridView1notas.Columns(3).HeaderText = "Asunto"
        DataGridView1notas.Columns(3).Width = 150
        DataGridView1notas.Columns(4).HeaderText = "Nota"
        DataGridView1notas.Columns(4).Width = 600
        DataGridView1notas.Columns(5).HeaderText = "Usuario"
        DataGridView1notas.Columns(5).Width = 80

        ' Hides id and descartada. The cell-click handler still reads their values from cells 6
        ' and 7.
        DataGridView1notas.Columns(6).Visible = False
        DataGridView1notas.Columns(7).Visible = False

        DataGridView1notas.Columns(8).HeaderText = "G"
        DataGridView1notas.Columns(8).Width = 25

        DataGridView1notas.Columns(9).HeaderText = "Resolución"
        DataGridView1notas.Columns(9).Width = 300

        DataGridView1notas.Columns(10).HeaderText = "Imagen"
        DataGridView1notas.Columns(10).Width = 50
        ' Assumes the binary pantallazo column appears as an image column. Stretch fits each
        ' screenshot into the 50-pixel-wide cell.
        DirectCast(DataGridView1notas.Columns("pantallazo"), DataGridViewImageColumn).ImageLayout = DataGridViewImageCellLayout.Stretch

        ' Ticks DES for every discarded row. On this first load the query returns only 'N' rows,
        ' so nothing gets ticked; the loop does its work after a search that includes discarded
        ' notes.
        For Each row As DataGridViewRow In DataGridView1notas.Rows

            Dim descartada As String = Convert.ToString(row.Cells("descartada").Value)

            If descartada = "S" Then
                Dim cbCell As DataGridViewCheckBoxCell = CType(row.Cells("YA"), DataGridViewCheckBoxCell)
                cbCell.Value = True

            End If
        Next

        cn.Close()


        Label8.Text = Trim(VarIDDPTOUsuario)

        Me.Cursor = Cursors.Default

    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1ND.Click

        Me.Cursor = Cursors.WaitCursor

        ' Cadena1 collects the optional WHERE clauses. It is cleared first so filters left from
        ' the previous search do not stay on.
        Cadena1 = ""

        Dim cn As New SqlConnection(CadenaConexionPrivavia)

        cn.Open()


        dt8 = DataGridView1notas.DataSource
        ' Empties the table that is currently bound before a new one replaces it. On the first
        ' search the grid may have no DataSource yet, which is why Nothing is checked.
        If Not dt8 Is Nothing Then dt8.Rows.Clear()

        ' The three status boxes are kept exclusive by their CheckedChanged handlers. CheckBox4ND
        ' keeps discarded notes, CheckBox6ND keeps active ones, and CheckBox5ND removes the status
        ' filter. With none ticked, the status filter is also left off.
        If CheckBox4ND.Checked = True Then

            If Cadena1 = "" Then
                Cadena1 = " AND descartada = 'S'"
            Else
                Cadena1 = Cadena1 & " and descartada = 'S'"
            End If


        End If

        If CheckBox6ND.Checked = True Then
            If Cadena1 = "" Then
                Cadena1 = " AND descartada = 'N'"
            Else
                Cadena1 = Cadena1 & " and descartada = 'N'"
            End If

        End If


        If CheckBox5ND.Checked = True Then

            ' Runs before the date and text clauses are added, so it clears only the status
            ' filter.
            Cadena1 = ""

        End If


        Dim dia1 = Mid(DateTimePicker1ND.Value, 1, 2)
        Dim dia2 = Mid(DateTimePicker2ND.Value, 1, 2)

        Dim mes1 = Mid(DateTimePicker1ND.Value, 4, 2)
        Dim mes2 = Mid(DateTimePicker2ND.Value, 4, 2)

        Dim año1 = Mid(DateTimePicker1ND.Value, 7, 4)
        Dim año2 = Mid(DateTimePicker2ND.Value, 7, 4)


        FechaSalida2 = dia1 & "/" & mes1 & "/" & año1
        FechaSalida3 = dia2 & "/" & mes2 & "/" & año2


        ' The date filter applies only while CheckBox1ND is clear. When it is ticked, the pickers
        ' are hidden and every date matches.
        If CheckBox1ND.Checked = False Then

            If Cadena1 = "" Then
                ' The end bound is the day after @hasta, taken as exclusive, so notes at any time
                ' on the last day are included. Example: desde 01/04/2024 and hasta 10/04/2024
                ' match from 01/04 00:00 up to, but not including, 11/04 00:00.
                Cadena1 = "  AND (FECHANOTA >= @desde" & " AND FECHANOTA < DATEADD(day, 1, CAST(@hasta AS datetime)))"
            Else
                Cadena1 = Cadena1 & " AND (FECHANOTA >= @desde" & " AND FECHANOTA < DATEADD(day, 1, CAST(@hasta AS datetime)))"
            End If

        End If

        If TextBox2ND.Text <> "" Then
            If Cadena1 = "" Then
                ' A substring match on the note text. Any % or _ the user types still acts as a
                ' wildcard inside the pattern.
                Cadena1 = " and nota like '%' + @nota + '%'"
            Else
                Cadena1 = Cadena1 & " and nota like '%' + @nota + '%'"
            End If

        End If

        If TextBox4ND.Text <> "" Then
            If Cadena1 = "" Then
                Cadena1 = " and cliente like '%' + @cliente + '%'"
            Else
                Cadena1 = Cadena1 & " and cliente like '%' + @cliente + '%'"
            End If

        End If


        Dim sqlCmpd = New SqlCommand("SELECT  FECHANOTA ,FECHAi," & vbCrLf _
                                     & "        --SELECT  CONVERT(VARCHAR(10), FECHANOTA, 105) as FECHANOTA ,CONVERT(VARCHAR(10), FECHAi, 105) as FECHAi," & vbCrLf _
                                     & "        rtrim(asunto) as asunto,[NOTA],usuario,id,descartada,GUARDIA, resolucion,pantallazo FROM [NOTASDPTO] " & vbCrLf _
                                     & "                                      where DEPARTAMENTO = @dpto " & Cadena1 & " order by FECHANOTA desc", cn)
        ' Every parameter is added even when its clause was not appended. SQL Server ignores
        ' parameters the statement does not use, so this is harmless.
        sqlCmpd.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))
        sqlCmpd.Parameters.AddWithValue("@desde", FechaSalida2)
        sqlCmpd.Parameters.AddWithValue("@hasta", FechaSalida3)
        sqlCmpd.Parameters.AddWithValue("@nota", TextBox2ND.Text)
        sqlCmpd.Parameters.AddWithValue("@cliente", TextBox4ND.Text)
        Dim sqlDtpd = New SqlDataAdapter(sqlCmpd)
        Dim dtpd = New DataTable
        sqlDtpd.Fill(dtpd)


        DataGridView1notas.RowsDefaultCellStyle.BackColor = Color.LightGray
        DataGridView1notas.AlternatingRowsDefaultCellStyle.BackColor = Color.White

        If primer = 0 Then
            DataGridView1notas.Columns.Insert(0, celda2)
            primer = 1
        End If

        DataGridView1notas.DataSource = dtpd

        DataGridView1notas.Columns(1).HeaderText = "Fecha"
        DataGridView1notas.Columns(1).Width = 100
        DataGridView1notas.Columns(2).HeaderText = "Fecha Acción"
        DataGridView1notas.Columns(2).Width = 80
        DataGridView1notas.Columns(3).HeaderText = "Asunto"
        DataGridView1notas.Columns(3).Width = 150
        DataGridView1notas.Columns(4).HeaderText = "Nota"
        DataGridView1notas.Columns(4).Width = 600
        DataGridView1notas.Columns(5).HeaderText = "Usuario"
        DataGridView1notas.Columns(5).Width = 80

        DataGridView1notas.Columns(6).Visible = False
        DataGridView1notas.Columns(7).Visible = False
        DataGridView1notas.Columns(8).HeaderText = "G"
        DataGridView1notas.Columns(8).Width = 25
        DataGridView1notas.Columns(9).HeaderText = "Resolución"
        DataGridView1notas.Columns(9).Width = 300
        DataGridView1notas.Columns(10).HeaderText = "Imagen"
        DataGridView1notas.Columns(10).Width = 50
        DirectCast(DataGridView1notas.Columns("pantallazo"), DataGridViewImageColumn).ImageLayout = DataGridViewImageCellLayout.Stretch

        For Each row As DataGridViewRow In DataGridView1notas.Rows
            Dim descartada As String = Convert.ToString(row.Cells("descartada").Value)

            If descartada = "S" Then
                Dim cbCell As DataGridViewCheckBoxCell = CType(row.Cells("YA"), DataGridViewCheckBoxCell)
                cbCell.Value = True

            End If
        Next

        cn.Close()


        Label8.Text = Trim(VarIDDPTOUsuario)

        Me.Cursor = Cursors.Default

    End Sub
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3ND.Click

        Me.Cursor = Cursors.WaitCursor

        Cadena1 = ""


        ' The value stored in GUARDIA for every new note.
        Dim desc As Object = "N"


        Dim cn As New SqlConnection(CadenaConexionPrivavia)

        cn.Open()


        ' The stored id is MAX(id) + 1, worked out by the INSERT itself under lock, so two saves at
        ' once cannot get the same id.

        Dim sqlCmpd = New SqlCommand("INSERT INTO NOTASDPTO ( [FECHANOTA] ,[NOTA] ,[IDUSUARIO],[asunto],[FECHAI],id,usuario,departamento,GUARDIA )" & vbCrLf _
                                    & "                                     SELECT @fechanota,@nota,@idusuario,@asunto," & vbCrLf _
                                    & "                                    @fechai,ISNULL(MAX(id),0)+1,@usuario,@dpto,@guardia FROM NOTASDPTO WITH (UPDLOCK, HOLDLOCK)", cn)
        ' FECHANOTA comes from the hidden picker, which is set to the current date and time just
        ' before each insert.
        DateTimePicker3ND.Value = DateTime.Now
        sqlCmpd.Parameters.AddWithValue("@fechanota", CStr(DateTimePicker3ND.Value))
        sqlCmpd.Parameters.AddWithValue("@nota", TextBox1ND.Text)
        sqlCmpd.Parameters.AddWithValue("@idusuario", IDEmpleado)
        sqlCmpd.Parameters.AddWithValue("@asunto", TextBox3ND.Text)
        sqlCmpd.Parameters.AddWithValue("@fechai", CStr(DateTimePicker4ND.Value))
        ' A Nothing user name is stored as an empty string.
        sqlCmpd.Parameters.AddWithValue("@usuario", If(NOMBREACCESO, ""))
        sqlCmpd.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))
        sqlCmpd.Parameters.AddWithValue("@guardia", desc)

        Dim sqlDtpd = New SqlDataAdapter(sqlCmpd)
        Dim dtpd = New DataTable
        ' Fill is used only to run the INSERT, so the table it fills gets no rows.
        sqlDtpd.Fill(dtpd)

        dt8 = DataGridView1notas.DataSource
        If Not dt8 Is Nothing Then dt8.Rows.Clear()


        If TextBox2ND.Text <> "" Then

            Cadena1 = " and nota like '%" & TextBox1ND.Text & "%'"

        End If

        Dim dia1 = Mid(DateTimePicker1ND.Value, 1, 2)
        Dim dia2 = Mid(DateTimePicker2ND.Value, 1, 2)

        Dim mes1 = Mid(DateTimePicker1ND.Value, 4, 2)
        Dim mes2 = Mid(DateTimePicker2ND.Value, 4, 2)

        Dim año1 = Mid(DateTimePicker1ND.Value, 7, 4)
        Dim año2 = Mid(DateTimePicker2ND.Value, 7, 4)


        FechaSalida2 = dia1 & "/" & mes1 & "/" & año1
        FechaSalida3 = dia2 & "/" & mes2 & "/" & año2


        ' After saving, the grid is reloaded with only the department's active notes, whatever
        ' search was shown before. This puts the new note at the top, since FECHANOTA is the
        ' current time.
        Dim sqlCmpd2 = New SqlCommand("SELECT   FECHANOTA ,FECHAi," & vbCrLf _
                                     & "        --SELECT  CONVERT(VARCHAR(10), FECHANOTA, 105) as FECHANOTA ,CONVERT(VARCHAR(10), FECHAi, 105) as FECHAi," & vbCrLf _
                                      & "        rtrim(asunto) as asunto,[NOTA],usuario,id,descartada,GUARDIA, resolucion,pantallazo FROM [NOTASDPTO] " & vbCrLf _
                                    & "                                      where DEPARTAMENTO = @dpto and descartada = 'N' " & " order by FECHANOTA desc", cn)
        sqlCmpd2.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))
        Dim sqlDtpd2 = New SqlDataAdapter(sqlCmpd2)
        Dim dtpd2 = New DataTable
        sqlDtpd2.Fill(dtpd2)


        DataGridView1notas.DefaultCellStyle.WrapMode = DataGridViewTriState.[True]

        DataGridView1notas.RowsDefaultCellStyle.BackColor = Color.LightGray
        DataGridView1notas.AlternatingRowsDefaultCellStyle.BackColor = Color.White

        If primer = 0 Then
            DataGridView1notas.Columns.Insert(0, celda2)
            primer = 1
        End If

        DataGridView1notas.DataSource = dtpd2

        DataGridView1notas.Columns(1).HeaderText = "Fecha"
        DataGridView1notas.Columns(1).Width = 100
        DataGridView1notas.Columns(2).HeaderText = "Fecha Acción"
        DataGridView1notas.Columns(2).Width = 80
        DataGridView1notas.Columns(3).HeaderText = "Asunto"
        DataGridView1notas.Columns(3).Width = 150
        DataGridView1notas.Columns(4).HeaderText = "Nota"
        DataGridView1notas.Columns(4).Width = 600
        DataGridView1notas.Columns(5).HeaderText = "Usuario"
        DataGridView1notas.Columns(5).Width = 80

        DataGridView1notas.Columns(6).Visible = False
        DataGridView1notas.Columns(7).Visible = False
        DataGridView1notas.Columns(8).HeaderText = "G"
        DataGridView1notas.Columns(8).Width = 25
        DataGridView1notas.Columns(9).HeaderText = "Resolución"
        DataGridView1notas.Columns(9).Width = 300
        DataGridView1notas.Columns(10).HeaderText = "Imagen"
        DataGridView1notas.Columns(10).Width = 50
        DirectCast(DataGridView1notas.Columns("pantallazo"), DataGridViewImageColumn).ImageLayout = DataGridViewImageCellLayout.Stretch

        ' revisamos el checkbox cuando se carga el datagridview
        For Each row As DataGridViewRow In DataGridView1notas.Rows


            Dim descartada As String = Convert.ToString(row.Cells("descartada").Value)


            If descartada = "S" Then

                Dim cbCell As DataGridViewCheckBoxCell = CType(row.Cells("YA"), DataGridViewCheckBoxCell)

                cbCell.Value = True

            End If
        Next

        cn.Close()


        Label8.Text = Trim(VarIDDPTOUsuario)
        Me.Cursor = Cursors.Default

        ' The input boxes are cleared only after the insert and the reload have both finished.
        TextBox1ND.Text = ""
        TextBox2ND.Text = ""
        TextBox3ND.Text = ""
        TextBox4ND.Text = ""

    End Sub
    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1notas.CellClick

        ' A click on the header row has RowIndex -1, and there is no note to act on.
        If e.RowIndex < 0 Then Exit Sub

        ' These shared values are filled on every click on a row, before the column check, so they
        ' hold the clicked row's id (cell 6) and resolucion (cell 9) whenever a dialog below opens.
        tEXcOPTexto = ""
        tEXcOP = ""
        tEXcOP = Convert.ToString(DataGridView1notas.CurrentRow.Cells(6).Value)    'CAPTURAMOS EL ID DE LA NOTA PARA EDITAR

        tEXcOPTexto = Convert.ToString(DataGridView1notas.CurrentRow.Cells(9).Value)


        ' The current status decides the action: a note marked 'S' is set back to 'N' (activate),
        ' and any other value becomes 'S' (discard). TEXTO names that action in the confirmation
        ' message.
        Dim indicador As String = Convert.ToString(DataGridView1notas.CurrentRow.Cells(7).Value)

        Dim TEXTO As Object

        If indicador = "S" Then
            indicador = "N"
            TEXTO = "activar"
        Else
            indicador = "S"
            TEXTO = "descartar"
        End If

        ' Column 0 is the DES check column. A click on it asks for confirmation, then flips
        ' descartada for the clicked note's id.
        If e.ColumnIndex = 0 Then

            Dim Msg
            Msg = MsgBox("Se va a " & TEXTO & " esta nota", MsgBoxStyle.YesNo, "¿ESTA SEGURO?")

            If Msg = vbNo Then
                Exit Sub
            End If


            '  confirmamos el chekbox para buscarinformacion de la incidencia 

            If indicador = "S" And Trim(VarIDDPTOUsuario) = "Informatica" Then

                DetalleIncidenciaInformatica.ShowDialog()
            End If

            Dim cn As New SqlConnection(CadenaConexionPrivavia)

            cn.Open()


            ' Updates by id alone, with the id taken from hidden cell 6.
            Dim sqlCmpd1 = New SqlCommand("UPDATE NOTASDPTO
                                            SET descartada = @descartada
                                            FROM [NOTASDPTO] 
                                            where id = @id ", cn)
            sqlCmpd1.Parameters.AddWithValue("@descartada", indicador)
            sqlCmpd1.Parameters.AddWithValue("@id", tEXcOP)

            Dim sqlDtpd1 = New SqlDataAdapter(sqlCmpd1)
            Dim dtpd1 = New DataTable
            sqlDtpd1.Fill(dtpd1)

            dt8 = DataGridView1notas.DataSource
            If Not dt8 Is Nothing Then dt8.Rows.Clear()


            Dim dia1 = Mid(DateTimePicker1ND.Value, 1, 2)
            Dim dia2 = Mid(DateTimePicker2ND.Value, 1, 2)

            Dim mes1 = Mid(DateTimePicker1ND.Value, 4, 2)
            Dim mes2 = Mid(DateTimePicker2ND.Value, 4, 2)

            Dim año1 = Mid(DateTimePicker1ND.Value, 7, 4)
            Dim año2 = Mid(DateTimePicker2ND.Value, 7, 4)


            FechaSalida2 = dia1 & "/" & mes1 & "/" & año1
            FechaSalida3 = dia2 & "/" & mes2 & "/" & año2


            ' Reloads active notes only, so a note that has just been discarded leaves the grid,
            ' and any search filters in effect are dropped.
            Dim sqlCmpd3 = New SqlCommand("SELECT   FECHANOTA ,FECHAi," & vbCrLf _
                                     & "        --SELECT  CONVERT(VARCHAR(10), FECHANOTA, 105) as FECHANOTA ,CONVERT(VARCHAR(10), FECHAi, 105) as FECHAi," & vbCrLf _
                                           & "                rtrim(asunto) As asunto,[NOTA],usuario,id,descartada,GUARDIA,resolucion,pantallazo FROM [NOTASDPTO] " & vbCrLf _
                                     & "                                      where DEPARTAMENTO = @dpto and descartada = 'N'" & " order by FECHANOTA desc", cn)
            sqlCmpd3.Parameters.AddWithValue("@dpto", Trim(VarIDDPTOUsuario))


            Dim sqlDtpd3 = New SqlDataAdapter(sqlCmpd3)
            Dim dtpd3 = New DataTable
            sqlDtpd3.Fill(dtpd3)

            DataGridView1notas.DefaultCellStyle.WrapMode = DataGridViewTriState.[True]

            DataGridView1notas.RowsDefaultCellStyle.BackColor = Color.LightGray
            DataGridView1notas.AlternatingRowsDefaultCellStyle.BackColor = Color.White

            If primer = 0 Then
                DataGridView1notas.Columns.Insert(0, celda2)
                primer = 1
            End If

            DataGridView1notas.DataSource = dtpd3

            DataGridView1notas.Columns(1).HeaderText = "Fecha"
            DataGridView1notas.Columns(1).Width = 100
            DataGridView1notas.Columns(2).HeaderText = "Fecha Acción"
            DataGridView1notas.Columns(2).Width = 80
            DataGridView1notas.Columns(3).HeaderText = "Asunto"
            DataGridView1notas.Columns(3).Width = 150
            DataGridView1notas.Columns(4).HeaderText = "Nota"
            DataGridView1notas.Columns(4).Width = 600
            DataGridView1notas.Columns(5).HeaderText = "Usuario"
            DataGridView1notas.Columns(5).Width = 80

            DataGridView1notas.Columns(6).Visible = False
            DataGridView1notas.Columns(7).Visible = False

            DataGridView1notas.Columns(8).HeaderText = "G"
            DataGridView1notas.Columns(8).Width = 25
            DataGridView1notas.Columns(9).HeaderText = "Resolución"
            DataGridView1notas.Columns(9).Width = 300
            DataGridView1notas.Columns(10).HeaderText = "Imagen"
            DataGridView1notas.Columns(10).Width = 50
            DirectCast(DataGridView1notas.Columns("pantallazo"), DataGridViewImageColumn).ImageLayout = DataGridViewImageCellLayout.Stretch

            ' revisamos el checkbox cuando se carga el datagridview
            For Each row As DataGridViewRow In DataGridView1notas.Rows


                Dim descartada As String = Convert.ToString(row.Cells("descartada").Value)


                If descartada = "S" Then

                    Dim cbCell As DataGridViewCheckBoxCell = CType(row.Cells("YA"), DataGridViewCheckBoxCell)

                    cbCell.Value = True

                End If
            Next


            cn.Close()

        End If

        ' Column 10 is the screenshot. The note's id goes into visor before the image viewer opens
        ' modally.
        If e.ColumnIndex = 10 Then


            visor = Trim(Convert.ToString(DataGridView1notas.CurrentRow.Cells("id").Value))


            VerImagenInci.ShowDialog()


        End If


    End Sub


    Private Sub Button2_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checking one status box clears the other two. Unchecking does nothing, so setting Checked to
    ''' False here triggers their handlers without any further change. All three can end up clear,
    ''' and then no status filter applies.
    ''' </summary>
    Private Sub CheckBox6_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox6ND.CheckedChanged
        If CheckBox6ND.Checked = True Then
            CheckBox4ND.Checked = False
            CheckBox5ND.Checked = False
        End If
    End Sub

    Private Sub CheckBox4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox4ND.CheckedChanged
        If CheckBox4ND.Checked = True Then
            CheckBox6ND.Checked = False
            CheckBox5ND.Checked = False
        End If
    End Sub
    Private Sub CheckBox5_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox5ND.CheckedChanged
        If CheckBox5ND.Checked = True Then
            CheckBox4ND.Checked = False
            CheckBox6ND.Checked = False
        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1ND.CheckedChanged

        ' Hides the date pickers and their labels while the date filter is off. The search handler
        ' reads the same box to skip the date clause.
        If CheckBox1ND.Checked = True Then
            DateTimePicker1ND.Visible = False
            DateTimePicker2ND.Visible = False
            Label3.Visible = False
            Label1.Visible = False
        Else
            DateTimePicker1ND.Visible = True
            DateTimePicker2ND.Visible = True
            Label3.Visible = True
            Label1.Visible = True
        End If

    End Sub


    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles Button1.Click

        ' Shows the local host name and the first address the resolver lists for it.
        Dim hostName As String = Dns.GetHostName()
        Dim IpAd As String = Dns.GetHostByName(hostName).AddressList(0).ToString()

        MessageBox.Show("Host Name: " & hostName & "; " & "IP Address: " & IpAd)

    End Sub
    ''' <summary>
    ''' The screenshot column (pantallazo) that Mono's DataGridView leaves out, put back.
    ''' </summary>
    Private Sub DataGridView1notas_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles DataGridView1notas.DataBindingComplete
        ' Runs each time one of the handlers above binds a new DataTable to the grid.
        PonerColumnasBinarias(sender, e)
    End Sub
End Class
