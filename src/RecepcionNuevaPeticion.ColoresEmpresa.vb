Imports System.Data.SqlClient
Imports System.Net.Http
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports Newtonsoft.Json

Partial Public Class RecepcionNuevaPeticion
    Inherits System.Windows.Forms.Form

    Private Sub ListBoxempguvGC_DrawItem(sender As Object, e As DrawItemEventArgs) Handles ListBoxempguvGC.DrawItem
        ' DrawItem can be raised with an Index of -1, for example when the list is empty, so only
        ' indexes of existing items are drawn.
        If e.Index >= 0 AndAlso e.Index < ListBoxempguvGC.Items.Count Then
            ' The item keeps its own name; only the colours below depend on its code.
            Dim item As String = ListBoxempguvGC.Items(e.Index).ToString()
            ' elidNPC is not a local, so after each repaint it refers to the last item drawn. The
            ' Click handler hands over the selected item instead.
            elidNPC = TryCast(ListBoxempguvGC.Items(e.Index), listavvr)
            ' Establecer colores de fondo
            Dim backColor As Color
            Dim foreColor As Color = Color.White ' Color de texto predeterminado

            ' CampoOculto holds the worker type code: "1" marks external workers, and 3, 4, 5, 6
            ' and 9 mark internal workers, each with its own colour.
            Select Case elidNPC.CampoOculto
                Case "1"
                    backColor = Color.DarkGreen
                Case "3"
                    backColor = Color.DimGray
                Case "4"
                    backColor = Color.SaddleBrown
                Case "5"
                    backColor = Color.DarkBlue
                Case "6"
                    backColor = Color.Crimson
                Case "9"
                    backColor = Color.DarkViolet
                ' Any other code keeps a white background.
                Case Else
                    backColor = Color.White
            End Select

            ' Dibujar fondo
            e.DrawBackground()
            ' This fill covers the background just drawn, including the selection highlight, so a
            ' selected item keeps its type colour.
            Using backBrush As New SolidBrush(backColor)
                e.Graphics.FillRectangle(backBrush, e.Bounds)
            End Using

            ' Dibujar texto
            e.Graphics.DrawString(item, ListBoxempguvGC.Font, If(backColor = Color.White, Brushes.Black, Brushes.White), e.Bounds)

            ' Manejar enfoque de elemento
            If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
                ' The focus rectangle is the only mark of selection left after the fill above.
                e.DrawFocusRectangle()
            End If
        End If
    End Sub

End Class
