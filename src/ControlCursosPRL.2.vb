Imports System.Data.SqlClient


Partial Public Class ControlCursosPRL
    Inherits System.Windows.Forms.Form

    Public Class ResultadoGrid
        Public Property Empresa As Integer
        Public Property SYDANIA As String
        Public Property Nombre As String
        Public Property Curso As String
        Public Property Estado As String
        Public Property Porcentaje As String
        Public Property Telefono As String

    End Class

    ''' <summary>
    ''' Example: choosing "Valencia" stores centre code 46.
    ''' </summary>
    Private Sub ComboBoxcentcu_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxcentcu.SelectedIndexChanged
        TextBox8VPETTt.Text = ""
        Select Case ComboBoxcentcu.Text
            Case "Madrid"
                valorCentroacut = 1
            Case "Malaga"
                valorCentroacut = 2
            Case "Sevilla"
                valorCentroacut = 3
            Case "Barcelona"
                valorCentroacut = 8
            Case "Valencia"
                valorCentroacut = 46
            Case "Bilbao"
                valorCentroacut = 48
        End Select
    End Sub

    ''' <summary>
    ''' Only checking the box changes the filters. Unchecking it leaves the hidden controls hidden.
    ''' </summary>
    Private Sub CheckBoxsincontra2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxsincontra2.CheckedChanged
        If CheckBoxsincontra2.Checked = True Then
            CheckBoxsoloactvtc.Checked = False
            Labelhastcc.Visible = False
            Labeldescc.Visible = False
            DateTimePicker1cur.Visible = False
            DateTimePicker2cur.Visible = False
            CheckBoxvertodoscu.Checked = False
            Labelentre.Visible = True

        End If
    End Sub

    Private Sub TextBox2VPETTact_TextChanged(sender As Object, e As EventArgs) Handles TextBox2VPETTact.TextChanged
        Me.TopMost = True
        ' Searching starts only from the fourth character, so one to three characters leave the
        ' list and its last results unchanged.
        If Len(TextBox2VPETTact.Text) > 3 Then

            Select Case ComboBox4empcu.Text
                Case "ETT"
                    valorEmpresaacut = "1"
                Case "OUTSOURCING"
                    valorEmpresaacut = "3"
                Case "ALDETALLE"
                    valorEmpresaacut = "5"
                Case "RIARYS"
                    valorEmpresaacut = "6"
                Case "HORECA"
                    valorEmpresaacut = "9"
            End Select

            Select Case ComboBoxcentcu.Text
                Case "Madrid"
                    valorCentroacut = 1
                Case "Malaga"
                    valorCentroacut = 2
                Case "Sevilla"
                    valorCentroacut = 3
                Case "Barcelona"
                    valorCentroacut = 8
                Case "Valencia"
                    valorCentroacut = 46
                Case "Bilbao"
                    valorCentroacut = 48
            End Select


            ListBox1VPETTact.Visible = True
            Me.Cursor = Cursors.WaitCursor

            ' The name matches anywhere in the full name. Rows with trestructura 'S' or
            ' trbloqueado other than 'N' are excluded, and NULL in either column counts as
            ' allowed.
            Dim sql = "SELECT TRNOMBRECOMPLETO, TRTRABAJADOR,trcodigo,trnif FROM TRABAJADOR WHERE (trestructura <> 'S' or trestructura is null) AND 
            (trbloqueado = 'N' or trbloqueado is null) and 
            (trabajador.trnombrecompleto like N'%' + @nombre + N'%') and trempresa = @empresa and TRcentro = @centro 
            ORDER BY TRNOMBRECOMPLETO"

            Dim sqlComand As New SqlCommand(sql, ConexionSYDANIA)
            ' The typed text goes through a parameter, but LIKE still treats % and _ inside it as
            ' wildcards.
            sqlComand.Parameters.Add("@nombre", SqlDbType.NVarChar).Value = TextBox2VPETTact.Text
            sqlComand.Parameters.Add("@empresa", SqlDbType.VarChar).Value = Convert.ToString(valorEmpresaacut)
            sqlComand.Parameters.Add("@centro", SqlDbType.VarChar).Value = Convert.ToString(valorCentroacut)
            Dim dt As New DataTable
            Dim daTodo As SqlDataAdapter
            daTodo = New SqlDataAdapter(sqlComand)
            Try
                daTodo.Fill(dt)
            Catch ex As Exception
                ' On failure the list keeps its previous contents and stays visible.
                MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
            With ListBox1VPETTact
                .DataSource = dt
                .DisplayMember = "TRNOMBRECOMPLETO"
                ' The click handler reads trcodigo through SelectedValue, so this must name the
                ' code column.
                .ValueMember = "trcodigo"
                .Text = "Selecciona Trabajador"
            End With
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub ListBox1VPETTact_Click(sender As Object, e As EventArgs) Handles ListBox1VPETTact.Click
        TextBox1VPETTact.Text = CStr(ListBox1VPETTact.SelectedValue)
        Me.Cursor = Cursors.WaitCursor


        ' The codes are read again from the combos because the user may have changed them since
        ' the search. A worker listed under the old company or centre then returns no row here.
        Select Case ComboBox4empcu.Text
            Case "ETT"
                valorEmpresaacut = "1"
            Case "OUTSOURCING"
                valorEmpresaacut = "3"
            Case "ALDETALLE"
                valorEmpresaacut = "5"
            Case "RIARYS"
                valorEmpresaacut = "6"
            Case "HORECA"
                valorEmpresaacut = "9"
        End Select

        Select Case ComboBoxcentcu.Text
            Case "Madrid"
                valorCentroacut = 1
            Case "Malaga"
                valorCentroacut = 2
            Case "Sevilla"
                valorCentroacut = 3
            Case "Barcelona"
                valorCentroacut = 8
            Case "Valencia"
                valorCentroacut = 46
            Case "Bilbao"
                valorCentroacut = 48
        End Select
        Dim sqlComand As New SqlCommand("SELECT TRNUMSS,trtrabajador,TRNOMBRECOMPLETO,TRCODIGO,trnif FROM dbo.Trabajador 
        WHERE trcodigo = @codigo and trEMPRESA = @empresa and TRcentro = @centro", ConexionSYDANIA)
        sqlComand.Parameters.Add("@codigo", SqlDbType.VarChar).Value = TextBox1VPETTact.Text
        sqlComand.Parameters.Add("@empresa", SqlDbType.VarChar).Value = Convert.ToString(valorEmpresaacut)
        sqlComand.Parameters.Add("@centro", SqlDbType.VarChar).Value = Convert.ToString(valorCentroacut)
        Dim daTodos As New SqlDataAdapter(sqlComand)
        Dim dt As New DataTable
        Try
            daTodos.Fill(dt)
        Catch ex As Exception
            MsgBox("No se ha podido obtener los datos del trabajador", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        ' With no matching row the fields keep their current text and the list stays open.
        If dt.Rows.Count = 0 Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' Assigning the name raises TextChanged, which runs the name search again and makes the
        ' list visible. Hiding the list must therefore come after this line.
        TextBox2VPETTact.Text = Convert.ToString(dt.Rows(0).Item("TRNOMBRECOMPLETO"))
        TextBox1VPETTact.Text = Convert.ToString(dt.Rows(0).Item("trcodigo"))
        TextBoxtrnif.Text = Convert.ToString(dt.Rows(0).Item("trnif"))
        ListBox1VPETTact.Visible = False
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub CheckBoxVerclicc_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxVerclicc.CheckedChanged
        ' Any text typed in the panel is discarded on every toggle, checked or not.
        TextBox11VPETTt.Text = ""
        If CheckBoxVerclicc.Checked = True Then
            Panel5.Visible = True
        Else
            Panel5.Visible = False
        End If
    End Sub
End Class
