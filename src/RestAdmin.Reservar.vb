' Handles the reservation screen. Enter-key handlers move focus along a fixed field order. A
' picture-box click switches the reserved flag on the selected Restauracion rows. Typing more than
' three characters in TextBox6RESADM lists matching clients in DataGridView2RESADM, and
' double-clicking a result fills the client code and name fields. The reservation updates use
' CadenaConexionPrivavia, and the client search uses CadenaConexionSYDANIA.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Partial Public Class RestAdmin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enter moves focus in the chain DateTimePickerra1, DateTimePickerra2, TextBox3RESADM,
    ''' TextBox1RESADM, TextBox4RESADM, TextBox6RESADM. Setting e.Handled stops the Enter character
    ''' from reaching the control.
    ''' </summary>
    Private Sub DateTimePicker1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DateTimePickerra1.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
            Me.ActiveControl = DateTimePickerra2
        End If

    End Sub

    Private Sub DateTimePicker2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DateTimePickerra2.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
            Me.ActiveControl = TextBox3RESADM
        End If
    End Sub

    Private Sub TextBox3_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox3RESADM.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
            Me.ActiveControl = TextBox1RESADM
        End If
    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1RESADM.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
            Me.ActiveControl = TextBox4RESADM

        End If
    End Sub

    Private Sub TextBox4_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4RESADM.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
            Me.ActiveControl = TextBox6RESADM
        End If
    End Sub

    ''' <summary>
    ''' This handler starts a separate Enter chain: TextBox5RESADM, then CheckBox1RESADM, then
    ''' CheckBox2RESADM, ending on PictureBox3RESADM.
    ''' </summary>
    Private Sub TextBox5_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox5RESADM.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
            Me.ActiveControl = CheckBox1RESADM

        End If
    End Sub

    Private Sub CheckBox1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CheckBox1RESADM.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
            Me.ActiveControl = CheckBox2RESADM
        End If
    End Sub

    Private Sub CheckBox2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CheckBox2RESADM.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
            Me.ActiveControl = PictureBox3RESADM
        End If
    End Sub
    ''' <summary>
    ''' Switches the reservation state of each selected row, using its contabilizada and CPD cells.
    ''' Each row's update runs at once, so rows handled before an early exit stay changed.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1RESADM.Click

        Dim correcto As Integer = 0

        ' One connection serves every update in the loop, and Using disposes it even when Exit Sub
        ' leaves early.
        Using cn As SqlConnection = New SqlConnection(CadenaConexionPrivavia)
        cn.Open()

        Dim nRangos As DataGridViewSelectedRowCollection
        nRangos = DataGridView1RESADM.SelectedRows

        Dim MiFila As DataGridViewRow
        Dim registro
        For Each MiFila In DataGridView1RESADM.SelectedRows

            If MiFila.Selected Then
                ' Unconfirmed rows are reported by ID and skipped, and the loop goes on to the
                ' next row.
                If MiFila.Cells("confirmado").Value = "N" Then
                    registro = MiFila.Cells("ID").Value
                    MsgBox("no esta confirmada la petición '" & registro & "'")
                    registro = ""
                Else

                    ' A reserved row with a null CPD matches neither branch and is left as it is.
                    If MiFila.Cells("contabilizada").Value = "S" Then
                        If MiFila.Cells("CPD").Value IsNot DBNull.Value Then
                            ' The test is against the exact text "0 ", trailing space included.
                            ' Any other CPD value stops the whole loop, and rows after this one
                            ' are not touched.
                            If MiFila.Cells("CPD").Value <> "0 " Then
                                MsgBox("Ya tiene contrato, no se ni reservar ni desreservar", MsgBoxStyle.Critical)
                                cn.Close()
                                Exit Sub
                            Else
                                registro = MiFila.Cells("ID").Value
                                ' Fill runs the UPDATE. It returns no result set, so dt stays
                                ' empty and serves only to run the command.
                                Dim instruccion As SqlCommand = New SqlCommand("update Restauracion set CONTABILIZADA ='N' from Restauracion where id = @id", cn)
                                instruccion.Parameters.AddWithValue("@id", registro)
                                Dim rst As SqlDataAdapter = New SqlDataAdapter(instruccion)
                                Dim dt As New DataTable()
                                rst.Fill(dt)
                                registro = ""
                            End If
                        End If

                    Else
                        registro = MiFila.Cells("ID").Value

                        ' Marks the row as reserved and records when and by whom.
                        Dim instruccion As SqlCommand = New SqlCommand("update Restauracion set CONTABILIZADA ='S', FECHARESERVA = @fecha, USUARIORESERVA = @usuario from Restauracion where id = @id", cn)
                        ' The timestamp is sent as text in the current culture's format, not as a
                        ' date parameter.
                        instruccion.Parameters.AddWithValue("@fecha", CStr(Date.Now))
                        instruccion.Parameters.AddWithValue("@usuario", NOMBREACCESO)
                        instruccion.Parameters.AddWithValue("@id", registro)
                        Dim rst As SqlDataAdapter = New SqlDataAdapter(instruccion)
                        Dim dt As New DataTable()
                        rst.Fill(dt)
                        registro = ""

                        correcto = correcto + 1
                    End If

                End If

            End If

        Next

        cn.Close()
        End Using

    End Sub

    Private Sub TextBox6_TextChanged(sender As Object, e As EventArgs) Handles TextBox6RESADM.TextChanged
        ' The search starts only from the fourth character. For example, "abc" does nothing and
        ' "abcd" queries.
        If TextBox6RESADM.TextLength > 3 Then
            DataGridView2RESADM.Visible = True

            Dim Cn2 As SqlConnection
            Cn2 = New SqlConnection(CadenaConexionSYDANIA)

            Cn2.Open()
            If Cn2.State = ConnectionState.Open Then
                Cursor = Cursors.WaitCursor
            Else
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Exit Sub
            End If
            ' Lists unblocked clients of the current company whose name contains the typed text
            ' anywhere, sorted by name. For example, "abcd" matches "xabcdy".
            Dim Cmd2 As SqlCommand = New SqlCommand("SELECT CLCODIGO, CLNOMBRE FROM CLIENTES WHERE (CLBLOQUEADO <> 'S' )  AND CLNOMBRE LIKE '%' + @nombre + '%' 
                                         And (clEMPRESA = @empresa ) ORDER BY CLNOMBRE", Cn2)
            Cmd2.Parameters.AddWithValue("@nombre", TextBox6RESADM.Text)
            Cmd2.Parameters.AddWithValue("@empresa", valorEmpresa)
            Dim datatabla2 As New DataTable()
            Dim rst2 As SqlDataAdapter = New SqlDataAdapter(Cmd2)
            ' On a failed query, the cursor is restored and the exception is passed on. Finally
            ' closes the connection either way.
            Try
                rst2.Fill(datatabla2)
            Catch
                Cursor = Cursors.Default
                Throw
            Finally
                Cn2.Close()
            End Try
            ' The old cell selection is cleared before the data source is replaced.
            If (DataGridView2RESADM.CurrentCell IsNot Nothing) Then
                DataGridView2RESADM.CurrentCell.Selected = False
            End If

            DataGridView2RESADM.DataSource = datatabla2

            DataGridView2RESADM.EnableHeadersVisualStyles = False
            DataGridView2RESADM.SelectionMode = DataGridViewSelectionMode.FullRowSelect

            DataGridView2RESADM.ColumnHeadersVisible = False
            ' Column 0 holds the client code; width 0 hides it but keeps it readable for the
            ' double-click handler.
            DataGridView2RESADM.Columns(0).Width = 0
            DataGridView2RESADM.Columns(1).Width = 240


            Cursor = Cursors.Default
        End If
    End Sub
    Private Sub DataGridView2_CellContentDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2RESADM.CellContentDoubleClick

        TextBox4RESADM.Text = Convert.ToString(DataGridView2RESADM.CurrentRow.Cells(0).Value)
        ' Setting this text fires TextChanged again, which re-runs the search and shows the grid.
        ' The grid must therefore be hidden after this line, not before.
        TextBox6RESADM.Text = Convert.ToString(DataGridView2RESADM.CurrentRow.Cells(1).Value)
        DataGridView2RESADM.Visible = False
    End Sub
    ''' <summary>
    ''' Clears the client code, the client name and TextBox2RESADM.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        TextBox4RESADM.Text = ""
        TextBox6RESADM.Text = ""
        TextBox2RESADM.Text = ""
    End Sub
End Class
