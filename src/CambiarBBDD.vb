''' <summary>
''' Switches the shared database mode between Normal and Pruebas and shows which one is active. On
''' load, the form reads AsignacionVariables.ModoSG to set the label, offers the opposite mode in
''' the combo box and colours the MDI menu strip. Clicking the picture box applies the combo box's
''' mode by writing ModoSG and ModoSG2, flips the combo box to the other mode and recolours the
''' menu. Both connection strings are then rebuilt from the new mode values.
''' </summary>
Public Class CambiarBBDD
    Private Sub CambiarBBDD_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Any ModoSG other than "001" is shown as Pruebas. The combo box is set to the mode
        ' opposite the current one, so a single click switches modes.
        If AsignacionVariables.ModoSG = "001" Then
            Label3bbdd.Text = "Normal"
            ComboBox3emp.Text = "Pruebas"
            MDIMenu.MenuStrip.BackColor = Color.FromArgb(228, 141, 27)
            MDIMenu.MenuStrip.ForeColor = Color.Black
        Else
            Label3bbdd.Text = "Pruebas"
            ComboBox3emp.Text = "Normal"
            MDIMenu.MenuStrip.BackColor = Color.Black
            MDIMenu.MenuStrip.ForeColor = Color.White
        End If
    End Sub

    Private Sub PictureBox1bbdd_Click(sender As Object, e As EventArgs) Handles PictureBox1bbdd.Click

        ' Any text other than exactly "Normal", including empty or hand-typed text, takes the
        ' Pruebas branch.
        If ComboBox3emp.Text = "Normal" Then
            Label3bbdd.Text = "Normal"

            AsignacionVariables.ModoSG = "001"
            AsignacionVariables.ModoSG2 = ""
            ComboBox3emp.Text = "Pruebas"
            MDIMenu.MenuStrip.BackColor = Color.FromArgb(228, 141, 27)
            MDIMenu.MenuStrip.ForeColor = Color.Black
        Else
            Label3bbdd.Text = "Pruebas"


            AsignacionVariables.ModoSG = "100"
            AsignacionVariables.ModoSG2 = "PRUEBAS"
            ComboBox3emp.Text = "Normal"
            MDIMenu.MenuStrip.BackColor = Color.Black
            MDIMenu.MenuStrip.ForeColor = Color.FromArgb(228, 141, 27)
        End If

        ' Must run after ModoSG and ModoSG2 are set above. Normal gives catalogs PRIVAVIA and
        ' no3001; Pruebas gives PRIVAVIAPRUEBAS and no3100.
        AsignacionVariables.CadenaConexionPrivavia = "Data Source=" & My.Settings.ServidorSQL & ";User ID=sa; password=<password>;initial catalog=PRIVAVIA" & AsignacionVariables.ModoSG2 & ";Integrated Security=false;Connection Timeout=100"
        AsignacionVariables.CadenaConexionSYDANIA = "Data Source=" & My.Settings.ServidorSQL & ";User ID=sa; password=<password>;initial catalog=no3" & AsignacionVariables.ModoSG & ";Integrated Security=false;Connection Timeout=100"

    End Sub
End Class
