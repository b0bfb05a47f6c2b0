' Fills the city list, resets two stored values, prepares two selection cells, shows one picture
' box only for certain users, and preselects the current year and month, all when the form loads.
Imports System.Data.SqlClient

Partial Public Class PuntearETT
    Inherits System.Windows.Forms.Form

    Private Sub PuntearETT_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        ComboBox2PETT.Items.Add("Madrid")
        ComboBox2PETT.Items.Add("Guadalajara")
        ComboBox2PETT.Items.Add("Malaga")
        ComboBox2PETT.Items.Add("Sevilla")
        ComboBox2PETT.Items.Add("Barcelona")
        ComboBox2PETT.Items.Add("Valencia")
        ComboBox2PETT.Items.Add("Bilbao")

        ' Both values are set to "1" on every load, replacing whatever they held before.
        valorEmprespttiE = "1"
        valorCentrpttE = "1"

        ' The two cells get different names ("Sel" and "Selff") but share the header "Sel" and a
        ' width of 30.
        celda.Name = "Sel"
        celda.HeaderText = "Sel"
        celda.Width = 30

        celdaff.Name = "Selff"
        celdaff.HeaderText = "Sel"
        celdaff.Width = 30

        ' Shown for access level 10 or one of six listed employee IDs; otherwise it is hidden.
        If VarAcceso = 10 Or IDEmpleado = "23" Or IDEmpleado = "28" Or IDEmpleado = "310" Or
           IDEmpleado = "648" Or IDEmpleado = "443" Or IDEmpleado = "551" Then
            PictureBox4PREP.Visible = True

        Else
            PictureBox4PREP.Visible = False

        End If

        '--------------------------------------------

        Dim MesActual As Integer = Month(Date.Now)
        Dim AñoActual As Integer = Year(Date.Now)
        ComboBox5PETT.Text = AñoActual

        ' Month returns 1 to 12, so exactly one case matches; month 3, for example, sets "MARZO".
        Select Case MesActual
            Case "1"
                ComboBox7PETT.Text = "ENERO"
            Case "2"
                ComboBox7PETT.Text = "FEBRERO"
            Case "3"
                ComboBox7PETT.Text = "MARZO"
            Case "4"
                ComboBox7PETT.Text = "ABRIL"
            Case "5"
                ComboBox7PETT.Text = "MAYO"
            Case "6"
                ComboBox7PETT.Text = "JUNIO"
            Case "7"
                ComboBox7PETT.Text = "JULIO"
            Case "8"
                ComboBox7PETT.Text = "AGOSTO"
            Case "9"
                ComboBox7PETT.Text = "SEPTIEMBRE"
            Case "10"
                ComboBox7PETT.Text = "OCTUBRE"
            Case "11"
                ComboBox7PETT.Text = "NOVIEMBRE"
            Case "12"
                ComboBox7PETT.Text = "DICIEMBRE"

        End Select

    End Sub


End Class
