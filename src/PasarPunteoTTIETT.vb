' Declares a Windows Forms window's controls and the state its code shares: grids, labels,
' progress bars, year/month/company combo boxes, two SQL Server connections and several untyped
' working values. The constructor builds the controls through InitializeComponent. Dispose
' releases the designer's component container and then the base form.
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Security.Cryptography
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PasarPunteoTTIETT
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents so Handles clauses in the class can bind to these controls' events.
    ''' </summary>
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Label4 As Label
    Friend WithEvents DataGridView2 As DataGridView
    Friend WithEvents Panel6 As Panel
    Friend WithEvents Label12 As Label
    Friend WithEvents DataGridView3psa As DataGridView
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label15 As Label
    Friend WithEvents PictureBox1bus As PictureBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Labelprogres As Label
    Friend WithEvents Label8sub As Label
    Friend WithEvents Label9cli As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents Label10 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents DataGridView199 As DataGridView
    Friend WithEvents DataGridView4 As DataGridView
    Friend WithEvents DataGridView5 As DataGridView
    Friend WithEvents Panel7 As Panel
    Friend WithEvents PictureBox4PREP As PictureBox
    Friend WithEvents PictureBox3PREP As PictureBox
    Friend WithEvents DataGridView1fac As DataGridView
    Friend WithEvents Label14 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Panel8 As Panel
    Friend WithEvents Label8 As Label
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents CheckBoxtodoelcliente As CheckBox
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents DataGridView3 As DataGridView
    Friend WithEvents Label9 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents ProgressBar2 As ProgressBar
    Friend WithEvents ComboBox5ano As ComboBox
    Friend WithEvents ComboBox7mes As ComboBox
    Friend WithEvents Label20 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents ComboBox2del As ComboBox
    Friend WithEvents Label23 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents ComboBox3emp As ComboBox

    ''' <summary>
    ''' Both connections are built, still closed, whenever the form is instantiated, using the
    ''' connection strings AsignacionVariables holds at that moment.
    ''' </summary>
    Dim ConexionSYDANIA As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
    Dim ConexionPrivavia As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
    Dim ANNO = "" 'Año del punteo
    Dim MES = "" 'Mes del punteo
    ''' <summary>
    ''' Without an As clause or initializer these are Object and hold Nothing until assigned, so
    ''' calls on them are late-bound.
    ''' </summary>
    Dim CadenaSP
    Dim CadenaSIN
    Dim CadenaCliPTTI
    ''' <summary>
    ''' Each form instance gets its own column objects, because a DataGridView column can belong to
    ''' only one grid at a time.
    ''' </summary>
    Dim celda As New DataGridViewCheckBoxColumn
    Dim celdaf As New DataGridViewCheckBoxColumn
    Dim LosdiasDelMes
    Dim valorEmpresptti
    ''' <summary>
    ''' Starts at zero until code assigns it.
    ''' </summary>
    Dim redonfin As Decimal
    Dim valorCentrptt
    Dim dtLimpia As New DataTable

    ''' <summary>
    ''' InitializeComponent must run first so the controls exist before any other code uses them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally ensures the base form is disposed even if releasing the components throws.
        Try
            ' When disposing is False, the call comes from finalization, and the managed
            ' components are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
