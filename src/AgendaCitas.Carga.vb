' Fills in the form's calendar header for the current month, sets the selected date, builds the
' calendar buttons and shows today's date.
Partial Public Class AgendaCitas
    Inherits System.Windows.Forms.Form

    Private Sub AgendaCitas_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        PasarFechaCalendario = Now

        ' The Else branch repeats the same steps using Now directly.
        If IsDate(PasarFechaCalendario) Then

            ' Only the first letter is upper-cased and the rest lower-cased, so "MARZO DE" becomes
            ' "Marzo de".
            Me.LbMes.Text = UCase(Mid(Format(CDate(PasarFechaCalendario), "MMMM") & " de " & CDate(PasarFechaCalendario).Year, 1, 1)) & LCase(Mid(Format(CDate(PasarFechaCalendario), "MMMM") & " de " & CDate(PasarFechaCalendario).Year, 2, 100))
            Mes = CDate(PasarFechaCalendario).Month
            FechaSel = Format(CDate(PasarFechaCalendario), "dd/MM/yyyy")


            BotonesCalendario(PasarFechaCalendario)


        Else


            Me.LbMes.Text = UCase(Mid(Format(Now, "MMMM") & " de " & Now.Year, 1, 1)) & LCase(Mid(Format(Now, "MMMM") & " de " & Now.Year, 2, 100))
            Mes = Now.Month
            FechaSel = Format(Now, "dd/MM/yyyy")

            BotonesCalendario(Now)
        End If

        ' Takes the first 10 characters of the current date and time as text, which is the date
        ' part only when it is written as dd/MM/yyyy.
        Labelhoyfecha.Text = Mid(Now, 1, 10)

        TabControlCita.DrawMode = TabDrawMode.OwnerDrawFixed

    End Sub

End Class
