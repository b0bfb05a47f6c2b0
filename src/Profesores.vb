' Manages the teachers table through this form: loading fills the grid with every row of
' profesores, and the add button checks five text boxes, inserts a row with the next numeric id
' inside a transaction, then reloads the grid. Each handler opens its own connection from the
' shared connection string and releases it when its Using block ends. The grid headers and widths
' are set by column position, so they depend on the SELECT listing name, surnames, email, phone
' and company in that order.
Imports System.Data.SqlClient
Public Class Profesores
    'BOTON AÑADIR PROFESOR A LA BASE DE DATOS PROFESORES
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1prof.Click
        ' The fields are checked in this order and only the first empty one is reported; input
        ' made only of spaces counts as empty because of Trim.
        If Trim(TextBox1nculp.Text) = "" Then
            MsgBox("Pon un nombre", vbCritical)
        ElseIf Trim(TextBox5nculp.Text) = "" Then
            MsgBox("Pon los apellidos", vbCritical)
        ElseIf Trim(TextBox3nculp.Text) = "" Then
            MsgBox("Pon el telefono", vbCritical)
        ElseIf Trim(TextBox4nculp.Text) = "" Then
            MsgBox("Pon de que empresa es", vbCritical)
        ElseIf Trim(TextBox2nculp.Text) = "" Then
            MsgBox("Pon el email", vbCritical)
        Else
            Using cnConsee As New SqlClient.SqlConnection(BelteLio.AsignacionVariables.CadenaConexionPrivavia)
            cnConsee.Open()
            If cnConsee.State = ConnectionState.Open Then
                Dim trProf As SqlClient.SqlTransaction = cnConsee.BeginTransaction()
                ' UPDLOCK with HOLDLOCK keeps the range read by MAX locked until the transaction
                ' ends, so two adds made through this code at the same time wait on each other
                ' instead of both taking the same next id.
                Dim cdProf As New SqlClient.SqlCommand(" SELECT MAX(PROFID) PROFID FROM profesores WITH (UPDLOCK, HOLDLOCK)", cnConsee, trProf)
                Dim daProfe As New SqlClient.SqlDataAdapter(cdProf)
                Dim ProfTab As New DataTable
                daProfe.Fill(ProfTab)
                Dim Idprof As Integer
                ' MAX over an empty table still returns one row, holding NULL, so the count starts
                ' from 0. For example, an empty table gives id 1, and a maximum of 7 gives 8.
                If IsDBNull(ProfTab.Rows(0).Item("PROFID")) Then
                    Idprof = 0
                Else
                    ' The value passes through a string and is turned back into an Integer by the
                    ' assignment.
                    Idprof = Convert.ToString(ProfTab.Rows(0).Item("PROFID"))
                End If
                Idprof = Idprof + 1
                Dim cdAñaProfe As New SqlClient.SqlCommand(" insert into profesores (PROFID,PROFNOMBRE,[PROAPELLIDOS],[PROEMAIL],[PROTELEFONO],[PROEMPRESA]) 
            values(@PROFID,@PROFNOMBRE,@PROAPELLIDOS,@PROEMAIL
            ,@PROTELEFONO,@PROEMPRESA)", cnConsee)
                ' The insert must be enlisted in the open transaction, because SqlClient will not
                ' run a command on a connection that has a pending transaction unless the command
                ' is part of it.
                cdAñaProfe.Transaction = trProf
                cdAñaProfe.Parameters.AddWithValue("@PROFID", CStr(Idprof))
                cdAñaProfe.Parameters.AddWithValue("@PROFNOMBRE", Trim(TextBox1nculp.Text))
                cdAñaProfe.Parameters.AddWithValue("@PROAPELLIDOS", Trim(TextBox5nculp.Text))
                cdAñaProfe.Parameters.AddWithValue("@PROEMAIL", Trim(TextBox2nculp.Text))
                cdAñaProfe.Parameters.AddWithValue("@PROTELEFONO", Trim(TextBox3nculp.Text))
                cdAñaProfe.Parameters.AddWithValue("@PROEMPRESA", Trim(TextBox4nculp.Text))
                Dim daAñaProfe As New SqlClient.SqlDataAdapter(cdAñaProfe)
                Dim AñaProfTab As New DataTable
                ' Fill is used here only to execute the insert, and the result table stays empty.
                daAñaProfe.Fill(AñaProfTab)
                ' Committing also releases the lock taken by the MAX query.
                trProf.Commit()
            Else
                MsgBox("No se ha podido conectar al servidor", vbCritical)
                Exit Sub
            End If

            ' Rereads all rows after the insert so that the new teacher appears in name order.
            Dim cmd As New SqlClient.SqlCommand(" SELECT [PROFNOMBRE],[PROAPELLIDOS],[PROEMAIL],[PROTELEFONO],[PROEMPRESA] FROM profesores order by PROFNOMBRE", cnConsee)

            Dim da As New SqlClient.SqlDataAdapter(cmd)

            Dim dt As New DataTable

            da.Fill(dt)

            DataGridView2nculp.DataSource = dt

            DataGridView2nculp.Columns(0).HeaderText = "Nombre"
            DataGridView2nculp.Columns(0).Width = 85
            DataGridView2nculp.Columns(1).HeaderText = "Apellidos"
            DataGridView2nculp.Columns(1).Width = 150
            DataGridView2nculp.Columns(2).HeaderText = "Email"
            DataGridView2nculp.Columns(2).Width = 200
            DataGridView2nculp.Columns(3).HeaderText = "Telef"
            DataGridView2nculp.Columns(3).Width = 80
            DataGridView2nculp.Columns(4).HeaderText = "Empresa"
            DataGridView2nculp.Columns(4).Width = 120

            ' Only the header cells of the five columns are coloured.
            For l As Integer = 0 To 4
                DataGridView2nculp.Columns(l).HeaderCell.Style.BackColor = Color.Orange
            Next
            DataGridView2nculp.Columns(0).HeaderCell.Style.BackColor = Color.Orange


            cnConsee.Close()
            End Using
        End If
    End Sub
    'BOTON AÑADIR PROFESOR A LA BASE DE DATOS PROFESORES

    'CARGAR DATOS PROFESORES 
    Private Sub Profesores_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        ' Uses the same query and grid layout as the refresh after an add, so a change to either
        ' one must be copied to the other.
        Using cnConsee As New SqlClient.SqlConnection(BelteLio.AsignacionVariables.CadenaConexionPrivavia)
        cnConsee.Open()


        Dim cmd As New SqlClient.SqlCommand(" SELECT [PROFNOMBRE],[PROAPELLIDOS],[PROEMAIL],[PROTELEFONO],[PROEMPRESA] FROM profesores order by PROFNOMBRE", cnConsee)

        Dim da As New SqlClient.SqlDataAdapter(cmd)

        Dim dt As New DataTable

        da.Fill(dt)

        DataGridView2nculp.DataSource = dt

        DataGridView2nculp.Columns(0).HeaderText = "Nombre"
        DataGridView2nculp.Columns(0).Width = 85
        DataGridView2nculp.Columns(1).HeaderText = "Apellidos"
        DataGridView2nculp.Columns(1).Width = 150
        DataGridView2nculp.Columns(2).HeaderText = "Email"
        DataGridView2nculp.Columns(2).Width = 200
        DataGridView2nculp.Columns(3).HeaderText = "Telef"
        DataGridView2nculp.Columns(3).Width = 80
        DataGridView2nculp.Columns(4).HeaderText = "Empresa"
        DataGridView2nculp.Columns(4).Width = 120

        For l As Integer = 0 To 4
            DataGridView2nculp.Columns(l).HeaderCell.Style.BackColor = Color.Orange
        Next
        End Using
    End Sub
    'CARGAR DATOS PROFESORES 
End Class
