' Part of the Conciliacion form: it paints the company list box in colours picked from each item's
' CampoOculto code, keeps the date picker's value as day/month/year text in USUARIOTXT, and stores
' ComboBox2's selected value while emptying the grid's bound table.
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Partial Public Class Conciliacion
    Inherits System.Windows.Forms.Form

    Public Property AxAcroPDFConci As Object

    'funcion que dibuja los items del listbox
    Private Sub ListBoxempVCO_DrawItem(sender As Object, e As DrawItemEventArgs) Handles ListBoxempVCON.DrawItem

        ' Index is -1 when the list is empty, so there is nothing to draw.
        If e.Index >= 0 AndAlso e.Index < ListBoxempVCON.Items.Count Then
            Dim text As String = ListBoxempVCON.Items(e.Index).ToString()
            ' Obtener el elemento actual
            elidVCOn = TryCast(ListBoxempVCON.Items(e.Index), listavvr)

            Dim backbrush As Color
            ' Text is white by default; only the white background needs black text to stay
            ' readable.
            Dim forebrush As Color = Color.White

            ' Every item must be a listavvr, because otherwise TryCast returns Nothing here. 1 means
            ' external, while 3, 4, 5, 6 and 9 mean internal, each with its own colour. Other codes
            ' get a white background.
            Select Case elidVCOn.CampoOculto

                Case 1
                    backbrush = Color.DarkGreen
                Case 3
                    backbrush = Color.DimGray
                Case 4
                    backbrush = Color.SaddleBrown
                Case 5
                    backbrush = Color.DarkBlue
                Case 6
                    backbrush = Color.Crimson
                Case 9
                    backbrush = Color.DarkViolet
                Case Else

                    backbrush = Color.White
                    forebrush = Color.Black

            End Select

            e.DrawBackground()
            Using fondo As New SolidBrush(backbrush), letra As New SolidBrush(forebrush)
                ' This fill covers the highlight from DrawBackground, so a selected item keeps its
                ' code colour and shows selection only through the focus rectangle.
                e.Graphics.FillRectangle(fondo, e.Bounds)
                e.Graphics.DrawString(text, ListBoxempVCON.Font, letra, e.Bounds)
            End Using
            If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
                e.DrawFocusRectangle()
            End If
        End If

    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePickerconcilia.ValueChanged
        Dim DIA As String
        Dim MES As String
        Dim ANIO As String
        ' Positions 1-2, 4-5 and 7-10 of the value's text are kept, which assumes a culture that
        ' writes dates as two-digit day, two-digit month and four-digit year.
        DIA = Mid(DateTimePickerconcilia.Value, 1, 2)
        MES = Mid(DateTimePickerconcilia.Value, 4, 2)
        ANIO = Mid(DateTimePickerconcilia.Value, 7, 4)
        USUARIOTXT = ""
        USUARIOTXT = DIA & "/" & MES & "/" & ANIO

    End Sub

    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs)
        valorcentrovcon = ComboBox2.SelectedValue

        dtLimpia3 = DataGridView1.DataSource 'reiniciar el datagried

        If dtLimpia3 IsNot Nothing Then
            ' Clearing rows empties the grid but keeps its columns.
            dtLimpia3.Rows.Clear()
        End If

    End Sub
End Class
