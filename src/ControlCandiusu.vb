' Builds, searches and removes login entries in the candiusu table for workers in the trabajador
' table. Button1 bulk-creates missing entries with one INSERT…SELECT. PictureBox1 lists entries
' whose user name contains the text in TextBox4. PictureBox2 deletes the selected grid rows and
' then repeats that same search to refresh the grid. The search and delete queries name the
' database as "no3" plus AsignacionVariables.ModoSG, so both target the database chosen by that
' mode.
Imports System.Data.SqlClient

Public Class ControlCandiusu

    ''' <summary>
    ''' Form-level connection used only by PictureBox2; the other two handlers declare a local
    ''' connection of the same name that hides this one.
    ''' </summary>
    Dim ConexionSYDANIA As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
    Dim ConexionPrivavia As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)

    Dim cadenacandi
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Cursor = Cursors.WaitCursor

        Dim ConexionSYDANIA As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)

        ConexionSYDANIA.Open()

        ' Each worker gets an entry only if it has a birth date and NIF and has no candiusu row
        ' for the same company and code yet, so running it again adds only new workers. For
        ' example, company 3, trnif "12345678A" and birth date 5 March 1990 give user "O12345678A"
        ' and password "O05031990". Company 1 gets no letter prefix, and a company not listed in
        ' the CASE gets NULL for both values.
        Dim cmd6c As New SqlCommand("INSERT INTO candiusu (causempresa, causcodigo, caususuario, causpw, causfecha)
SELECT
    t.trempresa,
    t.trcodigo,
    CASE t.trempresa
        WHEN 3  THEN 'O' + LEFT(LTRIM(t.trnif), 9)
        WHEN 6  THEN 'R' + LEFT(LTRIM(t.trnif), 9)
        WHEN 1  THEN       LEFT(LTRIM(t.trnif), 9)
        WHEN 5  THEN 'A' + LEFT(LTRIM(t.trnif), 9)
        WHEN 9  THEN 'H' + LEFT(LTRIM(t.trnif), 9)
        WHEN 4  THEN 'E' + LEFT(LTRIM(t.trnif), 9)
        WHEN 10 THEN 'B' + LEFT(LTRIM(t.trnif), 9)
    END AS caususuario,
    CASE t.trempresa
        WHEN 3  THEN 'O' + RIGHT('00'   + LTRIM(DAY(t.trfechanac)), 2)
                      + RIGHT('00'   + LTRIM(MONTH(t.trfechanac)), 2)
                      + RIGHT('0000' + LTRIM(YEAR(t.trfechanac)), 4)
        WHEN 6  THEN 'R' + RIGHT('00'   + LTRIM(DAY(t.trfechanac)), 2)
                      + RIGHT('00'   + LTRIM(MONTH(t.trfechanac)), 2)
                      + RIGHT('0000' + LTRIM(YEAR(t.trfechanac)), 4)
        WHEN 1  THEN       RIGHT('00'   + LTRIM(DAY(t.trfechanac)), 2)
                      + RIGHT('00'   + LTRIM(MONTH(t.trfechanac)), 2)
                      + RIGHT('0000' + LTRIM(YEAR(t.trfechanac)), 4)
        WHEN 5  THEN 'A' + RIGHT('00'   + LTRIM(DAY(t.trfechanac)), 2)
                      + RIGHT('00'   + LTRIM(MONTH(t.trfechanac)), 2)
                      + RIGHT('0000' + LTRIM(YEAR(t.trfechanac)), 4)
        WHEN 9  THEN 'H' + RIGHT('00'   + LTRIM(DAY(t.trfechanac)), 2)
                      + RIGHT('00'   + LTRIM(MONTH(t.trfechanac)), 2)
                      + RIGHT('0000' + LTRIM(YEAR(t.trfechanac)), 4)
        WHEN 4  THEN 'E' + RIGHT('00'   + LTRIM(DAY(t.trfechanac)), 2)
                      + RIGHT('00'   + LTRIM(MONTH(t.trfechanac)), 2)
                      + RIGHT('0000' + LTRIM(YEAR(t.trfechanac)), 4)
        WHEN 10 THEN 'B' + RIGHT('00'   + LTRIM(DAY(t.trfechanac)), 2)
                      + RIGHT('00'   + LTRIM(MONTH(t.trfechanac)), 2)
                      + RIGHT('0000' + LTRIM(YEAR(t.trfechanac)), 4)
    END AS causpw,
    GETDATE() AS causfecha
FROM trabajador t
WHERE t.trfechanac IS NOT NULL
  AND t.trnif IS NOT NULL
  AND NOT EXISTS (
        SELECT 1
        FROM candiusu cu
        WHERE cu.causempresa = t.trempresa
          AND cu.causcodigo  = t.trcodigo
  );", ConexionSYDANIA)
        ' Fill is used here only to run the INSERT. It returns no rows, so dt6c stays empty.
        Dim sd6c As New SqlDataAdapter(cmd6c)
        Dim dt6c As New DataTable
        Try
            sd6c.Fill(dt6c)
            ' This message appears whenever the statement succeeds, even when it inserted no rows.
            MsgBox("Usuarios creados con exito", MsgBoxStyle.Information)
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            MsgBox("Error al crear los usuarios", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
        End Try
        ConexionSYDANIA.Close()

    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        If TextBox4.Text = "" Then
            MsgBox("Falta poner el DNI/NIE del trabajador", MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        Dim ConexionSYDANIA As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)

        ConexionSYDANIA.Open()

        ' The LIKE wraps the parameter in '%', so any user name containing the typed text matches.
        ' Any % or _ typed by the user still acts as a wildcard.
        Dim cmd2c As New SqlCommand("select [causempresa],[caususuario], trnombrecompleto,[causcodigo]
									FROM [no3" & AsignacionVariables.ModoSG & "].[dbo].[candiusu] inner join trabajador on causempresa = trempresa and trcodigo = causcodigo
									where [caususuario] like '%' + @usuario + '%'", ConexionSYDANIA)
        cmd2c.Parameters.AddWithValue("@usuario", TextBox4.Text)
        Dim sd2c As New SqlDataAdapter(cmd2c)
        Dim dt2c As New DataTable
        Try
            sd2c.Fill(dt2c)
        Catch ex As Exception
            MsgBox("Error al buscar el trabajador", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        Finally
            ConexionSYDANIA.Close()
        End Try

        DataGridCandi.DataSource = dt2c
        ' Column indexes follow the SELECT order. Column 3, causcodigo, is hidden but kept in the
        ' grid because PictureBox2 reads it to build each delete.
        DataGridCandi.Columns(0).HeaderText = "Emp"
        DataGridCandi.Columns(0).Width = 35
        DataGridCandi.Columns(1).HeaderText = "Usuario"
        DataGridCandi.Columns(1).Width = 100
        DataGridCandi.Columns(2).HeaderText = "Trabajador"
        DataGridCandi.Columns(2).Width = 250
        DataGridCandi.Columns(3).Visible = False

        For i = 0 To 3
            DataGridCandi.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        Me.Cursor = Cursors.WaitCursor

        ' Walks every grid row and deletes each selected one by company and code. The grid is not
        ' rebound until the loop ends, so row indexes stay stable while deleting.
        For f = 0 To DataGridCandi.Rows.Count - 1
            If DataGridCandi.Rows(f).Selected Then
                Dim causempresa As String = Trim(DataGridCandi.Rows(f).Cells("causempresa").Value)
                Dim causcodigo As String = Trim(DataGridCandi.Rows(f).Cells("causcodigo").Value)

                ' This runs on the form-level connection, which no code here opens.
                ' SqlDataAdapter.Fill opens a closed connection and closes it again after each
                ' command.
                Dim cmd6 As New SqlCommand("delete FROM [no3" & AsignacionVariables.ModoSG & "].[dbo].[candiusu] 
									where [causcodigo] = @causcodigo and causempresa  = @causempresa ", ConexionSYDANIA)
                cmd6.Parameters.AddWithValue("@causcodigo", causcodigo)
                cmd6.Parameters.AddWithValue("@causempresa", causempresa)
                Dim sd6 As New SqlDataAdapter(cmd6)
                Dim dt6 As New DataTable
                Try
                    sd6.Fill(dt6)
                Catch ex As Exception
                    MsgBox("Error al eliminar el trabajador", MsgBoxStyle.Critical)
                    Me.Cursor = Cursors.Default
                    ConexionSYDANIA.Close()
                    ' Each delete is committed on its own, so rows removed before a failure stay
                    ' removed.
                    Exit Sub
                End Try
            End If
        Next

        ' Repeats the PictureBox1 query with the same TextBox4 filter so the grid drops the
        ' deleted rows.
        Dim cmd3c As New SqlCommand("select [causempresa],[caususuario], trnombrecompleto,[causcodigo]
									FROM [no3" & AsignacionVariables.ModoSG & "].[dbo].[candiusu] inner join trabajador on causempresa = trempresa and trcodigo = causcodigo
									where [caususuario] like '%' + @usuario + '%'", ConexionSYDANIA)
        cmd3c.Parameters.AddWithValue("@usuario", TextBox4.Text)
        Dim sd3c As New SqlDataAdapter(cmd3c)
        Dim dt3c As New DataTable
        Try
            sd3c.Fill(dt3c)
        Catch ex As Exception
            MsgBox("Error al buscar el trabajador", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' Same column layout as in PictureBox1. Both copies must change together if the SELECT
        ' column order changes.
        DataGridCandi.DataSource = dt3c
        DataGridCandi.Columns(0).HeaderText = "Emp"
        DataGridCandi.Columns(0).Width = 35
        DataGridCandi.Columns(1).HeaderText = "Usuario"
        DataGridCandi.Columns(1).Width = 100
        DataGridCandi.Columns(2).HeaderText = "Trabajador"
        DataGridCandi.Columns(2).Width = 250
        DataGridCandi.Columns(3).Visible = False

        For i = 0 To 3
            DataGridCandi.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next

        ' This closes the form-level connection that every delete and the refresh query above ran
        ' on.
        ConexionSYDANIA.Close()

        Me.Cursor = Cursors.Default
    End Sub

End Class
