' Shows the promotion names in a grid and adds new promotions to the same table. On load, the form
' reads every PRONOMBRE sorted by name into the grid. On a click, it checks the typed name and
' inserts it with an id of one above the current highest. It then reloads the grid the same way.
Imports System.Data.SqlClient

Public Class promociones
    Private Sub promociones_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Each handler opens and disposes its own connection, built from the shared connection
        ' string.
        Using conexion As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)

        Dim DTNOMBRE As DataTable

        conexion.Open()

        Dim ComandoplonMant As New SqlCommand(" SELECT PRONOMBRE FROM PROMOCIONES order by PRONOMBRE", conexion)

        Dim Dataplonsel As New SqlDataAdapter(ComandoplonMant)
        DTNOMBRE = New DataTable

        Dataplonsel.Fill(DTNOMBRE)

        DataGridView2nculp.DataSource = DTNOMBRE


        ' The query returns one column, so index 0 is the name column.
        DataGridView2nculp.Columns(0).HeaderText = "Nombre"
        DataGridView2nculp.Columns(0).Width = 200
        DataGridView2nculp.Columns(0).HeaderCell.Style.BackColor = Color.Orange

        End Using

    End Sub

    Private Sub PictureBox1prof_Click(sender As Object, e As EventArgs) Handles PictureBox1prof.Click

        ' Trimming means a name of only spaces is rejected the same as an empty one.
        If Trim(TextBox1nculp.Text) = "" Then

            MsgBox("Pon un nombre", MsgBoxStyle.Critical)

            Exit Sub

        End If

        Using conexion As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)

        Dim dtproid As DataTable
        Dim numeroinsert As Integer

        Dim DTplon As DataTable

        conexion.Open()

        If conexion.State = ConnectionState.Open Then

            '   INSERTAMOS Los DATOS

            Dim TransPROID As SqlTransaction = conexion.BeginTransaction()
            ' With UPDLOCK and HOLDLOCK, the read of MAX keeps its locks until Commit. A second
            ' click elsewhere then waits instead of computing the same id.
            Dim ComandoPROID As New SqlCommand(" SELECT MAX(PROID) PROID FROM PROMOCIONES WITH (UPDLOCK, HOLDLOCK)", conexion, TransPROID)

            Dim DataPROID As New SqlDataAdapter(ComandoPROID)
            dtproid = New DataTable

            DataPROID.Fill(dtproid)

            ' On an empty table MAX returns NULL, so the first id becomes 1. If the highest PROID
            ' is 7, the new one is 8.
            If IsDBNull(dtproid.Rows(0)("PROID")) Then
                numeroinsert = 0
            Else
                numeroinsert = CInt(Convert.ToString(dtproid.Rows(0)("PROID")))
            End If

            numeroinsert = numeroinsert + 1

            Dim ComandoplonimXT As New SqlCommand(" insert into PROMOCIONES (PROID,PRONOMBRE) values(@PROID,@PRONOMBRE)", conexion, TransPROID)
            ComandoplonimXT.Parameters.AddWithValue("@PROID", CStr(numeroinsert))
            ComandoplonimXT.Parameters.AddWithValue("@PRONOMBRE", Trim(TextBox1nculp.Text))

            Dim DataplonimXT As New SqlDataAdapter(ComandoplonimXT)
            DTplon = New DataTable

            ' Fill is used only to run the insert. DTplon stays empty and is replaced below.
            DataplonimXT.Fill(DTplon)
            ' Commit makes the new row visible and releases the locks taken by the MAX query.
            TransPROID.Commit()
        Else

            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)

            Exit Sub

        End If

        ' The refresh reuses the connection opened above, so it must run before End Using.
        Dim ComandoplonUPD As New SqlCommand(" SELECT PRONOMBRE FROM PROMOCIONES order by PRONOMBRE", conexion)

        Dim Dataplon As New SqlDataAdapter(ComandoplonUPD)
        DTplon = New DataTable

        Dataplon.Fill(DTplon)

        DataGridView2nculp.DataSource = DTplon

        ' Same column setup as at load, so the grid looks unchanged after the reload.
        DataGridView2nculp.Columns(0).HeaderText = "Nombre"
        DataGridView2nculp.Columns(0).Width = 200
        DataGridView2nculp.Columns(0).HeaderCell.Style.BackColor = Color.Orange

        End Using

    End Sub

End Class
