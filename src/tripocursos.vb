' Adds a course type to TIPOCURSO, using a name typed by the user, and lists all course type names
' in DataGridView2nculp. The new id is the highest existing TCID plus one. It is read and inserted
' inside one transaction whose lock hints keep other writers from taking the same maximum before
' the commit. After the insert, and when the form loads, the same sorted query fills the grid and
' styles its only column.
Imports System.Data.SqlClient

Public Class tripocursos
    Private Sub PictureBox1prof_Click(sender As Object, e As EventArgs) Handles PictureBox1prof.Click
        'TABLA DATAGRID
        If Trim(TextBox1nculp.Text) = "" Then
            MsgBox("Pon un nombre", MsgBoxStyle.Critical)
        Else
            Using CS As New SqlClient.SqlConnection(CadenaConexionPrivavia)
            CS.Open()
            Dim odatamantabla As SqlCommand
            Dim odataadaptadortabla As SqlDataAdapter
            Dim datatabla As DataTable


            ' The insert runs only with an open connection; otherwise the user is told, and the
            ' grid is not refreshed.
            If CS.State = ConnectionState.Open Then
                'Obtener nuevo codigo
                Dim odataman As SqlCommand
                Dim odataadaptador As SqlDataAdapter
                Dim consulta As String
                Dim transinsert As SqlTransaction = CS.BeginTransaction()
                ' UPDLOCK with HOLDLOCK keeps the locks from this read until the transaction ends.
                ' Two simultaneous additions therefore cannot both read the same maximum and
                ' insert the same TCID.
                consulta = " SELECT MAX(TCID) TCID FROM TIPOCURSO WITH (UPDLOCK, HOLDLOCK)"
                odataman = New SqlCommand(consulta, CS, transinsert)
                odataadaptador = New SqlDataAdapter(odataman)
                Dim data As New DataTable
                odataadaptador.Fill(data)

                Dim numeroinsert As Integer
                ' MAX over an empty table returns one row holding NULL, so ids start at 1; with a
                ' largest TCID of 7 the new row gets 8.
                If IsDBNull(data.Rows(0).Item("TCID")) Then
                    numeroinsert = 0
                Else
                    numeroinsert = Convert.ToString(data.Rows(0).Item("TCID"))
                End If
                numeroinsert = numeroinsert + 1


                Dim odatanuevainsert As SqlCommand
                Dim odataadaptadornuevainsert As SqlDataAdapter
                Dim consultanuevainsert As String
                consultanuevainsert = " insert into TIPOCURSO (TCID,TCNOMBRE) values(@TCID,@TCNOMBRE)"
                odatanuevainsert = New SqlCommand(consultanuevainsert, CS, transinsert)
                ' The id is passed as the string form of the number, for example "8".
                odatanuevainsert.Parameters.AddWithValue("@TCID", CStr(numeroinsert))
                odatanuevainsert.Parameters.AddWithValue("@TCNOMBRE", Trim(TextBox1nculp.Text))
                odataadaptadornuevainsert = New SqlDataAdapter(odatanuevainsert)
                Dim datanuevainsert As New DataTable
                ' Fill here only executes the INSERT; it returns no rows, so datanuevainsert stays
                ' empty.
                odataadaptadornuevainsert.Fill(datanuevainsert)
                ' Committing releases the locks taken by the MAX read; the grid refresh below runs
                ' outside the transaction.
                transinsert.Commit()

            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Return
            End If


            Dim consultatabla As String
            consultatabla = " SELECT TCNOMBRE FROM TIPOCURSO order by TCNOMBRE"
            odatamantabla = New SqlCommand(consultatabla, CS)
            odataadaptadortabla = New SqlDataAdapter(odatamantabla)
            datatabla = New DataTable
            odataadaptadortabla.Fill(datatabla)
            ' Binding a fresh DataTable replaces the previous list, so the new name appears in its
            ' sorted place.
            DataGridView2nculp.DataSource = datatabla
            DataGridView2nculp.Columns(0).HeaderText = "Nombre"
            DataGridView2nculp.Columns(0).Width = 200
            DataGridView2nculp.Columns(0).HeaderCell.Style.BackColor = Color.Orange
            End Using
        End If
    End Sub
    ''' <summary>
    ''' Fills the grid when the form opens, using the same query and column styling as the refresh
    ''' after an insert.
    ''' </summary>
    Private Sub tripocursos_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Using CS As New SqlClient.SqlConnection(CadenaConexionPrivavia)
        CS.Open()
        Dim odataman As SqlCommand
        Dim odataadaptador As SqlDataAdapter
        Dim consulta As String
        consulta = " SELECT TCNOMBRE FROM TIPOCURSO order by TCNOMBRE"
        odataman = New SqlCommand(consulta, CS)
        odataadaptador = New SqlDataAdapter(odataman)
        Dim data As New DataTable
        odataadaptador.Fill(data)
        DataGridView2nculp.DataSource = data
        DataGridView2nculp.Columns(0).HeaderText = "Nombre"
        DataGridView2nculp.Columns(0).Width = 200
        DataGridView2nculp.Columns(0).HeaderCell.Style.BackColor = Color.Orange
        End Using

    End Sub
End Class
