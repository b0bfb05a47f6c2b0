' Sets the form's starting state and turns the user's company and branch choices into code strings
' kept in valorEmpresptti and valorCentrptt. Loading defaults both codes to "1", presets the year
' and month boxes to today's date, and fills the branch list. Picking "ETT" as company resets its
' code and rebuilds that list. Picking a branch overwrites the centre code, so the user's last
' choice replaces the load defaults.
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Net.Http
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports Microsoft.Reporting.WinForms
Imports System.Math

Partial Public Class PasarPunteoTTIETT
    Inherits System.Windows.Forms.Form

    Private Sub PasarPunteoTTIETT_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Both selection columns, "Sel" and "Self", get the same header "Sel" and width 30, so the
        ' user sees them alike.
        celda.Name = "Sel"
        celda.HeaderText = "Sel"
        celda.Width = 30


        celdaf.Name = "Self"
        celdaf.HeaderText = "Sel"
        celdaf.Width = 30
        'CARGAMOS LOS VALORES DE codemp Y CODCENTRO
        valorEmpresptti = "1"
        valorCentrptt = "1"
        ' OBTENER EL MES/AÑO ACTUALES
        Dim mesactual As Integer = Month(Date.Now)
        Dim anioactual As Integer = Year(Date.Now)
        ' The integer year is converted to text for the year box.
        ComboBox5ano.Text = anioactual

        Select Case mesactual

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


        valorEmpresptti = "1"
        'ocultar si es AYT A PSA O SI ES ETT
        Label1.Visible = True
        ComboBox2del.Visible = True
        'si es de ett la delegaicon es ett sino es psa
        ComboBox2del.Items.Clear()

        ' Filling the list selects no item, so valorCentrptt keeps its default "1", the code the
        ' Madrid case also sets, until a branch is picked.
        ComboBox2del.Items.Add("Madrid")
        ComboBox2del.Items.Add("Guadalajara")
        ComboBox2del.Items.Add("Malaga")
        ComboBox2del.Items.Add("Sevilla")
        ComboBox2del.Items.Add("Barcelona")
        ComboBox2del.Items.Add("Valencia")
        ComboBox2del.Items.Add("Bilbao")

        ' Select moves focus to the branch box; it does not choose an item.
        ComboBox2del.Select()

    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3emp.SelectedIndexChanged
        'ocultar si es AYT A PSA O SI ES ETT
        ' Only "ETT" is handled. Any other company text leaves the company code, the branch list
        ' and its visibility as they were.
        Select Case ComboBox3emp.Text

            Case "ETT"
                valorEmpresptti = "1"
                Label1.Visible = True
                ComboBox2del.Visible = True
                'si es de ett la delegaicon es ett sino es psa
                ComboBox2del.Items.Clear()

                ' This is the same branch list as on load, so every name here still matches a case
                ' in the branch handler.
                ComboBox2del.Items.Add("Madrid")
                ComboBox2del.Items.Add("Guadalajara")
                ComboBox2del.Items.Add("Malaga")
                ComboBox2del.Items.Add("Sevilla")
                ComboBox2del.Items.Add("Barcelona")
                ComboBox2del.Items.Add("Valencia")
                ComboBox2del.Items.Add("Bilbao")

                ComboBox2del.Select()

        End Select

    End Sub

    ''' <summary>
    ''' Each branch name maps to a fixed centre code string; for example, "Valencia" sets "46". Text
    ''' that matches no case, such as a typed value, leaves the previous code in place.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2del.SelectedIndexChanged
        Dim delcentro = ComboBox2del.Text

        Select Case delcentro

            Case "Madrid"
                valorCentrptt = "1"

                Exit Select
            Case "Guadalajara"
                valorCentrptt = "19"

                Exit Select
            Case "Malaga"
                valorCentrptt = "2"

                Exit Select
            Case "Sevilla"
                valorCentrptt = "3"

                Exit Select
            Case "Barcelona"
                valorCentrptt = "8"

                Exit Select
            Case "Valencia"
                valorCentrptt = "46"

                Exit Select
            Case "Bilbao"
                valorCentrptt = "48"

                Exit Select

        End Select
    End Sub
End Class
