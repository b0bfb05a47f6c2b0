' Keyboard and grid handlers for the request-viewing form. Enter in the first date picker moves
' focus to the second. Enter in the second checks that the range is not reversed, stores both
' dates as dd/MM/yyyy text in USUARIOTXT and USUARIOTXT2, sets DiasSemanal and moves focus to
' Button1VPETT.
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Web
Imports Microsoft.Reporting.WinForms
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports Shell32
Imports iTextSharp.text
Imports iTextSharp
Imports iTextSharp.text.pdf
Imports System.Globalization.CultureInfo
Partial Public Class VerPeticionesETT
    Inherits System.Windows.Forms.Form

    Private Sub DateTimePicker1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DateTimePicker1VPETT.KeyPress
        ' Chr(13) is the Enter key. Marking it handled stops the picker from treating the key as
        ' input.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            Me.ActiveControl = DateTimePicker2VPETT
        End If
    End Sub

    Private Sub DateTimePicker2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DateTimePicker2VPETT.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            Dim DIA As String
            Dim MES As String
            Dim YEAR As String
            ' Mid takes characters 1-2, 4-5 and 7-10 of the date's text, so the culture must
            ' format dates as dd/MM/yyyy.
            DIA = Mid(DateTimePicker1VPETT.Value, 1, 2)
            MES = Mid(DateTimePicker1VPETT.Value, 4, 2)
            YEAR = Mid(DateTimePicker1VPETT.Value, 7, 4)
            USUARIOTXT = ""
            Dim FECINICIOnumerico As Integer
            FECINICIOnumerico = (YEAR & MES & DIA)
            USUARIOTXT = DIA & "/" & MES & "/" & YEAR
            Dim FECHA1 As String
            FECHA1 = YEAR & MES & DIA
            DIA = Mid(DateTimePicker2VPETT.Value, 1, 2) : MES = Mid(DateTimePicker2VPETT.Value, 4, 2) : YEAR = Mid(DateTimePicker2VPETT.Value, 7, 4)
            Dim FECFINALnumerico As Integer
            FECFINALnumerico = (YEAR & MES & DIA)
            USUARIOTXT2 = ""
            USUARIOTXT2 = DIA & "/" & MES & "/" & YEAR
            Dim FECHA2 As String
            FECHA2 = YEAR & MES & DIA
            ' Both values are 8-character yyyyMMdd strings, so text comparison gives date order.
            ' When the end is earlier, DiasSemanal and the focus are left unchanged.
            If FECHA2 < FECHA1 Then
                MsgBox("NO PUEDE SER LA FECHA FINAL MENOR QUE LA INICIAL")
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
            ' The count includes both ends: 05/03/2024 to 07/03/2024 gives 2 + 1 = 3.
            DiasSemanal = DateDiff("d", USUARIOTXT, USUARIOTXT2) + 1
            Me.ActiveControl = Button1VPETT
        End If
    End Sub

    Private Sub DataGridView1VPETT_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1VPETT.CellClick
        ' VALIDAMOS QUE NO SE SELECCIONE CABECERA U OPCION DESHABILITADA
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return

        Dim cellVPETT = Me.DataGridView1VPETT.Rows(e.RowIndex).Cells(e.ColumnIndex)

        ' VALIDAMOS OPCION DESHABILITADA
        If cellVPETT.Tag IsNot Nothing AndAlso cellVPETT.Tag.ToString() = "disabled" Then
            ' DESELECCIONAMOS EL CONTENIDO DE LA CELDA SELECCIONADA
            Me.DataGridView1VPETT.ClearSelection()
            ' Clearing CurrentCell as well removes the focus outline from the disabled cell.
            Me.DataGridView1VPETT.CurrentCell = Nothing
        End If

    End Sub
End Class
