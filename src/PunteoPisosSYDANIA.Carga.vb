' Sets up the selection screen's filters and turns the company and city choices into the codes
' held in the fields valorEmpresptti and valorCentrptt. On load it names the two selection
' columns, sets both codes to defaults that match ALDETALLE and Madrid, shows the extra controls
' to selected users, and preselects the current month and year. Picking a company sets its code
' and refills the city list, and picking a city then sets the centre code, so the centre code is
' valid only after a company and then a city are chosen.
Imports System.ComponentModel
Imports iTextSharp.text.pdf.languages
Imports System.Security.Cryptography
Imports System.Data.SqlClient

Partial Public Class PunteoPisosSYDANIA
    Inherits System.Windows.Forms.Form

    Private Sub PunteoPisosSYDANIA_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' These column objects are only configured here, with a "Sel" header and a width of 30
        ' pixels, and are not added to any grid at this point.
        celda.Name = "Sel"
        celda.HeaderText = "Sel"
        celda.Width = 30
        celdafb.Name = "Selfb"
        celdafb.HeaderText = "Sel"
        celdafb.Width = 30


        ' Defaults apply until the user changes a combo, so a search run straight away uses
        ' company "5" and centre "1".
        valorEmpresptti = "5"
        valorCentrptt = "1"

        ' Button1 and PictureBox4PREP appear for access level "10" or for any of the listed
        ' employee IDs, and for those employees the company handler never hides Button1 again.
        If AsignacionVariables.VarAcceso = "10" Or
           AsignacionVariables.IDEmpleado = "23" Or
           AsignacionVariables.IDEmpleado = "28" Or
           AsignacionVariables.IDEmpleado = "310" Or
           AsignacionVariables.IDEmpleado = "648" Or
           AsignacionVariables.IDEmpleado = "551" Then
            Button1.Visible = True
            PictureBox4PREP.Visible = True
        End If

        Dim mes = DateAndTime.Month(Date.Now)
        Dim ano = DateAndTime.Year(Date.Now)
        ComboBox5ano.Text = ano
        ' The Integer month is compared with string cases through implicit conversion, so March
        ' (3) matches "3" and shows "MARZO".
        Select Case mes
            Case "1"
                ComboBox7mes.Text = "ENERO"
            Case "2"
                ComboBox7mes.Text = "FEBRERO"
            Case "3"
                ComboBox7mes.Text = "MARZO"
            Case "4"
                ComboBox7mes.Text = "ABRIL"
            Case "5"
                ComboBox7mes.Text = "MAYO"
            Case "6"
                ComboBox7mes.Text = "JUNIO"
            Case "7"
                ComboBox7mes.Text = "JULIO"
            Case "8"
                ComboBox7mes.Text = "AGOSTO"
            Case "9"
                ComboBox7mes.Text = "SEPTIEMBRE"
            Case "10"
                ComboBox7mes.Text = "OCTUBRE"
            Case "11"
                ComboBox7mes.Text = "NOVIEMBRE"
            Case "12"
                ComboBox7mes.Text = "DICIEMBRE"
        End Select

    End Sub

    ''' <summary>
    ''' For access level "10", only OUTSOURCING shows Button1, while every other company hides it.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3emp.SelectedIndexChanged
        Select Case ComboBox3emp.Text()
            Case "OUTSOURCING"
                valorEmpresptti = "3"
                Label1.Visible = False
                ComboBox2del.Visible = True

                ' Clearing the list drops its selection, and the resulting empty text matches no
                ' city, so valorCentrptt keeps its old value until a new city is picked.
                ComboBox2del.Items.Clear()

                ComboBox2del.Items.Add("Madrid")
                ComboBox2del.Items.Add("Barcelona")

                If AsignacionVariables.VarAcceso = "10" Then
                    Button1.Visible = True
                End If

            Case "ALDETALLE"
                valorEmpresptti = "5"
                Label1.Visible = True
                ComboBox2del.Visible = True

                ComboBox2del.Items.Clear()

                ComboBox2del.Items.Add("Madrid")
                ComboBox2del.Items.Add("Malaga")
                ComboBox2del.Items.Add("Sevilla")
                ComboBox2del.Items.Add("Valencia")

                ComboBox2del.Select()

                If AsignacionVariables.VarAcceso = "10" Then
                    Button1.Visible = False
                End If

            Case "RIARYS"
                ' RIARYS hides the city list without clearing it or resetting valorCentrptt, so
                ' any earlier centre code is kept.
                valorEmpresptti = "6"
                Label1.Visible = False
                ComboBox2del.Visible = False

                If AsignacionVariables.VarAcceso = "10" Then
                    Button1.Visible = False
                End If

            Case "HORECA"
                valorEmpresptti = "9"
                Label1.Visible = True
                ComboBox2del.Visible = True

                ComboBox2del.Items.Clear()

                ComboBox2del.Items.Add("Barcelona")
                ComboBox2del.Items.Add("Bilbao")

                ComboBox2del.Select()

                If AsignacionVariables.VarAcceso = "10" Then
                    Button1.Visible = False
                End If
        End Select
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2del.SelectedIndexChanged
        ' Any text other than these six cities, including the empty text after a clear, leaves
        ' valorCentrptt unchanged.
        Select Case ComboBox2del.Text()
            Case "Madrid"
                valorCentrptt = "1"
            Case "Malaga"
                valorCentrptt = "2"
            Case "Sevilla"
                valorCentrptt = "3"
            Case "Barcelona"
                valorCentrptt = "8"
            Case "Valencia"
                valorCentrptt = "46"
            Case "Bilbao"
                valorCentrptt = "48"
        End Select
    End Sub


End Class
