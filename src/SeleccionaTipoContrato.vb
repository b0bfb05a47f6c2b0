' Confirms the contract type chosen for a worker and hands it back through shared variables such
' as SelecTipoContrato, tcdnisus, tcnomsus, tcmotivosus, tcsssus and CheckPrev. A SUSTITUCION
' choice first needs the replaced person's DNI/NIE, name and reason. Both the confirm click and
' each combo change then query TRABAJADOR to see whether the worker is fixed-discontinuous in
' company 1. That result blocks TEMPORAL for such workers and SUSTITUCION for everyone else.
' Cancelling clears SelecTipoContrato, so the caller can tell a cancel from a confirm.
Imports System.Data.SqlClient

Public Class SeleccionaTipoContrato
    ''' <summary>
    ''' Shared by both lookups; Fill opens and closes the connection itself when it is closed.
    ''' </summary>
    Dim ConexionSYDANIA As New SqlConnection(CadenaConexionSYDANIA)

    Private Sub PictureBox2NPI_Click(sender As Object, e As EventArgs) Handles PictureBox2NPI.Click

        ' Each missing required field blanks its own variable and stops before the type is stored.
        ' Fields already accepted keep their values.
        If ComboBox4NPItc.Text = "SUSTITUCION" Then
            If TextBox1sustc.Text = "" Then
                MsgBox("Hay que poner el DNI/NIE de a quien hay que sustituir")
                tcdnisus = ""
                Exit Sub
            Else
                tcdnisus = TextBox1sustc.Text
            End If

            If TextBox2sustc.Text = "" Then
                MsgBox("Hay que poner el nombre de a quien hay que sustituir")
                tcnomsus = ""
                Exit Sub
            Else
                tcnomsus = TextBox2sustc.Text
            End If

            If TextBox4sustc.Text = "" Then
                MsgBox("Hay que poner el motivo de la sustitución")
                tcmotivosus = ""
                Exit Sub
            Else
                tcmotivosus = TextBox4sustc.Text
            End If

            ' The social security number is optional, so an empty box just stores an empty string.
            If TextBox3sustc.Text <> "" Then
                tcsssus = TextBox3sustc.Text
            Else
                tcsssus = ""
            End If

        End If

        ' Stored before the worker check, so the variable already holds the chosen text even when
        ' a rejection below keeps the form open.
        SelecTipoContrato = ComboBox4NPItc.Text

        Dim CmdFyD As SqlCommand = New SqlCommand("select * from TRABAJADOR where TRTRABAJADOR = @IdTra AND TREMPRESA = '1' AND TRFIJODISCONTINUO = 'S'", ConexionSYDANIA)
        ' Concatenating with "" passes the id as a string. A Nothing id becomes "" and matches no
        ' row.
        CmdFyD.Parameters.AddWithValue("@IdTra", "" & ResIdTraPeticion)
        Dim DaFyD As New SqlDataAdapter(CmdFyD)
        Dim DtFyD As New DataTable
        Dim RcFyD As Integer

        Try
            DaFyD.Fill(DtFyD)
        Catch ex As Exception
            MsgBox("Error al verificar si es fijo/discontinuo")
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' Any row at all means the worker is fixed-discontinuous; zero rows means not.
        RcFyD = DtFyD.Rows.Count

        ' Rejection resets the combo to FIJO/DISCONTINUO and returns without closing, so the user
        ' must confirm again.
        If ComboBox4NPItc.Text = "TEMPORAL" Then
            If RcFyD > 0 Then
                MsgBox("Es fijo/discontinuo, no se puede hacer temporal")
                Me.Cursor = Cursors.Default
                ComboBox4NPItc.Text = "FIJO/DISCONTINUO"
                Exit Sub
            End If
        End If

        If ComboBox4NPItc.Text = "SUSTITUCION" Then
            If RcFyD = 0 Then
                MsgBox("NO es fijo/discontinuo, no se puede hacer un contrato de sustitución desde aqui, hay que hacerla desde nueva petición")
                Me.Cursor = Cursors.Default
                ComboBox4NPItc.Text = "FIJO/DISCONTINUO"
                Exit Sub
            End If
        End If

        Me.Close()
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        ' Empty text marks the dialog as cancelled.
        SelecTipoContrato = ""
        Me.Close()
    End Sub

    ''' <summary>
    ''' The panel with the substitution fields is shown only for SUSTITUCION. The same check as the
    ''' confirm button runs here to give feedback as soon as the choice changes.
    ''' </summary>
    Private Sub ComboBox4NPItc_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4NPItc.SelectedIndexChanged
        If ComboBox4NPItc.Text = "SUSTITUCION" Then
            Panel7sustc.Visible = True
        Else
            Panel7sustc.Visible = False
        End If

        Dim CmdFyD1 As SqlCommand = New SqlCommand("select * from TRABAJADOR where TRTRABAJADOR = @IdTra AND TREMPRESA = '1' AND TRFIJODISCONTINUO = 'S'", ConexionSYDANIA)
        CmdFyD1.Parameters.AddWithValue("@IdTra", "" & ResIdTraPeticion)
        Dim DaFyD1 As New SqlDataAdapter(CmdFyD1)
        Dim DtFyD1 As New DataTable
        Dim RcFyD1 As Integer

        Try
            DaFyD1.Fill(DtFyD1)
        Catch ex As Exception
            MsgBox("Error al verificar si es fijo/discontinuo")
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        RcFyD1 = DtFyD1.Rows.Count

        If ComboBox4NPItc.Text = "TEMPORAL" Then
            If RcFyD1 > 0 Then
                MsgBox("Es fijo/discontinuo, no se puede hacer temporal")
                Me.Cursor = Cursors.Default
                ComboBox4NPItc.Text = "FIJO/DISCONTINUO"
                Exit Sub
            End If
        End If

        If ComboBox4NPItc.Text = "SUSTITUCION" Then
            If RcFyD1 = 0 Then
                MsgBox("NO es fijo/discontinuo, no se puede hacer un contrato de sustitución desde aqui, hay que hacerla desde nueva petición")
                Me.Cursor = Cursors.Default
                ComboBox4NPItc.Text = "FIJO/DISCONTINUO"
                Exit Sub
            End If
        End If


    End Sub

    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxInPrev.CheckedChanged
        ' These two boxes act as a pair. Ticking one unticks the other, and CheckPrev becomes 0
        ' here or 1 below. Unticking a box leaves CheckPrev unchanged.
        If CheckBoxInPrev.Checked = True Then
            CheckBoxPrev.Checked = False
            CheckPrev = 0
        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxPrev.CheckedChanged
        If CheckBoxPrev.Checked = True Then
            CheckBoxInPrev.Checked = False
            CheckPrev = 1
        End If
    End Sub

    Private Sub SeleccionaTipoContrato_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Resets the flag each time the form opens, so a value from a previous use does not carry
        ' over.
        CheckPrev = 0
    End Sub
End Class
