' Declares a Windows Forms window: its child controls as WithEvents fields, plus form-level state
' shared by every method of the class. Two SQL Server connections are created when the form
' instance is built, using connection strings read from AsignacionVariables. Creating a
' SqlConnection does not open it. The constructor runs InitializeComponent before any control is
' used. Dispose releases the designer component container before the base form tears down its
' controls.
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Drawing.Printing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Conciliacion
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The WithEvents controls are Friend, so any code in the same assembly can reach them
    ''' directly, and methods declared with Handles attach to their events.
    ''' </summary>
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel6 As Panel
    Friend WithEvents CheckBox7 As CheckBox
    Friend WithEvents Label26 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents ComboBox2 As ComboBox
    Friend WithEvents Label17 As Label
    Friend WithEvents ComboBox6 As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents TextBox8con As TextBox
    Friend WithEvents TextBox11con As TextBox
    Friend WithEvents DateTimePickerconcilia As DateTimePicker
    Friend WithEvents LabelCliente As Label
    Friend WithEvents ListBox3con As ListBox
    Friend WithEvents Label18 As Label
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents CheckBox2 As CheckBox
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents CheckBox3 As CheckBox
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents PictureBox4 As PictureBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents DataGridView3 As DataGridView
    Friend WithEvents CheckBox4 As CheckBox
    Friend WithEvents TextBox1CONCI As TextBox
    Friend WithEvents Panel7 As Panel
    Friend WithEvents Label3 As Label
    Friend WithEvents DataGridView2cnf As DataGridView
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Label9 As Label
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents Button1conci As Button
    Friend WithEvents PictureBox5 As PictureBox
    Friend WithEvents PrintPreviewDialog1 As PrintPreviewDialog
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents ListBoxempVCON As ListBox
    Friend WithEvents CheckBoxguardia As CheckBox

    ''' <summary>
    ''' A class-level Dim with no As clause declares an Object field even when it is initialised
    ''' with a string. Type inference applies only to locals, so these values are late-bound
    ''' wherever they are used.
    ''' </summary>
    Dim Restaura = ""
    Dim Pis = ""
    Dim mailcliente
    Dim mailempresa
    Dim mailcentro
    Dim hoy As Object
    Dim mailenvio

    Dim tipoenvio As Object
    Dim ELSTATUS As Object
    Dim ClienteASacar As String = ""
    Dim cuenta As Int32 = 0
    Dim maspag As Int32 = 1
    Dim pag As Integer = 0
    ''' <summary>
    ''' i, y, z, x and j live at form level, so every method that uses them as counters shares one
    ''' value and can overwrite another's.
    ''' </summary>
    Dim i As Int32
    Dim y As Int32
    Dim z As Int32
    Dim x As Int32
    Dim j As Int32
    Dim sal As String
    Dim sal2 As String
    Dim posi1 As Integer = 0
    Dim sELECpEDIDO As Integer = 0
    Dim FechaTra As String = ""

    Dim FechaSalida2 As String
    Dim FechaSalida3 As String
    Dim FechaSalida2B As String
    Dim FechaSalida3B As String

    Dim diasalt
    Dim messalt
    Dim anosalt
    Dim VarIdcli
    Dim ENVIADOS = 0
    Dim TimeString As String

    Dim HENT
    Dim HSAL
    Dim NombreLinea
    Dim NumLinea
    Dim HORAS As Decimal

    Dim cadenitaA = ""
    Dim cadenitaE = ""
    ''' <summary>
    ''' These DataTable instances exist once per form, so rows added to them stay between uses
    ''' unless the code clears them.
    ''' </summary>
    Dim dt3s As New DataTable


    Dim CadenaSub
    Dim CadenaSub2
    Dim Cadenacostes
    Dim CadenaDPTO

    Dim dtLimpia3 As New DataTable
    ''' <summary>
    ''' Field initialisers run inside the constructor before InitializeComponent. The connection
    ''' strings in AsignacionVariables must therefore already hold their values when the form is
    ''' created.
    ''' </summary>
    Dim ConexionSYDANIA As SqlClient.SqlConnection = New SqlClient.SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
    Dim ConexionPrivavia As SqlClient.SqlConnection = New SqlClient.SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
    ''' <summary>
    ''' These column objects are created once per form. A DataGridViewColumn can belong to only one
    ''' grid at a time, so each instance can be added to a single DataGridView.
    ''' </summary>
    Dim colObserva2 As New DataGridViewTextBoxColumn
    Dim colHoras2 As New DataGridViewTextBoxColumn
    Dim pruchek2 As New DataGridViewTextBoxColumn
    Dim VarRatio As Integer = 0
    Dim Varpeso As Decimal = 0
    Dim Vartotalhoras As Decimal = 0
    Dim dtLimpia As New System.Data.DataTable

    Dim collabor2 As New DataGridViewTextBoxColumn
    Dim colob2 As New DataGridViewTextBoxColumn
    Dim colob22 As New DataGridViewTextBoxColumn
    Dim Varobserva
    Dim canti As Int32
    Dim dt52cx As New DataTable

    Dim ENVIADOSUsu = 0

    Dim VarParte = ""
    Dim VarID = ""
    Dim VarFirmasE
    Dim VarFirmasS
    Dim valorCentVF
    Dim valoremprVF
    Dim VarFirmasT = 0

    Dim mailenvio2
    Dim mailenvio3

    Dim celda1h
    Dim celda2h
    Dim celda3h
    Dim celda4h
    Dim celda5h
    Dim celda6h
    Dim celda7h
    Dim celda8h
    Dim celda9h
    Dim celda10h

    Dim elidVCOn As listavvr
    Dim primercentro = 0
    Dim varidconciliacion As String

    ''' <summary>
    ''' By the time InitializeComponent runs, all field initialisers above have already executed,
    ''' including both connections and the DataTables.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block ensures the base form's disposal still runs even if disposing the
        ' component container throws.
        Try
            ' The container is released only on an explicit Dispose call, not during finalisation,
            ' when the managed objects it holds may already be collected.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
