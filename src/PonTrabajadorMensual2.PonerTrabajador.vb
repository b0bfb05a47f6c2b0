' Lets the user pick one worker from a grid and hands that worker's data back through shared
' AsignacionVariables fields, which the form shows alongside a date range read from those same
' fields. The save handler accepts a choice only when exactly one row is selected and no row in
' the grid starts earlier than the current row. The two Telegram helpers send a pending-contract
' notice to a supervisor chat or an admin chat. The two option checkboxes keep each other from
' being checked together.
Imports System.Net

Partial Public Class PonTrabajadorMensual2
    Inherits System.Windows.Forms.Form

    Function MandaMensajeSupervisionpt(ByVal ElCli As String, ByVal Lahora As String, ByVal Eldia As String)
        Dim TOKEN As String = "YOUR_SUPERVISOR_BOT_TOKEN"
        Dim mensaje As String
        Dim chat_Id As String = "YOUR_SUPERVISOR_CHAT_ID"
        Dim textoEnviar As String = If("Contrato pendiente de " + ElCli + " que comienza a las " + Lahora + " del dia " + Eldia, "")
        Dim request As HttpWebRequest
        Dim response As HttpWebResponse
        ' Builds a Bot API sendMessage GET URL from the base address in settings, the token, the
        ' chat id and the escaped text, so spaces and accents in the client name survive the query
        ' string.
        mensaje = My.Settings.TelegramApi & "/bot" & TOKEN & "/sendMessage?chat_id=" & chat_Id & " &text=" & Uri.EscapeDataString(textoEnviar)
        request = CType(WebRequest.Create(mensaje), HttpWebRequest)

        Try
            ' GetResponse is what actually sends the request, and closing the response frees the
            ' connection; any network or HTTP error lands in the Catch and shows a message instead
            ' of being thrown to the caller.
            response = CType(request.GetResponse, HttpWebResponse)
            response.Close()
        Catch ex As Exception
            MsgBox("NO SE PUEDE MANDAR EL MENSAJE A TELEGRAM SUPERVISOR")
        End Try
    End Function

    Function MandaMensajeAdminpt(ByVal ElCli As String, ByVal Lahora As String, ByVal Eldia As String)
        Dim TOKEN As String = "YOUR_ADMIN_BOT_TOKEN"
        Dim mensaje As String
        Dim chat_Id As String = "YOUR_ADMIN_CHAT_ID"
        Dim textoEnviar As String = If("Contrato pendiente de " + ElCli + " que comienza a las " + Lahora + " del dia " + Eldia, "")
        Dim request As HttpWebRequest
        Dim response As HttpWebResponse
        ' Same URL layout as the supervisor notice; only the token, chat id and error text differ.
        mensaje = My.Settings.TelegramApi & "/bot" & TOKEN & "/sendMessage?chat_id=" & chat_Id & " &text=" & Uri.EscapeDataString(textoEnviar)
        request = CType(WebRequest.Create(mensaje), HttpWebRequest)

        Try
            response = CType(request.GetResponse, HttpWebResponse)
            response.Close()
        Catch ex As Exception
            MsgBox("NO SE PUEDE MANDAR EL MENSAJE A TELEGRAM")

        End Try
    End Function

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1guatm.Click
        Dim contador As Integer = 0
        ' Every row in SelectedRows is already selected, so contador ends up as the number of
        ' selected rows, and the checks below need exactly one.
        For Each Row As DataGridViewRow In DataGridViewRPNPTM.SelectedRows
            If Row.Selected = True Then
                contador = contador + 1
            End If
        Next
        If contador = 0 Then
            MsgBox("No se ha seleccionado ningun", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End If
        If contador > 1 Then
            MsgBox("Se han seleccionado varios trabajadores, solo uno por favor", MsgBoxStyle.Critical)
            Cursor = Cursors.Default
            Exit Sub
        End If

        Dim fechaFinPonerOld As String = "20000101"
        ' The start date is read as dd/mm/yyyy text and rebuilt as yyyymmdd, so "05/03/2021"
        ' becomes "20210305" and a plain text comparison orders dates chronologically.
        Dim diaFinPonerOld As String = Mid(Trim(Convert.ToString(DataGridViewRPNPTM.CurrentRow.Cells("ctfechaini").Value)), 1, 2)
        Dim mesFinPonerOld As String = Mid(Trim(Convert.ToString(DataGridViewRPNPTM.CurrentRow.Cells("ctfechaini").Value)), 4, 2)
        Dim anoFinPonerOld As String = Mid(Trim(Convert.ToString(DataGridViewRPNPTM.CurrentRow.Cells("ctfechaini").Value)), 7, 4)
        Dim fechaFinPonerNuevoTP As Object = anoFinPonerOld + mesFinPonerOld + diaFinPonerOld

        For i = 0 To DataGridViewRPNPTM.Rows.Count - 1
            Dim diaFinPonerOld2 As String = Mid(Trim(Convert.ToString(DataGridViewRPNPTM.Rows(i).Cells("ctfechaini").Value)), 1, 2)
            Dim mesFinPonerOld2 As String = Mid(Trim(Convert.ToString(DataGridViewRPNPTM.Rows(i).Cells("ctfechaini").Value)), 4, 2)
            Dim anoFinPonerOld2 As String = Mid(Trim(Convert.ToString(DataGridViewRPNPTM.Rows(i).Cells("ctfechaini").Value)), 7, 4)
            Dim fechaFinPonerNuevoTP2 As Object = anoFinPonerOld2 + mesFinPonerOld2 + diaFinPonerOld2

            ' If the current row starts later than any row in the grid, it is rejected, so only a
            ' row holding the earliest start date can pass; rows with the same date compare equal
            ' and do not block it.
            If fechaFinPonerNuevoTP > fechaFinPonerNuevoTP2 Then
                MsgBox("Selecciona otro trabajados com mayor antiguedad", MsgBoxStyle.Critical)
                Cursor = Cursors.Default
                Exit Sub
            End If

        Next i

        Dim trabajador As String
        trabajador = Trim(Convert.ToString(DataGridViewRPNPTM.CurrentRow.Cells("TRTRABAJADOR").Value))
        Dim NOMTRABAJADOR As String
        NOMTRABAJADOR = Trim(Convert.ToString(DataGridViewRPNPTM.CurrentRow.Cells("elnombre").Value))

        ' With CheckBox1stra unchecked, the worker's code, name, tax id, client and category are
        ' published for the calling form; with it checked, those shared values are emptied.
        If CheckBox1stra.Checked = False Then
            AsignacionVariables.ResTrabajadorSYDANIA = Trim(Convert.ToString(DataGridViewRPNPTM.CurrentRow.Cells("TRTRABAJADOR").Value))
            AsignacionVariables.ResTrabajador = Trim(Convert.ToString(DataGridViewRPNPTM.CurrentRow.Cells("elnombre").Value))
            AsignacionVariables.DNI = Trim(Convert.ToString(DataGridViewRPNPTM.CurrentRow.Cells("trnif").Value))
            AsignacionVariables.CliTraMensual2 = Trim(Convert.ToString(DataGridViewRPNPTM.CurrentRow.Cells("ctcliente").Value))
            AsignacionVariables.CatTraMensual2 = Trim(Convert.ToString(DataGridViewRPNPTM.CurrentRow.Cells("ctcatepuesto").Value))
        Else
            AsignacionVariables.ResTrabajadorSYDANIA = ""
            AsignacionVariables.ResTrabajador = ""
            AsignacionVariables.DNI = ""
            AsignacionVariables.CliTraMensual2 = ""
            AsignacionVariables.CatTraMensual2 = ""
        End If


        MsgBox("Trabajador añadido con exito", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
        Cursor = Cursors.Default
        ' The values are read by the caller only after this close, so every path that reaches here
        ' must set them first.
        Me.Close()

    End Sub

    Private Sub PonTrabajadorMensual2_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        CheckBox3ptm.Checked = True
        CheckBox3ptm.Enabled = True

        ' Empties the grid's bound table on each load, so rows from an earlier use of the form do
        ' not reappear.
        dtLimpia = DataGridViewRPNPTM.DataSource
        If dtLimpia IsNot Nothing Then
            dtLimpia.Rows.Clear()
        End If

        ' Shows the period start and end dates that the caller stored before opening this form.
        Label3pt.Text = AsignacionVariables.finiTraMensual
        Label4pt.Text = AsignacionVariables.ffinTraMensual
        CheckBox1.Visible = True
    End Sub

    Private Sub CheckBox2ptm_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2ptm.CheckedChanged
        ' Checking one option unchecks the other. Unchecking does nothing, so both boxes can end
        ' up unchecked.
        If CheckBox2ptm.Checked = True Then
            CheckBox3ptm.Checked = False
        End If
    End Sub

    Private Sub CheckBox3ptm_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3ptm.CheckedChanged
        If CheckBox3ptm.Checked = True Then
            CheckBox2ptm.Checked = False
        End If
    End Sub
End Class
