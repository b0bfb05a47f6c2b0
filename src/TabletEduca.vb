' Lets the user view and edit the name (nombre) and topic (tema) of five rows of a SQL Server
' table called tablets, with ids 1 to 5. On load, each row is read and shown in its own pair of
' labels. Ticking one of five check boxes copies that pair into TextBox1 and TextBox2 and unticks
' the other boxes. Button1 writes the two text boxes to the ticked id, then re-reads all five rows
' so the labels match the table. Each handler opens its own connection from CadenaConexionPrivavia
' and closes it when it finishes.
Imports System.Data.SqlClient
Public Class TabletEduca
    Dim lab1n = ""
    Dim lab1t = ""
    Dim lab2n = ""
    Dim lab2t = ""
    Dim lab3n = ""
    Dim lab3t = ""
    Dim lab4n = ""
    Dim lab4t = ""
    Dim lab5n = ""
    Dim lab5t = ""

    ''' <summary>
    ''' Only closes the form; text typed into the boxes but not saved with Button1 is discarded.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' A new connection is made for each click; it is closed at the end or at the early exit
        ' when no tablet is ticked.
        Dim conn As SqlConnection = New SqlConnection(CadenaConexionPrivavia)
        conn.Open()
        If conn.State = ConnectionState.Open Then
            Cursor = Cursors.Default
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
        End If

        Dim seleccionado = ""

        ' At most one box is ticked, because each CheckedChanged handler clears the other four. If
        ' several were ticked, the highest number would win, since later checks overwrite earlier
        ' ones. With no box ticked, nothing is saved.
        If CheckBox1.Checked = True Then
            seleccionado = "1"
        End If

        If CheckBox2.Checked = True Then
            seleccionado = "2"
        End If

        If CheckBox3.Checked = True Then
            seleccionado = "3"
        End If

        If CheckBox4.Checked = True Then
            seleccionado = "4"
        End If

        If CheckBox5.Checked = True Then
            seleccionado = "5"
        End If

        ' With nothing ticked there is no id to update, so the handler stops before any SQL runs.
        If seleccionado = "" Then
            MsgBox("Seleccione una tablet", MsgBoxStyle.Exclamation)
            conn.Close()
            Exit Sub
        End If

        ' The id is the ticked box's number as a string; for example, ticking CheckBox3 updates
        ' the row WHERE id = '3'. Both texts are passed as parameters, so quotes in them are
        ' stored exactly as typed.
        Dim SqlCommand = New SqlCommand("UPDATE tablets  SET nombre = @nombre, " & "tema = @tema" & " FROM tablets WHERE (id = @id)", conn)
        SqlCommand.Parameters.AddWithValue("@nombre", TextBox1.Text)
        SqlCommand.Parameters.AddWithValue("@tema", TextBox2.Text)
        SqlCommand.Parameters.AddWithValue("@id", seleccionado)
        Dim DA = New SqlDataAdapter(SqlCommand)
        Dim DT = New DataTable
        ' Fill executes the UPDATE; it returns no result set, so DT stays empty and is not read.
        DA.Fill(DT)

        ' All five rows are read again after the update so every label shows the stored values.
        ' Each query expects a row with its id to exist, because Rows(0) is read without a check.
        Dim SqlCommand1 = New SqlCommand("SELECT nombre, tema FROM tablets WHERE (id = '1')", conn)
        Dim DA1 = New SqlDataAdapter(SqlCommand1)
        Dim DT1 = New DataTable
        DA1.Fill(DT1)

        ' Convert.ToString turns a DBNull into an empty string, and Trim drops leading and
        ' trailing spaces, so the label holds the bare value.
        Label15.Text = Trim(Convert.ToString(DT1.Rows(0)("nombre")))
        Label14.Text = Trim(Convert.ToString(DT1.Rows(0)("tema")))

        Dim SqlCommand2 = New SqlCommand("SELECT nombre, tema FROM tablets WHERE (id = '2')", conn)
        Dim DA2 = New SqlDataAdapter(SqlCommand2)
        Dim DT2 = New DataTable
        DA2.Fill(DT2)

        Label13.Text = Trim(Convert.ToString(DT2.Rows(0)("nombre")))
        Label12.Text = Trim(Convert.ToString(DT2.Rows(0)("tema")))

        Dim SqlCommand3 = New SqlCommand("SELECT nombre, tema FROM tablets WHERE (id = '3')", conn)
        Dim DA3 = New SqlDataAdapter(SqlCommand3)
        Dim DT3 = New DataTable
        DA3.Fill(DT3)

        Label11.Text = Trim(Convert.ToString(DT3.Rows(0)("nombre")))
        Label10.Text = Trim(Convert.ToString(DT3.Rows(0)("tema")))

        Dim SqlCommand4 = New SqlCommand("SELECT nombre, tema FROM tablets WHERE (id = '4')", conn)
        Dim DA4 = New SqlDataAdapter(SqlCommand4)
        Dim DT4 = New DataTable
        DA4.Fill(DT4)

        ' Tablet 4 uses Label5 and Label6, and tablet 5 uses Label9 and Label7, breaking the
        ' descending order of tablets 1 to 3. The CheckBox4 and CheckBox5 handlers read these same
        ' pairs.
        Label5.Text = Trim(Convert.ToString(DT4.Rows(0)("nombre")))
        Label6.Text = Trim(Convert.ToString(DT4.Rows(0)("tema")))

        Dim SqlCommand5 = New SqlCommand("SELECT nombre, tema FROM tablets WHERE (id = '5')", conn)
        Dim DA5 = New SqlDataAdapter(SqlCommand5)
        Dim DT5 = New DataTable
        DA5.Fill(DT5)

        Label9.Text = Trim(Convert.ToString(DT5.Rows(0)("nombre")))
        Label7.Text = Trim(Convert.ToString(DT5.Rows(0)("tema")))

        conn.Close()

    End Sub

    ''' <summary>
    ''' Fills the label pairs on opening, with id 1 in Label15/Label14, id 2 in Label13/Label12, id
    ''' 3 in Label11/Label10, id 4 in Label5/Label6 and id 5 in Label9/Label7. These labels are the
    ''' source the check box handlers copy into the text boxes.
    ''' </summary>
    Private Sub TabletEduca_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim conn As SqlConnection = New SqlConnection(CadenaConexionPrivavia)
        conn.Open()
        If conn.State = ConnectionState.Open Then
            Cursor = Cursors.Default
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
        End If
        Dim SqlCommand = New SqlCommand("SELECT nombre, tema FROM tablets WHERE (id = '1')", conn)
        Dim DA = New SqlDataAdapter(SqlCommand)
        Dim DT = New DataTable
        DA.Fill(DT)

        Label15.Text = Trim(Convert.ToString(DT.Rows(0)("nombre")))
        Label14.Text = Trim(Convert.ToString(DT.Rows(0)("tema")))

        Dim SqlCommand2 = New SqlCommand("SELECT nombre, tema FROM tablets WHERE (id = '2')", conn)
        Dim DA2 = New SqlDataAdapter(SqlCommand2)
        Dim DT2 = New DataTable
        DA2.Fill(DT2)

        Label13.Text = Trim(Convert.ToString(DT2.Rows(0)("nombre")))
        Label12.Text = Trim(Convert.ToString(DT2.Rows(0)("tema")))

        Dim SqlCommand3 = New SqlCommand("SELECT nombre, tema FROM tablets WHERE (id = '3')", conn)
        Dim DA3 = New SqlDataAdapter(SqlCommand3)
        Dim DT3 = New DataTable
        DA3.Fill(DT3)

        Label11.Text = Trim(Convert.ToString(DT3.Rows(0)("nombre")))
        Label10.Text = Trim(Convert.ToString(DT3.Rows(0)("tema")))

        Dim SqlCommand4 = New SqlCommand("SELECT nombre, tema FROM tablets WHERE (id = '4')", conn)
        Dim DA4 = New SqlDataAdapter(SqlCommand4)
        Dim DT4 = New DataTable
        DA4.Fill(DT4)

        Label5.Text = Trim(Convert.ToString(DT4.Rows(0)("nombre")))
        Label6.Text = Trim(Convert.ToString(DT4.Rows(0)("tema")))

        Dim SqlCommand5 = New SqlCommand("SELECT nombre, tema FROM tablets WHERE (id = '5')", conn)
        Dim DA5 = New SqlDataAdapter(SqlCommand5)
        Dim DT5 = New DataTable
        DA5.Fill(DT5)

        Label9.Text = Trim(Convert.ToString(DT5.Rows(0)("nombre")))
        Label7.Text = Trim(Convert.ToString(DT5.Rows(0)("tema")))

        conn.Close()

    End Sub

    ''' <summary>
    ''' Unticking the other boxes raises their CheckedChanged events, but those handlers act only
    ''' when their box is checked, so the calls do not cascade. Unticking this box leaves the text
    ''' boxes as they are.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged

        If CheckBox1.Checked = True Then
            CheckBox2.Checked = False
            CheckBox3.Checked = False
            CheckBox4.Checked = False
            CheckBox5.Checked = False
            ' Loads tablet 1's current name and topic into the editors, so Button1 saves them
            ' unchanged unless the user edits them.
            TextBox1.Text = Label15.Text
            TextBox2.Text = Label14.Text
        End If

    End Sub

    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged

        If CheckBox2.Checked = True Then
            CheckBox1.Checked = False
            CheckBox3.Checked = False
            CheckBox4.Checked = False
            CheckBox5.Checked = False
            ' Tablet 2's values come from Label13 and Label12.
            TextBox1.Text = Label13.Text
            TextBox2.Text = Label12.Text
        End If

    End Sub

    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.CheckedChanged
        If CheckBox3.Checked = True Then
            CheckBox2.Checked = False
            CheckBox1.Checked = False
            CheckBox4.Checked = False
            CheckBox5.Checked = False
            ' Tablet 3's values come from Label11 and Label10.
            TextBox1.Text = Label11.Text
            TextBox2.Text = Label10.Text
        End If

    End Sub

    Private Sub CheckBox4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox4.CheckedChanged

        If CheckBox4.Checked = True Then
            CheckBox2.Checked = False
            CheckBox1.Checked = False
            CheckBox3.Checked = False
            CheckBox5.Checked = False
            ' Tablet 4's values come from Label5 and Label6, the pair that Load and Button1 fill
            ' for id 4.
            TextBox1.Text = Label5.Text
            TextBox2.Text = Label6.Text
        End If

    End Sub

    Private Sub CheckBox5_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox5.CheckedChanged

        If CheckBox5.Checked = True Then
            CheckBox2.Checked = False
            CheckBox1.Checked = False
            CheckBox3.Checked = False
            CheckBox4.Checked = False
            ' Tablet 5's values come from Label9 and Label7, the pair that Load and Button1 fill
            ' for id 5.
            TextBox1.Text = Label9.Text
            TextBox2.Text = Label7.Text
        End If
    End Sub
End Class
