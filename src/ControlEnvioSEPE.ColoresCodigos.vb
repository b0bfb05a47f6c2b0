' Two grids are handled: clicking any column header in DataGridViewsepe restyles and relabels
' every row from its ENVIADO, RESULTADO, EMPRESA and BLOQUEADO values, and on form load
' DataGridViewerr is filled with the SEPE error codes. The header-click handler expects those four
' columns to exist on the grid.
Imports System.Data.SqlClient


Partial Public Class ControlEnvioSEPE
    Inherits System.Windows.Forms.Form

    '///////////////////////////////////////////////////////////////////////////////////////////////////////////////////
    '///////////////////////////////////////////////////////////////////////////////////////////////////////////////////
    Private Sub DataGridViewsepe_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridViewsepe.ColumnHeaderMouseClick
        Dim Row As DataGridViewRow
        ' Each rule first skips DBNull cells, so the string comparisons below never see a null
        ' value.
        For Each Row In DataGridViewsepe.Rows
            If Row.Cells("ENVIADO").Value IsNot DBNull.Value Then
                ' "N" turns the sent cell red and "S" dark green with white text; any other value
                ' keeps its current style.
                If Row.Cells("ENVIADO").Value = "N" Then
                    Row.Cells("ENVIADO").Style.BackColor = Color.Red
                End If
                If Row.Cells("ENVIADO").Value = "S" Then
                    Row.Cells("ENVIADO").Style.BackColor = Color.DarkGreen
                    Row.Cells("ENVIADO").Style.ForeColor = Color.White
                End If
            End If
            If Row.Cells("RESULTADO").Value IsNot DBNull.Value Then
                ' Trim lets padded values such as "PROCESADO   " still match.
                If Trim(Row.Cells("RESULTADO").Value) = "CON INCIDENCIA" Then
                    Row.Cells("RESULTADO").Style.BackColor = Color.LightCoral
                End If
                If Trim(Row.Cells("RESULTADO").Value) = "PROCESADO" Then
                    Row.Cells("RESULTADO").Style.BackColor = Color.DarkGreen
                    Row.Cells("RESULTADO").Style.ForeColor = Color.White
                End If
            End If
            If Row.Cells("EMPRESA").Value IsNot DBNull.Value Then
                ' The numeric company code in the cell is replaced by a short label, for example
                ' "3" becomes "OUT". On later clicks the cell already holds the label, so nothing
                ' matches and it is left alone; codes other than 1, 3, 5 and 6 are not changed.
                If Trim(Row.Cells("EMPRESA").Value) = "1" Then Row.Cells("EMPRESA").Value = "ETT"
                If Trim(Row.Cells("EMPRESA").Value) = "3" Then Row.Cells("EMPRESA").Value = "OUT"
                If Trim(Row.Cells("EMPRESA").Value) = "5" Then Row.Cells("EMPRESA").Value = "ALD"
                If Trim(Row.Cells("EMPRESA").Value) = "6" Then Row.Cells("EMPRESA").Value = "RIA"
            End If
            ' This runs after the ENVIADO rules, so a blocked row's ENVIADO cell ends up black
            ' with white text whatever it was sent as.
            If Row.Cells("BLOQUEADO").Value IsNot DBNull.Value Then
                If Trim(Row.Cells("BLOQUEADO").Value) = "S" Then
                    Row.Cells("ENVIADO").Style.BackColor = Color.Black
                    Row.Cells("ENVIADO").Style.ForeColor = Color.White
                End If
            End If
        Next
    End Sub

    Private Structure stColumna
        Public MargenDerecho As Single
        Public MargenIzquierdo As Single
    End Structure

    '///////////////////////////////////////////////////////////////////////////////////////////////////////////////////
    '///////////////////////////////////////////////////////////////////////////////////////////////////////////////////
    Private Sub ControlEnvioSEPE_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Ordering by codigosepe lists the codes in ascending order.
        Dim sqlQuery As String = "SELECT codigosepe,descripcion" & _
                 " FROM ERRORSEPE order by codigosepe"
        Dim command As SqlCommand = New SqlCommand(sqlQuery, ConexionPrivavia)
        Dim adapter As SqlDataAdapter = New SqlDataAdapter(command)
        Dim table As DataTable = New DataTable
        ' Fill opens a closed connection and closes it again; ConexionPrivavia must already be
        ' assigned before Load.
        adapter.Fill(table)
        DataGridViewerr.DataSource = table
        ' Columns(0) and Columns(1) follow the SELECT order, codigosepe then descripcion.
        DataGridViewerr.Columns(0).HeaderText = "Código"
        DataGridViewerr.Columns(0).Width = 60
        DataGridViewerr.Columns(1).HeaderText = "Descripción"
        DataGridViewerr.Columns(1).Width = 350

        Dim Columna As Integer
        For Columna = 0 To 1
            ' Header back colors show only when the grid's EnableHeadersVisualStyles is False.
            DataGridViewerr.Columns(Columna).HeaderCell.Style.BackColor = Color.Orange
        Next
    End Sub

End Class
