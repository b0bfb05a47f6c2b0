' Event handlers for the course-assignment form. They translate the centre and company combo
' choices into code strings stored in form fields. They also show or hide the in-person course
' controls and switch the date filters when the CheckBoxsincontra option is ticked.
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Data.SqlClient

Partial Public Class AsignarCursos
    Inherits System.Windows.Forms.Form

    Private Sub ComboBoxcentcu_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxcentcu.SelectedIndexChanged

        ' Clears TextBox8VPETTac on every centre change.
        TextBox8VPETTac.Text = ""
        ' Maps the centre name to its code, e.g. "Bilbao" gives "48". Text that matches no case
        ' leaves valorCentroacu at its previous value.
        Select Case ComboBoxcentcu.Text
            Case "Madrid" : valorCentroacu = "1"
            Case "Guadalajara" : valorCentroacu = "19"
            Case "Malaga" : valorCentroacu = "2"
            Case "Sevilla" : valorCentroacu = "3"
            Case "Servicios internos" : valorCentroacu = "99"
            Case "Barcelona" : valorCentroacu = "8"
            Case "Bilbao" : valorCentroacu = "48"
            Case "Valencia" : valorCentroacu = "46"
        End Select

        ' The company code is recomputed here, on a centre change. Unmatched company text likewise
        ' keeps the old valorEmpresaacu.
        Select Case ComboBox4empcu.Text
            Case "ETT" : valorEmpresaacu = "1"
            Case "OUTSOURCING" : valorEmpresaacu = "3"
            Case "ALDETALLE" : valorEmpresaacu = "5"
            Case "RIARYS" : valorEmpresaacu = "6"
            Case "HORECA" : valorEmpresaacu = "9"
        End Select


    End Sub

    Private Sub CheckBoxpresencial_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxpresencial.CheckedChanged
        If CheckBoxpresencial.Checked = True Then
            TextBoxubipre.Visible = True
            Label1p.Visible = True
            Label2p.Visible = True
            Label3p.Visible = True
            Label4p.Visible = True
            ComboBoxprof.Visible = True
            DateTimePickerdespre.Visible = True
            DateTimePickerfinpre.Visible = True
        Else
            TextBoxubipre.Visible = False
            Label1p.Visible = False
            Label2p.Visible = False
            Label3p.Visible = False
            Label4p.Visible = False
            ComboBoxprof.Visible = False
            DateTimePickerdespre.Visible = False
            DateTimePickerfinpre.Visible = False


            ' Resets the hidden in-person inputs so earlier location, professor and dates do not
            ' linger once the option is unticked.
            TextBoxubipre.Text = ""
            ComboBoxprof.Text = ""
            DateTimePickerdespre.Value = Date.Now
            DateTimePickerfinpre.Value = Date.Now
        End If


    End Sub

    Private Sub CheckBoxsincontra_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxsincontra.CheckedChanged
        ' Only ticking acts. It clears CheckBoxvertodoscu and CheckBoxsoloactv and leaves a single
        ' date picker visible. Unticking changes nothing.
        If CheckBoxsincontra.Checked = True Then
            CheckBoxvertodoscu.Checked = False
            Labelhascu.Visible = False
            Labelcudes.Visible = True
            DateTimePicker1cur.Visible = True
            DateTimePicker2cur.Visible = False
            CheckBoxsoloactv.Checked = False
            Labelentre.Visible = True

        End If
    End Sub

    Private Sub ComboBoxcatcu_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxcatcu.SelectedIndexChanged

    End Sub
End Class
