' Two handlers on the document form. Picking a worker in the list fills the code box and looks up
' that worker's full name for the current company, either for the selected centre or for centre
' 99. The bulk-send button asks for confirmation, maps the chosen company label to a code, sets
' the bulk flags and calls envioDocumento.
Imports System.Data.SqlClient

Partial Public Class DocumentoLibre
    Inherits System.Windows.Forms.Form

    Private Sub ListBoxtradoc_Click(sender As Object, e As EventArgs) Handles ListBoxtradoc.Click

        TextBoxdocttitra.Text = ListBoxtradoc.SelectedValue

        Me.Cursor = Cursors.WaitCursor

        Dim extracentro = " and trcentro = @centro"
        ' When CheckBoxestruc is checked, centre 99 is written into the SQL text, so the @centro
        ' parameter is only added when it is unchecked.
        If CheckBoxestruc.Checked = True Then extracentro = "and trcentro = 99 "
        Dim sqlConnection As New SqlConnection(CadenaConexionPrivavia)
        sqlConnection.Open()
        Dim comando As New SqlCommand("SELECT TRNUMSS,TRNOMBRECOMPLETO FROM no3001.dbo.Trabajador WHERE TRTRABAJADOR = @trabajador and trEMPRESA = @empresa " & extracentro & "", sqlConnection)
        comando.Parameters.AddWithValue("@trabajador", TextBoxdocttitra.Text)
        ' A Nothing value becomes an empty string, so the parameter always has a value.
        comando.Parameters.AddWithValue("@empresa", CStr(If(empandt, "")))
        If CheckBoxestruc.Checked = False Then comando.Parameters.AddWithValue("@centro", CStr(If(valorCentroDL, "")))
        Dim adp As New SqlDataAdapter(comando)
        Dim dt As New DataTable
        Try
            adp.Fill(dt)
        Catch ex As Exception
            ' The end-of-method cleanup is skipped by Exit Sub, so the cursor and connection are
            ' reset here.
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            sqlConnection.Close()
            Exit Sub
        End Try

        ' If no row matches, the name box is cleared.
        If dt.Rows.Count > 0 Then
            TextBoxdocnomtra.Text = Convert.ToString(dt.Rows(0).Item("TRNOMBRECOMPLETO"))
        Else
            TextBoxdocnomtra.Text = ""
        End If

        ListBoxtradoc.Visible = False

        Me.Cursor = Cursors.Default
        sqlConnection.Close()

    End Sub
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles BtnMasivo.Click

        individual1 = 1

        Dim answer2 As MsgBoxResult
        answer2 = MsgBox("¿Seguro que quieres mandar el documento a toda la empresa seleccionada?", vbYesNo, "¿Esta seguro?")
        If answer2 = vbNo Then
            MsgBox("Envio cancelado.")
            Exit Sub
        End If

        ' For example, "HORECA" gives "9"; any other label leaves empmasiva with its previous
        ' value.
        Select Case ComboBox1VFCI.Text
            Case "ETT"
                empmasiva = "1"
            Case "OUTSOURCING"
                empmasiva = "3"
            Case "ALDETALLE"
                empmasiva = "5"
            Case "RIARYS"
                empmasiva = "6"
            Case "HORECA"
                empmasiva = "9"
        End Select
        ' Both flags are set before envioDocumento is called.
        esmasivo = 1
        envioDocumento()
    End Sub
End Class
