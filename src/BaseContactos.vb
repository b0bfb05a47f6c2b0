' Lets the user record a contact in BASECONTACTOS and shows every stored contact in a grid sorted
' by client. On load the form lists the table once. The save button checks three required fields,
' inserts the row, reloads the full list from the database and then empties the inputs. The Enter
' key moves focus through the text boxes in a fixed chain that ends on the save button. All
' queries share one connection field, and the listing and column setup appear twice, in the save
' handler and in Load, so both copies must change together.
Imports System.Data.SqlClient

Public Class BaseContactos
    ''' <summary>
    ''' This single connection is shared by every command on the form and is never opened by hand,
    ''' because SqlDataAdapter.Fill opens a closed connection and closes it again when it finishes.
    ''' </summary>
    Dim ConexionPrivavia As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)

    ''' <summary>
    ''' The required fields are checked in order: client, then contact person, then email. Only the
    ''' first empty one is reported on each click. A field holding only spaces is not equal to "",
    ''' so it passes the check.
    ''' </summary>
    Private Sub Button1VPETTSCbc_Click(sender As Object, e As EventArgs) Handles Button1VPETTSCbc.Click
        'los textblox que son obligatorios

        If TextBox1bc.Text = "" Then
            MsgBox("Falta el nombre del cliente", MsgBoxStyle.Information)
        Else
            If TextBox2bc.Text = "" Then
                MsgBox("Falta el nombre de la persona de contacto", MsgBoxStyle.Information)
            Else
                If TextBox3bc.Text = "" Then
                    MsgBox("Falta el correo electronico", MsgBoxStyle.Information)
                Else
                    ' añade el contacto para la posterior seleccion desde outlook para enviar correos
                    Dim sqlInsert As New SqlCommand(" insert into BASECONTACTOS ([BCCLIENTE]
      ,[BCCATEGORIA] ,[BCDIRECCION] ,[BCCONTACTO] ,[BCTELEFONO] ,[BCCARGO] ,[BCEMAIL] ,[BCFECHA]
      ,[BCOBSERVACIONES],BCTELEFONOCONTACTO)
        values (@cliente, @categoria, @direccion,
        @contacto, @telefono, @cargo, @email,
        @fecha, @observaciones, @telefonocontacto) ", ConexionPrivavia)
                    ' The text boxes are not numbered in column order: TextBox2bc feeds @contacto,
                    ' TextBox3bc feeds @email and TextBox4bc feeds @categoria. Optional fields
                    ' left blank are stored as empty strings rather than NULL.
                    sqlInsert.Parameters.AddWithValue("@cliente", TextBox1bc.Text)
                    sqlInsert.Parameters.AddWithValue("@categoria", TextBox4bc.Text)
                    sqlInsert.Parameters.AddWithValue("@direccion", TextBox6bc.Text)
                    sqlInsert.Parameters.AddWithValue("@contacto", TextBox2bc.Text)
                    sqlInsert.Parameters.AddWithValue("@telefono", TextBox7bc.Text)
                    sqlInsert.Parameters.AddWithValue("@cargo", TextBox8bc.Text)
                    sqlInsert.Parameters.AddWithValue("@email", TextBox3bc.Text)
                    ' The time goes as a date value, so BCFECHA does not depend on the machine's
                    ' regional settings.
                    sqlInsert.Parameters.AddWithValue("@fecha", Date.Now)
                    sqlInsert.Parameters.AddWithValue("@observaciones", TextBox5bc.Text)
                    sqlInsert.Parameters.AddWithValue("@telefonocontacto", TextBox9bc.Text)

                    ' The insert returns no rows, so dtt stays empty. Fill is used here only to
                    ' run the command, and it opens and closes the shared connection around it.
                    Dim daInsert As New SqlDataAdapter(sqlInsert)
                    Dim dtt As New DataTable
                    Try
                        daInsert.Fill(dtt)
                    Catch ex As Exception
                        ' Leaving here skips the reload and the clearing, so everything the user
                        ' typed stays in the boxes for a retry.
                        MsgBox("Error al guadar el contacto", vbCritical)
                        Exit Sub
                    End Try
                    ' lista los contactos
                    Dim sqlContactos As New SqlCommand("SELECT  [BCCLIENTE],[BCDIRECCION],[BCCATEGORIA],[BCTELEFONO],
        [BCEMAIL],[BCCONTACTO],[BCCARGO],[BCTELEFONOCONTACTO],[BCOBSERVACIONES]
        FROM [PRIVAVIA].[dbo].[BASECONTACTOS]
		order by [BCCLIENTE] ", ConexionPrivavia)
                    Dim daContactos As New SqlDataAdapter(sqlContactos)
                    Dim dtContactos As New DataTable
                    Try
                        daContactos.Fill(dtContactos)
                    Catch ex As Exception
                        ' At this point the insert has already succeeded, but the boxes are not
                        ' cleared. Clicking the button again would insert the same contact a
                        ' second time.
                        MsgBox("Error al listar los contactos", vbCritical)
                        Exit Sub
                    End Try

                    ' Clearing the columns first makes the grid rebuild them from dtContactos. Indexes 0
                    ' to 8 below then follow the column order of the SELECT, so changing that
                    ' order or adding a column means updating the headers, the widths and this
                    ' loop.
                    DataGridView1bc.Columns.Clear()
                    DataGridView1bc.DataSource = dtContactos

                    DataGridView1bc.Columns(0).HeaderText = "Cliente"
                    DataGridView1bc.Columns(0).Width = 150
                    DataGridView1bc.Columns(1).HeaderText = "Dirección"
                    DataGridView1bc.Columns(1).Width = 150
                    DataGridView1bc.Columns(2).HeaderText = "Categoría"
                    DataGridView1bc.Columns(2).Width = 100
                    DataGridView1bc.Columns(3).HeaderText = "Telefono"
                    DataGridView1bc.Columns(3).Width = 80
                    DataGridView1bc.Columns(4).HeaderText = "Correo"
                    DataGridView1bc.Columns(4).Width = 150
                    DataGridView1bc.Columns(5).HeaderText = "Contacto"
                    DataGridView1bc.Columns(5).Width = 150
                    DataGridView1bc.Columns(6).HeaderText = "Cargo"
                    DataGridView1bc.Columns(6).Width = 100
                    DataGridView1bc.Columns(7).HeaderText = "Telef. Contacto"
                    DataGridView1bc.Columns(7).Width = 80
                    DataGridView1bc.Columns(8).HeaderText = "Observaciones"
                    DataGridView1bc.Columns(8).Width = 400

                    ' The nine columns of the SELECT match indexes 0 to 8. A result with fewer
                    ' columns would make this loop and the header lines above throw.
                    For index = 0 To 8
                        DataGridView1bc.Columns.Item(index).HeaderCell.Style.BackColor = Color.Orange
                    Next
                    'limpia los textblox

                    TextBox1bc.Text = ""
                    TextBox2bc.Text = ""
                    TextBox3bc.Text = ""
                    TextBox4bc.Text = ""
                    TextBox5bc.Text = ""
                    TextBox6bc.Text = ""
                    TextBox7bc.Text = ""
                    TextBox8bc.Text = ""
                    TextBox9bc.Text = ""
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Each KeyPress handler passes focus on when Enter is pressed, and setting Handled keeps the
    ''' Enter character from reaching the text box. The full chain runs 1, 6, 4, 7, 2, 8, 3, 9, 5
    ''' and then the save button. Changing one handler's target changes the path for every field
    ''' after it.
    ''' </summary>
    Private Sub TextBox1bc_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1bc.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
            ActiveControl = TextBox6bc
        End If
    End Sub
    Private Sub TextBox6bc_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox6bc.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
            ActiveControl = TextBox4bc
        End If
    End Sub
    Private Sub TextBox4bc_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox4bc.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
            ActiveControl = TextBox7bc
        End If
    End Sub
    Private Sub TextBox7bc_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox7bc.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
            ActiveControl = TextBox2bc
        End If
    End Sub
    Private Sub TextBox2bc_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox2bc.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
            ActiveControl = TextBox8bc
        End If
    End Sub
    Private Sub TextBox8bc_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox8bc.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
            ActiveControl = TextBox3bc
        End If
    End Sub
    Private Sub TextBox3bc_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox3bc.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
            ActiveControl = TextBox9bc
        End If
    End Sub
    Private Sub TextBox9bc_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox9bc.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
            ActiveControl = TextBox5bc
        End If
    End Sub
    Private Sub TextBox5bc_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox5bc.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
            ' The chain ends on the save button without saving. Pressing Enter here only moves
            ' focus, and the insert still happens through the button's Click handler.
            ActiveControl = Button1VPETTSCbc
        End If
    End Sub
    ''' <summary>
    ''' Fills the grid once when the form opens. If the query fails, the grid keeps whatever columns
    ''' it had and the header setup below is skipped.
    ''' </summary>
    Private Sub BaseContactos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' lista los contactos
        Dim sqlContactos As New SqlCommand("SELECT  [BCCLIENTE],[BCDIRECCION],[BCCATEGORIA],[BCTELEFONO],
        [BCEMAIL],[BCCONTACTO],[BCCARGO],[BCTELEFONOCONTACTO],[BCOBSERVACIONES]
        FROM [PRIVAVIA].[dbo].[BASECONTACTOS]
		order by [BCCLIENTE] ", ConexionPrivavia)
        Dim daContactos As New SqlDataAdapter(sqlContactos)
        Dim dtContactos As New DataTable
        Try
            daContactos.Fill(dtContactos)
        Catch ex As Exception
            MsgBox("Error al listar los contactos", vbCritical)
            Exit Sub
        End Try

        ' This and the lines below repeat the save handler's setup. Headers, widths and colours
        ' must stay the same in both places, or the grid's look will change after the first save.
        DataGridView1bc.Columns.Clear()
        DataGridView1bc.DataSource = dtContactos

        DataGridView1bc.Columns(0).HeaderText = "Cliente"
        DataGridView1bc.Columns(0).Width = 150
        DataGridView1bc.Columns(1).HeaderText = "Dirección"
        DataGridView1bc.Columns(1).Width = 150
        DataGridView1bc.Columns(2).HeaderText = "Categoría"
        DataGridView1bc.Columns(2).Width = 100
        DataGridView1bc.Columns(3).HeaderText = "Telefono"
        DataGridView1bc.Columns(3).Width = 80
        DataGridView1bc.Columns(4).HeaderText = "Correo"
        DataGridView1bc.Columns(4).Width = 150
        DataGridView1bc.Columns(5).HeaderText = "Contacto"
        DataGridView1bc.Columns(5).Width = 150
        DataGridView1bc.Columns(6).HeaderText = "Cargo"
        DataGridView1bc.Columns(6).Width = 100
        DataGridView1bc.Columns(7).HeaderText = "Telef. Contacto"
        DataGridView1bc.Columns(7).Width = 80
        DataGridView1bc.Columns(8).HeaderText = "Observaciones"
        DataGridView1bc.Columns(8).Width = 400

        ' This colours all nine header cells orange, the same colour the save handler sets after
        ' each reload.
        For index = 0 To 8
            DataGridView1bc.Columns.Item(index).HeaderCell.Style.BackColor = Color.Orange
        Next

    End Sub
End Class
