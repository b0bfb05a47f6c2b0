' Windows Forms window that lists the rows of the PRENDAS table (number, name, price) and lets the
' user add a new one. On load, and again after each insert, the grid is refilled by the same
' name-ordered query, and its three columns are relabelled and resized. Each handler opens and
' closes its own connection from CadenaConexionPrivavia. Pressing Enter moves focus from the name
' box to the price box and then to Button2, so a garment can be added without the mouse.
Imports System.Data.SqlClient

Public Class PRENDAS


    Private Sub PRENDAS_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Cursor = Cursors.WaitCursor

        Try
            Dim CN As New SqlConnection(CadenaConexionPrivavia)
            CN.Open()
            If CN.State = ConnectionState.Open Then
                Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            End If

            Dim CMD As New SqlCommand("SELECT IDPRENDA, PRENDA,PRECIO FROM PRENDAS ORDER BY PRENDA", CN)
            Dim DT As New DataTable
            Dim DP As New SqlDataAdapter(CMD)
            DP.Fill(DT)
            DataGridView1.DataSource = DT

            DataGridView1.SelectionMode = DataGridViewSelectionMode.FullRowSelect

            ' Column indexes follow the SELECT order: 0 is IDPRENDA, 1 is PRENDA, 2 is PRECIO, so
            ' changing the query changes which column gets which label.
            DataGridView1.Columns(0).HeaderText = "Nº"
            DataGridView1.Columns(0).Width = 40

            DataGridView1.Columns(1).HeaderText = "Prenda"
            DataGridView1.Columns(1).Width = 200

            DataGridView1.Columns(2).HeaderText = "Precio"
            DataGridView1.Columns(2).Width = 50

            CN.Close()

        Catch ex As Exception
            Throw ex
        End Try

        Cursor = Cursors.Default

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' The name is upper-cased before validation, so stored names are always in capitals.
        TextBox1.Text = TextBox1.Text.ToUpper

        ' Passing False, False leaves out prompt and literal characters, so a mask with nothing
        ' typed gives an empty string.
        If MaskedTextBox1.MaskedTextProvider.ToString(False, False) = "" Then
            MsgBox("Añade el precio de la prenda", vbCritical)
            Exit Sub
        End If

        If TextBox1.Text = "" Then
            MsgBox("Añade el nombre de una prenda", vbCritical)
            Exit Sub
        End If

        Dim CN As New SqlConnection(CadenaConexionPrivavia)
        CN.Open()

        ' The new number is the highest existing one plus one; on an empty table MAX returns NULL,
        ' ID stays 0 and the first garment gets 1. With a maximum of 7 the new row gets 8.
        Dim CMD0 As New SqlCommand(" SELECT MAX(IDprenda) IDprenda FROM PRENDAS", CN)
        Dim DP0 As New SqlDataAdapter(CMD0)
        Dim DT0 As New DataTable
        DP0.Fill(DT0)
        Dim ID As Integer = 0
        If Not IsDBNull(DT0.Rows(0).Item("IDprenda")) Then
            ID = Convert.ToString(DT0.Rows(0).Item("IDprenda"))
        End If
        ID = ID + 1

        Dim CMD As New SqlCommand("INSERT INTO PRENDAS (IDprenda, PRENDA, PRECIO) 
                                            VALUES(@ID, @PRENDA, @PRECIO)", CN)
        CMD.Parameters.AddWithValue("@ID", ID)
        CMD.Parameters.AddWithValue("@PRENDA", TextBox1.Text)
        CMD.Parameters.AddWithValue("@PRECIO", MaskedTextBox1.Text)
        Dim DP As New SqlDataAdapter(CMD)
        Dim DT As New DataTable
        ' Fill is what runs the INSERT here; it returns no rows, so DT stays empty.
        DP.Fill(DT)

        ' Re-querying makes the new row appear in its place in name order.
        Dim CMD2 As New SqlCommand("SELECT IDPRENDA, PRENDA,PRECIO FROM PRENDAS ORDER BY PRENDA", CN)
        Dim DP2 As New SqlDataAdapter(CMD2)
        Dim DT2 As New DataTable
        DP2.Fill(DT2)
        DataGridView1.DataSource = DT2

        DataGridView1.SelectionMode = DataGridViewSelectionMode.FullRowSelect

        DataGridView1.Columns(0).HeaderText = "Nº"
        DataGridView1.Columns(0).Width = 40

        DataGridView1.Columns(1).HeaderText = "Prenda"
        DataGridView1.Columns(1).Width = 200

        DataGridView1.Columns(2).HeaderText = "Precio"
        DataGridView1.Columns(2).Width = 50

        CN.Close()
        TextBox1.Text = ""
        MaskedTextBox1.Text = ""
    End Sub

    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1.KeyPress
        If e.KeyChar = Chr(13) Then 'Control de Enter como un Tab
            TextBox1.Text = TextBox1.Text.ToUpper
            ' Handled stops the Enter character from reaching the text box.
            e.Handled = True
            Me.ActiveControl = MaskedTextBox1

        End If
    End Sub

    Private Sub MaskedTextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MaskedTextBox1.KeyPress
        If e.KeyChar = Chr(13) Then 'Control de Enter como un Tab
            e.Handled = True
            Me.ActiveControl = Button2

        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
