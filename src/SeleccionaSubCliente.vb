' Fills a grid with the unblocked sub-centres of the client in Cli, for the company and centre in
' valorEmpresa and valorCentro, leaving out a fixed list of placeholder names. Rows are ticked one
' at a time by clicking or all at once with CheckBox1. Button1 then stores a SQL filter fragment
' built from the ticked rows in the shared CadenaSublientes and closes the form.
Imports System.Data.SqlClient
Public Class SeleccionaSubCliente
    Private Sub SeleccionaSubCliente_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        contar = 1

        Dim connection As New SqlConnection(CadenaConexionSYDANIA)
        connection.Open()
        If connection.State = ConnectionState.Open Then
            Me.Cursor = Cursors.WaitCursor
        Else
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Try

        Dim cmd As New SqlCommand("SELECT cencli.cclnombre, cencli.cclCENTROCLIENTE FROM clientes INNER JOIN
                      cencli ON clientes.clempresa = cencli.cclempresa AND clientes.clcentro = cencli.cclcentro AND clientes.clcodigo = cencli.cclcodigo
                        WHERE (clientes.clcodigo = @cliente) AND (CLEMPRESA = @empresa AND CLCENTRO = @centro) AND
                        CCLNOMBRE <> '.' AND CCLNOMBRE <> ',' AND CCLNOMBRE <> '0'  AND CCLNOMBRE <> '1'  and (cencli.cclbloqueado = 'N' or cencli.cclbloqueado is null)
                        AND CCLNOMBRE <> 'A' AND CCLNOMBRE <> 'Centro cliente 0' AND CCLNOMBRE NOT LIKE  '%NO VALE%'  AND CCLNOMBRE <> 'Sub centro coste 0'
                        AND CCLNOMBRE <> 'CENTRO' AND CCLNOMBRE <> 'CENTRO 1' AND CCLNOMBRE <> 'CENTRO 3' AND CCLNOMBRE NOT LIKE  '%NOOO%' 
                        AND CCLNOMBRE <> 'R.'", connection)
        ' A Nothing global is sent as an empty string, so each parameter always carries a value.
        cmd.Parameters.AddWithValue("@cliente", If(Cli, ""))
        cmd.Parameters.AddWithValue("@empresa", If(valorEmpresa, ""))
        cmd.Parameters.AddWithValue("@centro", If(valorCentro, ""))
        Dim dataAdapter As New SqlDataAdapter(cmd)
        Dim dt As New DataTable()
        dataAdapter.Fill(dt)
        DataGridView1.DataSource = dt
        ' These indexes count the tick column at position 0 that CellClick toggles, so 1 is
        ' cclnombre and 2 is the hidden cclCENTROCLIENTE code.
        DataGridView1.Columns(1).HeaderText = "Subcliente"
        DataGridView1.Columns(1).Width = 300
        DataGridView1.Columns(2).Visible = False
        Finally
        ' Runs even when Fill throws, so the cursor is restored and the connection closed.
        Me.Cursor = Cursors.Default
        connection.Close()
        End Try


    End Sub
    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick

        ' Header clicks report row index -1 and are ignored.
        If e.RowIndex < 0 Then Exit Sub
        ' A cell never ticked holds Nothing, which compares as False here, so the first click
        ' ticks it.
        If DataGridView1.Rows(e.RowIndex).Cells(0).Value = True Then
            DataGridView1.Rows(e.RowIndex).Cells(0).Value = False
        Else
            DataGridView1.Rows(e.RowIndex).Cells(0).Value = True
        End If

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        CadenaSublientes = ""
        For Each fila As DataGridViewRow In DataGridView1.Rows
            If (fila.Cells("OK").Value = True) Then


                Dim Vble = fila.Cells("cclCENTROCLIENTE").Value
                ' CLIE2 ends up with the name of the last ticked row in grid order.
                CLIE2 = fila.Cells("cclnombre").Value

                ' Codes are trimmed and single quotes are doubled for the SQL literal, so ticked
                ' codes 01 and 02 give idsubcliente = '01' OR idsubcliente = '02'.
                If CadenaSublientes = "" Then
                    CadenaSublientes = "idsubcliente = '" & Replace(Trim(Vble), "'", "''") & "'"
                Else
                    CadenaSublientes = CadenaSublientes & " OR idsubcliente = '" & Replace(Trim(Vble), "'", "''") & "'"
                End If
            End If

        Next
        ' The result is wrapped as AND (...) so it can be appended to a WHERE clause. With nothing
        ' ticked it stays empty and adds no filter.
        If CadenaSublientes <> "" Then
            CadenaSublientes = " AND (" & CadenaSublientes & ")"
        End If

        Me.Close()
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged

        ' Toggling the box throws away any fragment built earlier, so the filter stays empty until
        ' Button1 is pressed.
        CadenaSublientes = ""
        For Each fila As DataGridViewRow In DataGridView1.Rows


            If CheckBox1.Checked = False Then
                fila.Cells("OK").Value = False
            Else
                fila.Cells("OK").Value = True

            End If

        Next

    End Sub
End Class
