' Windows Forms window that creates its form-level state with each instance: six dates, counters,
' flags, groups of check-box and text grid columns, decimal totals and an empty DataTable. The
' constructor runs InitializeComponent, and Dispose releases the components container before the
' base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PresenciasPisos
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Dim fechi As Date
    Dim fechs As Date
    Dim fechi2 As Date
    Dim fechs2 As Date
    Dim fechB As Date
    Dim fechBh As Date
    Dim todoaslashoras As Integer = 0
    Dim letra = ""
    ''' <summary>
    ''' Each column object exists once per form, and a DataGridView column belongs to only one grid
    ''' at a time, so each must go into a single grid.
    ''' </summary>
    Dim celda As New DataGridViewCheckBoxColumn()
    Dim celda2 As New DataGridViewCheckBoxColumn()
    Dim primer As Integer = 0
    Dim primer2 As Integer = 0
    Dim idcliente As Object
    Dim colHabita As New DataGridViewTextBoxColumn
    Dim colObserva As New DataGridViewTextBoxColumn
    Dim colHoras As New DataGridViewTextBoxColumn
    Dim pruchek As New DataGridViewTextBoxColumn

    Dim colHabita2 As New DataGridViewTextBoxColumn
    Dim colObserva2 As New DataGridViewTextBoxColumn
    Dim colHoras2 As New DataGridViewTextBoxColumn
    Dim pruchek2 As New DataGridViewTextBoxColumn
    Dim VarRatio As Decimal = 0
    Dim Varpeso As Decimal = 0
    Dim Vartotalhoras As Decimal = 0
    Dim dtLimpia As New DataTable

    ''' <summary>
    ''' With no type or value, this starts as Nothing.
    ''' </summary>
    Dim Varobserva
    Dim canti As Integer
    Dim LaCat
    Dim anovacas
    Dim varlinea1000

    Dim colHabita1 As New DataGridViewTextBoxColumn
    Dim colObserva1 As New DataGridViewTextBoxColumn
    Dim colHoras1 As New DataGridViewTextBoxColumn
    Dim pruchek1 As New DataGridViewTextBoxColumn

    Dim ContratoBus = ""

    Dim IDTrabajadorBus = ""
    Dim validarrep = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Form dispose run even if releasing components throws; when
        ' disposing is False, only that base call happens.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
