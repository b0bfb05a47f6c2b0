' A Windows Forms sales screen. Each product button stores the current product name and unit price
' in the form-level fields productotx and Preciotx, and shows that product in the Buttonver
' preview and Labelnb. The add and remove handlers then use those two fields to raise or lower the
' matching quantity row in DataGridViewventa, and both rebuild TextBoxtotal by summing the grid's
' total column. The banknote buttons add to Entregado and show the change as that amount minus the
' number in TextBoxtotal. A product should be chosen before adding or removing, since both
' handlers only read the stored fields.
Imports System.Deployment.Internal.CodeSigning
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Public Class VentaProductos
    ''' <summary>
    ''' Untyped running sum of cash handed over; only the banknote buttons raise it, and the two
    ''' clear handlers set it back to zero.
    ''' </summary>
    Dim Entregado
    Dim devolver As Double
    Dim productotx
    Dim Preciotx
    Dim totaltx
    Dim ultimo = 0
    Private Sub Buttoncocacola_Click(sender As Object, e As EventArgs) Handles Buttoncocacola.Click
        Buttonver.BackgroundImage = Buttoncocacola.BackgroundImage
        Labelnb.Text = "Coca Cola"

        ' Clearing the text matters because the alcohol-free beer button writes "0,0" over the
        ' preview image, and that text would otherwise stay on the next product shown.
        Buttonver.Text = ""

        productotx = "Coca Cola"
        Preciotx = 2
        ultimo = 0
    End Sub
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Buttonfn.Click
        Buttonver.BackgroundImage = Buttonfn.BackgroundImage
        Labelnb.Text = "Refresco naranja"

        Buttonver.Text = ""

        productotx = "Refresco naranja"
        Preciotx = 2
        ultimo = 0
    End Sub
    Private Sub Buttonfl_Click(sender As Object, e As EventArgs) Handles Buttonfl.Click
        Buttonver.BackgroundImage = Buttonfl.BackgroundImage
        Labelnb.Text = "Refresco Limon"

        Buttonver.Text = ""


        productotx = "Refresco Limon"
        Preciotx = 2
        ultimo = 0
    End Sub

    Private Sub Buttonnes_Click(sender As Object, e As EventArgs) Handles Buttonnes.Click
        Buttonver.BackgroundImage = Buttonnes.BackgroundImage
        Labelnb.Text = "Nestea"

        Buttonver.Text = ""

        productotx = "Nestea"
        Preciotx = 3
        ultimo = 0
    End Sub
    Private Sub Buttonagua_Click(sender As Object, e As EventArgs) Handles Buttonagua.Click
        Buttonver.BackgroundImage = Buttonagua.BackgroundImage
        Labelnb.Text = "Agua"

        Buttonver.Text = ""

        productotx = "Agua"
        Preciotx = 1
        ultimo = 0
    End Sub
    Private Sub Buttonzumo_Click(sender As Object, e As EventArgs) Handles Buttonzumo.Click
        Buttonver.BackgroundImage = Buttonzumo.BackgroundImage
        Labelnb.Text = "Zumo naranja"

        Buttonver.Text = ""

        productotx = "Zumo naranja"
        Preciotx = 3
        ultimo = 0
    End Sub
    Private Sub Buttontonica_Click(sender As Object, e As EventArgs) Handles Buttontonica.Click
        Buttonver.BackgroundImage = Buttontonica.BackgroundImage
        Labelnb.Text = "Tónica"

        Buttonver.Text = ""

        productotx = "Tónica"
        Preciotx = 2.5
        ultimo = 0
    End Sub
    Private Sub Buttoncerv_Click(sender As Object, e As EventArgs) Handles Buttoncerv.Click
        Buttonver.BackgroundImage = Buttoncerv.BackgroundImage
        Labelnb.Text = "Cerveza"

        Buttonver.Text = ""

        productotx = "Cerveza"
        Preciotx = 3.5
        ultimo = 0
    End Sub
    Private Sub Buttoncervsin_Click(sender As Object, e As EventArgs) Handles Buttoncervsin.Click
        Buttonver.BackgroundImage = Buttoncervsin.BackgroundImage
        Labelnb.Text = "Cerveza 0,0"

        Buttonver.Text = "0,0"

        productotx = "Cerveza 0,0"
        Preciotx = 3.5
        ultimo = 0
    End Sub

    ''' <summary>
    ''' The three category buttons each show one panel and hide the other two, so only one product
    ''' group is visible at a time.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        PanelBebidas.Visible = True
        PanelComida.Visible = False
        PanelCombinados.Visible = False
    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        PanelBebidas.Visible = False
        PanelComida.Visible = True
        PanelCombinados.Visible = False
    End Sub
    Private Sub Buttonpata_Click(sender As Object, e As EventArgs) Handles Buttonpata.Click
        Buttonver.BackgroundImage = Buttonpata.BackgroundImage
        Labelnb.Text = "Patatas fritas"

        Buttonver.Text = ""

        productotx = "Patatas fritas"
        Preciotx = 2
        ultimo = 0
    End Sub
    Private Sub Buttonganch_Click(sender As Object, e As EventArgs) Handles Buttonganch.Click
        Buttonver.BackgroundImage = Buttonganch.BackgroundImage
        Labelnb.Text = "Ganchitos"

        Buttonver.Text = ""

        productotx = "Ganchitos"
        Preciotx = 1
        ultimo = 0
    End Sub
    Private Sub Button1COMA_Click(sender As Object, e As EventArgs) Handles Button1COMA.Click
        ' Starting both counters at -1 means that after counting every row, contador holds the
        ' index of the last row, and contador2 holds the current row's index during the match
        ' loop.
        Dim contador As Integer = -1
        Dim contador2 As Integer = -1
        ' This local is always 1 after the increment below, so each click adds exactly one unit.
        Dim totaltx As Double = 0.0
        Dim countcoin As Integer = 0
        For Each row1 As DataGridViewRow In DataGridViewventa.Rows
            contador += 1
        Next
        totaltx += 1



        Dim contfilaex As Integer = 0
        For Each rowexist As DataGridViewRow In DataGridViewventa.Rows
            contador2 += 1
            ' Matching reads the column named Producto, while the writes below use positions 0 to
            ' 3. The grid must keep the order quantity, product, unit price, line total, with
            ' position 1 named Producto and position 3 named total.
            If rowexist.Cells("Producto").Value = productotx Then
                countcoin += 1
                ' When several rows match, the last matching index wins.
                contfilaex = contador2
            End If
        Next

        ' A product not yet in the grid gets a new row with quantity 1 and line total equal to its
        ' price. For example, Tónica gives 1, 2.5, 2.5.
        If countcoin = 0 Then
            Dim row As Integer = DataGridViewventa.Rows.Add()
            DataGridViewventa.Rows.Item(row).Cells(0).Value = totaltx
            DataGridViewventa.Rows.Item(row).Cells(1).Value = productotx
            DataGridViewventa.Rows.Item(row).Cells(2).Value = Preciotx
            DataGridViewventa.Rows.Item(row).Cells(3).Value = Preciotx * totaltx

        Else

            If contador = contfilaex Then
            Else
                ' The edit always lands on the matching row, whichever row happens to be last.
                contador = contfilaex
            End If
            Dim ultimocant As Double = DataGridViewventa.Rows.Item(contador).Cells(0).Value
            ' Quantity goes up by one and the line total is recomputed from the new quantity. For
            ' example, a Nestea row at 2 units and price 3 becomes 3 units with a line total of 9.
            DataGridViewventa.Rows.Item(contador).Cells(0).Value = totaltx + ultimocant
            DataGridViewventa.Rows.Item(contador).Cells(1).Value = productotx
            DataGridViewventa.Rows.Item(contador).Cells(2).Value = Preciotx
            DataGridViewventa.Rows.Item(contador).Cells(3).Value = Preciotx * DataGridViewventa.Rows.Item(contador).Cells(0).Value
        End If
        Dim total As Double = 0.0

        For Each rowtt As DataGridViewRow In DataGridViewventa.Rows
            ' The grand total is rebuilt from every row rather than adjusted, so it always matches
            ' the grid.
            total += rowtt.Cells("total").Value
        Next

        TextBoxtotal.Text = total

    End Sub
    ''' <summary>
    ''' This only reveals the payment controls; the cash state is left as it was.
    ''' </summary>
    Private Sub Button16_Click(sender As Object, e As EventArgs) Handles Button16.Click
        Buttonb10.Visible() = True
        Buttonb5.Visible() = True
        Buttonb20.Visible() = True
        Buttonb50.Visible() = True
        Buttonlimp.Visible() = True
        TextBoxent.Visible() = True
        TextBoxdev.Visible() = True
        Label4.Visible() = True
        Label5.Visible() = True
        Buttonliment.Visible() = True
    End Sub
    ''' <summary>
    ''' Hides the payment controls and resets the whole sale: the cash given, the change, the total
    ''' and all grid rows.
    ''' </summary>
    Private Sub Buttonlimp_Click(sender As Object, e As EventArgs) Handles Buttonlimp.Click
        Buttonb10.Visible() = False
        Buttonb5.Visible() = False
        Buttonb20.Visible() = False
        Buttonb50.Visible() = False
        Buttonlimp.Visible() = False
        TextBoxent.Visible() = False
        TextBoxdev.Visible() = False
        Label4.Visible() = False
        Label5.Visible() = False
        Buttonliment.Visible() = False
        Entregado = 0
        TextBoxent.Text = "0"
        TextBoxdev.Text = "0"
        TextBoxtotal.Text = "0"
        DataGridViewventa.Rows.Clear()
    End Sub
    Private Sub Buttonb5_Click(sender As Object, e As EventArgs) Handles Buttonb5.Click
        Entregado += 5
        TextBoxent.Text = Entregado
        Dim totalv As Double = TextBoxtotal.Text
        ' Change is the total cash given minus the current total, and it stays negative while too
        ' little has been given. For example, with a total of 7.5, a 5 note shows -2.5 and a
        ' further 10 note shows 7.5.
        TextBoxdev.Text = (Entregado - totalv)

    End Sub
    Private Sub Buttonb50_Click(sender As Object, e As EventArgs) Handles Buttonb50.Click
        Entregado += 50
        TextBoxent.Text = Entregado
        Dim totalv As Double = TextBoxtotal.Text
        TextBoxdev.Text = (Entregado - totalv)

    End Sub
    Private Sub Buttonb10_Click(sender As Object, e As EventArgs) Handles Buttonb10.Click
        Entregado += 10
        TextBoxent.Text = Entregado
        Dim totalv As Double = TextBoxtotal.Text
        TextBoxdev.Text = (Entregado - totalv)

    End Sub
    Private Sub Buttonb20_Click(sender As Object, e As EventArgs) Handles Buttonb20.Click
        Entregado += 20
        TextBoxent.Text = Entregado
        Dim totalv As Double = TextBoxtotal.Text
        TextBoxdev.Text = (Entregado - totalv)

    End Sub
    ''' <summary>
    ''' Resets only the cash given and the change; the grid and the total are kept, so payment can
    ''' be entered again for the same sale.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Buttonliment.Click
        Entregado = 0

        TextBoxent.Text = "0"
        TextBoxdev.Text = "0"

    End Sub

    Private Sub VentaProductos_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Button2COME_Click(sender As Object, e As EventArgs) Handles Button2COME.Click
        Dim contador As Integer = -1
        Dim contador2 As Integer = -1
        Dim totaltx As Double = 0.0
        Dim countcoin As Integer = 0

        For Each row1 As DataGridViewRow In DataGridViewventa.Rows
            contador += 1
        Next
        totaltx += 1

        Dim contfilaex As Integer = 0

        For Each rowexist As DataGridViewRow In DataGridViewventa.Rows
            contador2 += 1
            If rowexist.Cells("Producto").Value = productotx Then
                countcoin += 1
                contfilaex = contador2
            End If
        Next

        ' When the chosen product has no row, the click changes nothing, and the total is left as
        ' it was.
        If countcoin = 0 Then
        Else

            If countcoin = 0 Then

                Dim row As Integer = DataGridViewventa.Rows.Add()
                DataGridViewventa.Rows.Item(row).Cells(0).Value = totaltx
                DataGridViewventa.Rows.Item(row).Cells(1).Value = productotx
                DataGridViewventa.Rows.Item(row).Cells(2).Value = Preciotx
                DataGridViewventa.Rows.Item(row).Cells(3).Value = Preciotx * totaltx

            Else

                If contador = contfilaex Then
                Else
                    contador = contfilaex
                End If
                Dim ultimocant As Double = DataGridViewventa.Rows.Item(contador).Cells(0).Value
                ' Lowers the quantity by one and recomputes the line total from the new quantity.
                DataGridViewventa.Rows.Item(contador).Cells(0).Value = ultimocant - 1
                DataGridViewventa.Rows.Item(contador).Cells(1).Value = productotx
                DataGridViewventa.Rows.Item(contador).Cells(2).Value = Preciotx
                DataGridViewventa.Rows.Item(contador).Cells(3).Value = Preciotx * DataGridViewventa.Rows.Item(contador).Cells(0).Value
                ' A row that reaches zero units is deleted, so the total summed below no longer
                ' includes it.
                If DataGridViewventa.Rows.Item(contador).Cells(0).Value = 0 Then
                    DataGridViewventa.Rows.Remove(DataGridViewventa.Rows(contador))
                End If

            End If
            Dim total As Double = 0.0

            For Each rowtt As DataGridViewRow In DataGridViewventa.Rows
                total += rowtt.Cells("total").Value
            Next

            TextBoxtotal.Text = total
        End If
    End Sub

    Private Sub Button5_Click_1(sender As Object, e As EventArgs) Handles Button5.Click
        PanelBebidas.Visible = False
        PanelComida.Visible = False
        PanelCombinados.Visible = True
    End Sub
End Class
