''' <summary>
''' Modal confirmation dialog, built entirely in code, that shows worker name/id pairs in a
''' two-column ListView with OK and Cancel buttons. The constructor fills the rows from the given
''' pairs. The ListadoCopiados property rebuilds pairs from the rows on screen, parsing each id back
''' from the second column. The dialog result is forced to OK or Cancel on close.
''' </summary>
Public Class ListadoCopiados
    Inherits Form

Private ReadOnly lv As New ListView()
Private ReadOnly btnOk As New Button()
Private ReadOnly btnCancel As New Button()

' items: lista de KeyValuePair(Of IdTrabajador, Trabajador)
Public Sub New(items As List(Of KeyValuePair(Of Integer, String)))
    Me.Text = "Confirma selección"
    Me.Size = New Size(480, 320)
    Me.StartPosition = FormStartPosition.CenterParent
    Me.FormBorderStyle = FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.ShowInTaskbar = False

    ' ListView
    lv.Dock = DockStyle.Top
    lv.Height = 240
    lv.View = View.Details
    lv.FullRowSelect = True
    lv.HeaderStyle = ColumnHeaderStyle.Nonclickable
    lv.Columns.Add("TRABAJADOR", 320, HorizontalAlignment.Left)
    lv.Columns.Add("IDTRABAJADOR", 120, HorizontalAlignment.Left)
    Me.Controls.Add(lv)

    ' OK
    btnOk.Text = "OK"
    btnOk.Width = 100
    btnOk.Height = 30
    btnOk.Anchor = AnchorStyles.Right Or AnchorStyles.Bottom
    ' OK's right edge sits 120 px from the client edge, which leaves room for Cancel's 100 px, an
    ' 8 px gap and a 12 px margin. The bottom/right anchors keep both buttons there on resize.
    btnOk.Left = Me.ClientSize.Width - btnOk.Width - 120
    btnOk.Top = Me.ClientSize.Height - btnOk.Height - 12
    btnOk.DialogResult = DialogResult.OK
    Me.Controls.Add(btnOk)
    Me.AcceptButton = btnOk

    ' Cancelar
    btnCancel.Text = "Cancelar"
    btnCancel.Width = 100
    btnCancel.Height = 30
    btnCancel.Anchor = AnchorStyles.Right Or AnchorStyles.Bottom
    btnCancel.Left = Me.ClientSize.Width - btnCancel.Width - 12
    btnCancel.Top = btnOk.Top
    btnCancel.DialogResult = DialogResult.Cancel
    Me.Controls.Add(btnCancel)
    Me.CancelButton = btnCancel

    For Each kvp As KeyValuePair(Of Integer, String) In items
        ' A Nothing name becomes empty row text, and the integer key goes into the second column
        ' as text.
        Dim it = New ListViewItem(If(kvp.Value, String.Empty))
        it.SubItems.Add(kvp.Key.ToString())
        lv.Items.Add(it)
    Next

    AddHandler Me.FormClosing, AddressOf ConfirmListFormListView_FormClosing
End Sub

' La lista que queda en pantalla: KeyValuePair(Of IdTrabajador, Trabajador)
Public ReadOnly Property ListadoCopiados As List(Of KeyValuePair(Of Integer, String))
    Get
        Dim lista As New List(Of KeyValuePair(Of Integer, String))
        For Each it As ListViewItem In lv.Items
            ' CInt parses the id column, so it relies on the integer text written by the
            ' constructor.
            lista.Add(New KeyValuePair(Of Integer, String)(CInt(it.SubItems(1).Text), it.Text))
        Next
        Return lista
    End Get
End Property

Private Sub ConfirmListFormListView_FormClosing(sender As Object, e As FormClosingEventArgs)
    ' Any other result is normalized to Cancel, so callers only need to test for OK.
    If Me.DialogResult <> DialogResult.OK AndAlso Me.DialogResult <> DialogResult.Cancel Then
        Me.DialogResult = DialogResult.Cancel
    End If
End Sub
End Class
