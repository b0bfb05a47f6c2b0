' Looks up the clicked name from the responsible-person list in RESPONSABLES for the current
' client, company and centre, then stores the trimmed match as the requester and shows it in the
' text box.
Imports System.Data.SqlClient

Partial Public Class NuevaPeticion
    Inherits System.Windows.Forms.Form

    Private Sub ListBox6_Click(sender As Object, e As EventArgs) Handles ListBox6NPI.Click
        ' Set before the query so the raw selection stays as the requester if the lookup fails or
        ' finds nothing; a match later replaces it with the trimmed name.
        AsignacionVariables.PedidoPor = ListBox6NPI.SelectedValue
        Dim QueryNombre As New SqlCommand("SELECT RESPONSABLE FROM RESPONSABLES WHERE IDCLIENTE = @IDCLIENTE AND IDEMPRESA = @IDEMPRESA AND IDCENTRO = @IDCENTRO AND 
        RESPONSABLE = @RESPONSABLE", ConexionPrivavia)
        QueryNombre.Parameters.AddWithValue("@IDCLIENTE", CStr(AsignacionVariables.CliNP))
        QueryNombre.Parameters.AddWithValue("@IDEMPRESA", AsignacionVariables.ValorEmpresaNP)
        QueryNombre.Parameters.AddWithValue("@IDCENTRO", AsignacionVariables.valorCentroNP)
        QueryNombre.Parameters.AddWithValue("@RESPONSABLE", CStr(ListBox6NPI.SelectedValue))
        Dim dar As New SqlDataAdapter(QueryNombre)
        Dim dt As New DataTable
        Try
            dar.Fill(dt)
        Catch ex As Exception
            ' A database error exits here without hiding the list, so the user can pick again.
            MsgBox("No se ha podido encontrar al responsable", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' Only the first row is used, and a null name counts as no match.
        If dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0)("RESPONSABLE")) Then
            AsignacionVariables.PedidoPor = Trim(Convert.ToString(dt.Rows(0)("RESPONSABLE")))
            TextBox5NPI.Text = Trim(Convert.ToString(dt.Rows(0)("RESPONSABLE")))
        Else
            MsgBox("Este cliente no tiene responsables")
            ListBox6NPI.Visible = False
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        Me.Cursor = Cursors.Default
        ListBox6NPI.Visible = False

    End Sub

End Class
