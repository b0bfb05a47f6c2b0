' Looks up payroll concept history rows for one company, year and month and shows them in a grid,
' optionally narrowed by a client code and a comma-separated list of concept codes. The button
' handler maps the combo box texts to numeric codes, builds a query with parameters for year,
' client and each concept, fills a DataTable and binds it, then relabels and colors the thirteen
' columns. The dtLimpia field carries the previously bound table so its rows can be cleared before
' a new search runs.
Imports System
Imports System.Data
Imports System.Data.SqlClient

Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Drawing.Printing
Imports System.Deployment.Application
Imports System.Linq.Expressions

Public Class RevisionConceptoaNomina
    ''' <summary>
    ''' Holds the table bound by the previous search, so its rows can be emptied before the grid is
    ''' rebound.
    ''' </summary>
    Dim dtLimpia As DataTable = New DataTable

    Private Sub Button1u_Click(sender As Object, e As EventArgs) Handles Button1u.Click

        Me.Cursor = Cursors.WaitCursor

        ' Maps the company label to the numeric code written straight into the query text, e.g.
        ' "OUTSOURCING" gives "3" and so "hnempresa = 3".
        Dim valxemplp As Object
        Select Case ComboBoxantur.Text
            Case "ETT"
                valxemplp = "1"
            Case "OUTSOURCING"
                valxemplp = "3"
            Case "ALDETALLE"
                valxemplp = "5"
            Case "RIARYS"
                valxemplp = "6"
        End Select

        Dim mesliq As Object
        ' Maps the month name to 1–12, e.g. "MARZO" gives "3", which is written directly into the
        ' hnmesliq condition.
        Select Case ComboBox7mesr.Text
            Case "ENERO"
                mesliq = "1"
            Case "FEBRERO"
                mesliq = "2"
            Case "MARZO"
                mesliq = "3"
            Case "ABRIL"
                mesliq = "4"
            Case "MAYO"
                mesliq = "5"
            Case "JUNIO"
                mesliq = "6"
            Case "JULIO"
                mesliq = "7"
            Case "AGOSTO"
                mesliq = "8"
            Case "SEPTIEMBRE"
                mesliq = "9"
            Case "OCTUBRE"
                mesliq = "10"
            Case "NOVIEMBRE"
                mesliq = "11"
            Case "DICIEMBRE"
                mesliq = "12"
        End Select

        ' This check runs before anything is cleared or opened, so the grid keeps its last results
        ' when no concepts are entered.
        If TextBoxconcp.Text = "" Then
            MsgBox("No has puesto conceptos")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Empties the old table's rows and unbinds it, so stale rows are gone even if the new
        ' query fails.
        dtLimpia = DataGridViewanticiposu.DataSource
        If dtLimpia IsNot Nothing Then
            dtLimpia.Rows.Clear()
        End If
        DataGridViewanticiposu.DataSource = Nothing

        Dim filclir As String = ""
        ' The client condition is added only when the box has text, and @cliente is bound below
        ' under the same test; the two tests must stay in step.
        If Not TextBoxclir.Text = "" Then filclir = " and ctcliente = @cliente"

        Dim filconcp As String = ""
        ' Each comma piece gets its own placeholder, e.g. "A1, 'B2'" gives "in
        ' (@concepto0,@concepto1)", bound below to "A1" and "B2" once spaces and single quotes are
        ' trimmed.
        Dim conceptos As String() = TextBoxconcp.Text.Split(","c)
        If Not TextBoxconcp.Text = "" Then
            Dim nombresconcp As New List(Of String)
            For n As Integer = 0 To conceptos.Length - 1
                nombresconcp.Add("@concepto" & n)
            Next
            filconcp = " and hnconcepto in (" & String.Join(",", nombresconcp) & ")"
        End If

        Dim connectionsh = New SqlConnection(CadenaConexionPrivavia) : Dim commandsh As SqlCommand : Dim dtsh As DataTable : Dim adaptersh As SqlDataAdapter

        ' If the connection cannot open, the user is told, the cursor is restored and the search
        ' stops.
        Try
            connectionsh.Open()
        Catch ex As Exception
            MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        ' The join to contra on company and contract is what makes ctcliente available to the
        ' client filter; only the year and the optional filters are parameters.
        commandsh = New SqlCommand("SELECT hnempresa,hncentro,hncontrato,hnanyoliq,hnmesliq,hntiponom,hnnumnom,hnnumero,hnsecuencia,
        hnconcepto,hnunidades,hnprecio,hnimporte
        FROM no3001.dbo.hiscon
        inner join no3001.dbo.contra on hnempresa = ctempresa and hncontrato = ctcontrato
        where hnanyoliq = @anyo and hnmesliq = " & mesliq & " and hnempresa = " & valxemplp & "
        " & filclir & " " & filconcp & "", connectionsh)

        commandsh.Parameters.AddWithValue("@anyo", ComboBox5anor.Text)
        If Not TextBoxclir.Text = "" Then commandsh.Parameters.AddWithValue("@cliente", TextBoxclir.Text)
        If Not TextBoxconcp.Text = "" Then
            For n As Integer = 0 To conceptos.Length - 1
                commandsh.Parameters.AddWithValue("@concepto" & n, conceptos(n).Trim().Trim("'"c))
            Next
        End If

        adaptersh = New SqlDataAdapter(commandsh)

        dtsh = New DataTable

        ' On a fill error the connection is closed and the grid is left unbound, since it was
        ' cleared earlier.
        Try
            adaptersh.Fill(dtsh)
        Catch ex As Exception
            MsgBox("Error al sacar los datos de la revisión")
            connectionsh.Close()
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        Labelantcantu.Text = dtsh.Rows.Count

        DataGridViewanticiposu.DataSource = dtsh

        ' Column indexes follow the SELECT order, so changing that list means updating these
        ' headers and widths.
        DataGridViewanticiposu.Columns(0).HeaderText = "Emp"
        DataGridViewanticiposu.Columns(0).Width = 30
        DataGridViewanticiposu.Columns(1).HeaderText = "cent"
        DataGridViewanticiposu.Columns(1).Width = 30
        DataGridViewanticiposu.Columns(2).HeaderText = "contrato"
        DataGridViewanticiposu.Columns(2).Width = 80
        DataGridViewanticiposu.Columns(3).HeaderText = "hnanyoliq"
        DataGridViewanticiposu.Columns(3).Width = 60
        DataGridViewanticiposu.Columns(4).HeaderText = "hnmesliq"
        DataGridViewanticiposu.Columns(4).Width = 60
        DataGridViewanticiposu.Columns(5).HeaderText = "hntiponom"
        DataGridViewanticiposu.Columns(5).Width = 60
        DataGridViewanticiposu.Columns(6).HeaderText = "hnnumnom"
        DataGridViewanticiposu.Columns(6).Width = 60
        DataGridViewanticiposu.Columns(7).HeaderText = "hnnumero"
        DataGridViewanticiposu.Columns(7).Width = 60
        DataGridViewanticiposu.Columns(8).HeaderText = "hnsecuencia"
        DataGridViewanticiposu.Columns(8).Width = 60
        DataGridViewanticiposu.Columns(9).HeaderText = "hnconcepto"
        DataGridViewanticiposu.Columns(9).Width = 60
        DataGridViewanticiposu.Columns(10).HeaderText = "hnunidades"
        DataGridViewanticiposu.Columns(10).Width = 60
        DataGridViewanticiposu.Columns(11).HeaderText = "hnprecio"
        DataGridViewanticiposu.Columns(11).Width = 60
        DataGridViewanticiposu.Columns(12).HeaderText = "hnimporte"
        DataGridViewanticiposu.Columns(12).Width = 60

        ' The range 0 to 12 covers the thirteen selected columns.
        For i As Integer = 0 To 12
            DataGridViewanticiposu.Columns(i).HeaderCell.Style.BackColor = Color.Orange
        Next

        connectionsh.Close()

        Me.Cursor = Cursors.Default

    End Sub

End Class
