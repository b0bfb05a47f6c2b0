' On load, the form fills three combo boxes from the PROMOCIONES, TIPOCURSO and PROFESORES tables
' over ConexionPrivavia, each sorted by name, showing the name and holding the ID as value. After
' each box is bound, its selected ID is copied into selpromol, seltipcurl or selprofl. Load and
' the ComboBox4VPETTl change handler share one mapping from company text to a code string in
' valorEmpresal. A failed query shows a message and ends the load, leaving later boxes unfilled.
Imports System.Data.SqlClient
Imports System.Data
Imports System.Security
Imports System.Security.Cryptography
Partial Public Class ListadoCursos
    Inherits System.Windows.Forms.Form

    Private Sub ListadoCursos_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Fill opens and closes the connection itself when it starts closed, so no explicit Open
        ' is needed here.
        Dim Consulta As New SqlCommand("SELECT  [PROID],[PRONOMBRE] FROM [PRIVAVIA].[dbo].[PROMOCIONES] order by PRONOMBRE", ConexionPrivavia)
        Dim Adaptador As New SqlDataAdapter(Consulta)
        Dim Dt As New DataTable
        Try
            Adaptador.Fill(Dt)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar promociones", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        With ComboBox4ncul
            .DataSource = Dt
            .DisplayMember = "PRONOMBRE"
            .ValueMember = "PROID"
            .Select()
        End With

        ' Read straight after binding, SelectedValue is the first row's PROID in name order, or
        ' Nothing when the table is empty.
        selpromol = ComboBox4ncul.SelectedValue

        Dim Consulta2 As New SqlCommand("SELECT  [TCID],[TCNOMBRE] FROM [PRIVAVIA].[dbo].[TIPOCURSO] order by TCNOMBRE", ConexionPrivavia)
        Dim Adaptador2 As New SqlDataAdapter(Consulta2)
        Dim Dt2 As New DataTable
        Try
            Adaptador2.Fill(Dt2)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar los tipos de curso", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        With ComboBox2ncul
            .DataSource = Dt2
            .DisplayMember = "TCNOMBRE"
            .ValueMember = "TCID"
            .Select()
        End With

        seltipcurl = ComboBox2ncul.SelectedValue

        Dim Consulta3 As New SqlCommand("SELECT [PROFID],[PROFNOMBRE] FROM [PRIVAVIA].[dbo].[PROFESORES] order by profnombre", ConexionPrivavia)
        Dim Adaptador3 As New SqlDataAdapter(Consulta3)
        Dim Dt3 As New DataTable
        Try
            Adaptador3.Fill(Dt3)
        Catch ex As Exception
            MsgBox("No se ha podido encontrar los profesores", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        With ComboBox1ncul
            .DataSource = Dt3
            .DisplayMember = "PROFNOMBRE"
            .ValueMember = "PROFID"
            .Select()
        End With

        selprofl = ComboBox1ncul.SelectedValue

        ' Each Select call above moved focus, so this returns focus to the promotions box.
        ComboBox4ncul.Select()

        ' Text matching no case leaves valorEmpresal unchanged; for example "EDUCA" gives "4".
        Select Case ComboBox4VPETTl.Text
            Case "ETT"
                valorEmpresal = "1"
            Case "OUTSOURCING"
                valorEmpresal = "3"
            Case "ALDETALLE"
                valorEmpresal = "5"
            Case "RIARYS"
                valorEmpresal = "6"
            Case "EDUCA"
                valorEmpresal = "4"
        End Select

    End Sub
    ''' <summary>
    ''' Repeats the load mapping so valorEmpresal follows the user's choice; both lists must change
    ''' together.
    ''' </summary>
    Private Sub ComboBox4VPETT_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4VPETTl.SelectedIndexChanged
        Select Case ComboBox4VPETTl.Text
            Case "ETT"
                valorEmpresal = "1"
            Case "OUTSOURCING"
                valorEmpresal = "3"
            Case "ALDETALLE"
                valorEmpresal = "5"
            Case "RIARYS"
                valorEmpresal = "6"
            Case "EDUCA"
                valorEmpresal = "4"
        End Select
    End Sub
End Class
