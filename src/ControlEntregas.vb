' Windows Forms window class that holds its controls as event-capable fields, plus per-instance
' and shared working values used by the rest of the class. The constructor delegates control setup
' to InitializeComponent, and Dispose releases the component container before the base form cleans
' up.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class ControlEntregas
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods bind to these controls through Handles clauses, and Friend
    ''' exposes them to other code in the same assembly.
    ''' </summary>
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Label5 As Label
    Friend WithEvents TextBoxsobsu As TextBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Button2 As Button
    Friend WithEvents PictureBox2expy As PictureBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents DateTimePickerENTUNIF As DateTimePicker
    Friend WithEvents Label3 As Label
    Friend WithEvents Button3 As Button
    Friend WithEvents DataGridViewLisUnfd As DataGridView
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Panel6 As Panel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Panel8 As Panel
    Friend WithEvents Label6 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label39 As Label
    Friend WithEvents TextBoxufcant As TextBox
    Friend WithEvents Label38 As Label
    Friend WithEvents ComboBoxuftalla As ComboBox
    Friend WithEvents Label37 As Label
    Friend WithEvents ComboBoxufsexo As ComboBox
    Friend WithEvents Label36 As Label
    Friend WithEvents ComboBoxgtprenda As ComboBox
    Friend WithEvents DataGridViewverdisp As DataGridView
    Friend WithEvents Panel7 As Panel
    Friend WithEvents DataGridViewentu As DataGridView
    Friend WithEvents Label7 As Label
    Friend WithEvents TextBoxeuprecio As TextBox
    Friend WithEvents Button4 As Button
    Friend WithEvents TextBoxtxtmarca As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents Button5 As Button
    Friend WithEvents Panel9 As Panel
    Friend WithEvents CheckBoxSegManoE As CheckBox
    Friend WithEvents CheckBoxnuevoE As CheckBox

    ''' <summary>
    ''' Each form instance gets its own copy of these values, all starting at zero.
    ''' </summary>
    Dim IDPRENDAX = 0
    Dim IDTALLAX = 0
    Dim IDMARCAX = 0
    Dim IDSEXOX = 0
    Dim NUEVOX = 0
    ''' <summary>
    ''' A new empty DataTable is created per form instance.
    ''' </summary>
    Dim dtLimpia As New DataTable
    Dim escursou = 0
    ''' <summary>
    ''' Shared, so one value is seen by every instance of this form, unlike escursou above.
    ''' </summary>
    Shared escursouxx = 0
    Shared skempresa2 As String = ""

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally guarantees the base Dispose runs even if releasing the components throws.
        Try
            ' Managed components are released only on an explicit dispose, not from a finalizer,
            ' and only when the container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
