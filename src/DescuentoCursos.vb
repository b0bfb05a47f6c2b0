''' <summary>
''' Applies a percentage discount to the course price that PrecioCurso holds when the form loads.
''' One click handler only previews the discounted price. The other requires an observation for any
''' positive discount, then writes the discount, final price and observation to DescuentoCurso,
''' PrecioCurso and ObservaDescuento and closes the form.
''' </summary>
Public Class DescuentoCursos
    Private Sub PictureBox7GCGSH_Click(sender As Object, e As EventArgs) Handles PictureBox7dtocur.Click

        If Not IsNumeric(TextBox1dtocur.Text) Then
            MsgBox("El descuento debe ser un número", MsgBoxStyle.Critical)
            Exit Sub
        End If

        If CDbl(TextBox1dtocur.Text) > 0 And Trim(TextBox4dtocur.Text) = "" Then
            MsgBox("Si se pone algun tipo de descuento hay que poner el porqué en observaciones", MsgBoxStyle.Critical)
        Else
            ' Price minus discount percent of price, so a price of 200 with 15 gives 200 -
            ' 15*200/100 = 170.
            TextBox3dtocur.Text = CStr(CDbl(TextBox2dtocur.Text) - (CDbl(TextBox1dtocur.Text) * CDbl(TextBox2dtocur.Text) / 100))
            DescuentoCurso = CInt(Trim(TextBox1dtocur.Text))
            ' CInt rounds a fractional result to a whole number before it is stored.
            PrecioCurso = CInt(Trim(TextBox3dtocur.Text))
            ObservaDescuento = Trim(TextBox4dtocur.Text)
            Me.Close()
        End If

    End Sub

    Private Sub DescuentoCursos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TextBox2dtocur.Text = CStr(PrecioCurso)
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        If Not IsNumeric(TextBox1dtocur.Text) Then
            MsgBox("El descuento debe ser un número", MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' Preview only: nothing is stored and the form stays open.
        TextBox3dtocur.Text = CStr(CDbl(TextBox2dtocur.Text) - (CDbl(TextBox1dtocur.Text) * CDbl(TextBox2dtocur.Text) / 100))
    End Sub
End Class
