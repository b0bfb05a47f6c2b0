Imports System.Data.SqlClient

''' <summary>
''' The appointment double-clicked in VerCitas, read from the shared values VerCitas sets before
''' Show. An advance can be accepted or rejected; closing marks the appointment done (an advance,
''' delivered), so it leaves VerCitas's pending lists.
''' </summary>
Public Class DatosCita

    Private Sub DatosCita_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LabelTrabajador.Text = Trim(TRABAJADOR)
        LabelTipo.Text = Trim(NumSS)
        LabelDetalle.Text = Trim(USUARIOTXT2)
        LabelObserva.Text = Trim(TTIOUT)
        LabelID.Text = IDAgendaCitas
        ' Only an advance is accepted or rejected; for one, VerCitas passes the amount and both
        ' flags.
        If Trim(NumSS) = "Anticipo" Then
            LabelDetalle.Text = Trim(CodigoSYDANIA) & " - " & Trim(TTIALD) & " Euros. Aceptado: " & Trim(TTIETT) & " Rechazado: " & Trim(USUARIOTXT)
            Button1.Visible = True
            Button2.Visible = True
        Else
            Button1.Visible = False
            Button2.Visible = False
        End If
    End Sub

    Private Sub ActualizaCita(consulta As String)
        Dim ConectarPrivavia As New SqlConnection(CadenaConexionPrivavia)
        Dim cmd As New SqlCommand(consulta, ConectarPrivavia)
        cmd.Parameters.AddWithValue("@id", IDAgendaCitas)
        Dim da As New SqlDataAdapter(cmd)
        Dim dt As New DataTable
        Try
            da.Fill(dt)
        Catch ex As Exception
            MsgBox("No se ha podido actualizar la cita" & vbLf & ex.Message, MsgBoxStyle.Critical)
            Exit Sub
        End Try
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ActualizaCita("update AGENDA set ANTICIPOACEPTADO = 'S', ANTICIPORECHAZADO = 'N' where IDAGENDA = @id")
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ActualizaCita("update AGENDA set ANTICIPORECHAZADO = 'S', ANTICIPOACEPTADO = 'N' where IDAGENDA = @id")
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If Trim(NumSS) = "Anticipo" Then
            ActualizaCita("update AGENDA set ANTICIPOENTREGADO = 'S' where IDAGENDA = @id")
        Else
            ActualizaCita("update AGENDA set citacerrada = 'S' where IDAGENDA = @id")
        End If
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Me.Close()
    End Sub
End Class
