Partial Public Class ControlRatios
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Owner-drawn list: each employee is painted in the colour of its group code.
    ''' </summary>
    Private Sub ListBoxempguvvr_DrawItem(sender As Object, e As DrawItemEventArgs) Handles ListBoxempguvvr.DrawItem
        If e.Index >= 0 AndAlso e.Index < ListBoxempguvvr.Items.Count Then
            Dim item As String = ListBoxempguvvr.Items(e.Index).ToString()
            elidvp = TryCast(ListBoxempguvvr.Items(e.Index), listavvr)

            Dim backColor As Color = Color.White ' Color del fondo del elemento

            ' Code 1 is external; 3, 4, 5, 6 and 9 are internal, each with its own colour. Any
            ' other code gets white.
            Select Case elidvp.CampoOculto
                Case 1
                    backColor = Color.DarkGreen
                Case 3
                    backColor = Color.DimGray
                Case 4
                    backColor = Color.SaddleBrown
                Case 5
                    backColor = Color.DarkBlue
                Case 6
                    backColor = Color.Crimson
                Case 9
                    backColor = Color.DarkViolet
                Case Else
                    backColor = Color.White
            End Select

            e.DrawBackground()
            ' This fill covers the highlight that DrawBackground painted, so a selected item is
            ' shown only by its focus rectangle.
            Using backBrush As New SolidBrush(backColor)
                e.Graphics.FillRectangle(backBrush, e.Bounds)
            End Using
            e.Graphics.DrawString(item, ListBoxempguvvr.Font, If(backColor = Color.White, Brushes.Black, Brushes.White), e.Bounds)
            If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
                e.DrawFocusRectangle()
            End If
        End If
    End Sub
End Class
