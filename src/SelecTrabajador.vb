''' <summary>
''' Lets the user pick a worker: non-empty names from varnomtraNom slots 0 to 10 fill the list, and
''' a double-click stores the chosen ID and name in IDSelecPSC and NomSelecPSC, then closes.
''' </summary>
Public Class SelecTrabajador
    Private Sub SelecTrabajador_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ListBox1.Items.Clear()
        For nl As Integer = 0 To 10
            If Not varnomtraNom(nl) Is Nothing Then
                ListBox1.Items.Add(varnomtraNom(nl))
            End If
        Next

    End Sub

    Private Sub ListBox1_DoubleClick(sender As Object, e As EventArgs) Handles ListBox1.DoubleClick
        Dim selec As Integer = ListBox1.SelectedIndex
        ' SelectedIndex is -1 when nothing is selected, so nothing is stored.
        If selec < 0 Then Exit Sub

        IDSelecPSC = varnomtraID(selec)
        NomSelecPSC = varnomtraNom(selec)
        Me.Close()
    End Sub
End Class
