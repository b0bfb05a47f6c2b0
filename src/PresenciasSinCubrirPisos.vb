' Declares the controls and form-level state of a Windows Forms window, plus its constructor and
' disposal. The constructor builds the controls through InitializeComponent, while field
' initializers create the DataTables, grid image columns and two SqlConnections beforehand. The
' DataTables, text accumulators and counters are fields, so they are shared by every method of the
' form and keep their values between events. Dispose releases the designer component container and
' then the base form.
Imports System.Data.SqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PresenciasSinCubrirPisos
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents fields start as Nothing, and handlers declared with Handles on them attach only
    ''' when a control is assigned to the field.
    ''' </summary>
    Friend WithEvents ListBox3VPETTSC As System.Windows.Forms.ListBox
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Button2VPETT As System.Windows.Forms.Button
    Friend WithEvents MaskedTextBox2RNPESC2 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents MaskedTextBox1RNPESC2 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Button1VPETTSC As System.Windows.Forms.Button
    Friend WithEvents ListBox1VPETTSC As System.Windows.Forms.ListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents MaskedTextBox2RNPESC3 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents MaskedTextBox1RNPESC3 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents TextBox1VPETTSC As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2VPETTSC As System.Windows.Forms.TextBox
    Friend WithEvents DateTimePicker1VPETTSC As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker2VPETTSC As System.Windows.Forms.DateTimePicker
    Friend WithEvents LabelCliente As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents Button1PRESC As System.Windows.Forms.Button
    Friend WithEvents DataGridView1VPETTSC As System.Windows.Forms.DataGridView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents CheckBox6VPETT As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBox3VPETTSC As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11VPETTSC As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13VPETTSC As System.Windows.Forms.Label
    Friend WithEvents Label15VPETTSC As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2VPETTSC As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents ComboBox4VPETTSC As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox8VPETTSC As System.Windows.Forms.TextBox
    Friend WithEvents TextBox11VPETTSC As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel

    ''' <summary>
    ''' Fields declared with no As clause are typed Object and late-bound.
    ''' </summary>
    Private nuevaIDXtpc
    Private nuevaIDptpc
    Private nuevaIDpc
    Private cliotro
    Private subcliotro
    Private delotro
    Private LLAMADO2
    Private mensajeContra
    Private mensajeContrat
    ''' <summary>
    ''' Each table is created once per form instance and lives as long as the form, so rows kept in
    ''' it persist between uses unless cleared.
    ''' </summary>
    Dim dt4 As New DataTable
    Dim dt As New DataTable
    Dim dt8 As New DataTable
    Dim dt8p As New DataTable
    Dim dtLimpia As New DataTable
    Dim dtLimpia2 As New DataTable
    Dim dtLimpia3 As New DataTable
    Dim dt8X As New DataTable
    Dim dt8X2 As New DataTable
    ''' <summary>
    ''' Local type inference does not apply to fields, so these are Object fields that hold an empty
    ''' String at first.
    ''' </summary>
    Dim cadenita = ""
    Dim cadenita3 = ""
    Dim cadenita4 = ""
    Dim cadenita2 = ""
    Dim cadenitaA = ""
    Dim contaCOM3 As Integer = 0
    ''' <summary>
    ''' Each image column object exists once per form, and a column object can belong to only one
    ''' DataGridView at a time.
    ''' </summary>
    Dim BotConfirma As New DataGridViewImageColumn
    Dim BotASIGNAR As New DataGridViewImageColumn
    Dim BotMODIFICAR As New DataGridViewImageColumn
    Dim BotELIMINAR As New DataGridViewImageColumn
    Dim BotDIARIO As New DataGridViewImageColumn
    Dim BotLLAMADO As New DataGridViewImageColumn
    Dim SePuedeMod As String
    ''' <summary>
    ''' In this declaration SUMA and SUMA2 share the Integer type, while VERD and VERD2 are Object.
    ''' </summary>
    Dim VERD As Object, SUMA, SUMA2 As Integer, VERD2 As Object, contaCOM2 As Integer = 0, contaCOM2B As Integer = 0, contaCOM2C As Integer = 0
    Dim cell As DataGridViewCheckBoxCell
    Dim FECHAPETI As String
    Dim FechaSalida2 As String
    Dim TotalHoras As New DataGridViewTextBoxColumn
    Dim totalMarca As Double = 0, totalConf As Double = 0, totalMarca2 As Double = 0, totalConf2 As Double = 0, totalSin As Double = 0, totalLpz As Double = 0
    Dim CODI = ""
    ''' <summary>
    ''' Both connections are built from connection strings before the constructor body runs. They
    ''' are not opened here, and a malformed string throws while the form is being created.
    ''' </summary>
    Dim ConexionSYDANIA As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
    Dim ConexionPrivavia As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
    Dim VarIdcli As Object
    Dim REVISA As Double
    ''' <summary>
    ''' Typed Object, so it holds a boxed Integer 0 at first.
    ''' </summary>
    Dim selecionados = 0

    Dim dt8p4PC As New DataTable
    Dim celdapc As New DataGridViewCheckBoxColumn

    ''' <summary>
    ''' Public Object fields that code outside the form can set or read.
    ''' </summary>
    Public varnomtra1
    Public varnomtra2

    ''' <summary>
    ''' InitializeComponent creates the controls and assigns them to the WithEvents fields.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The debugger steps over this method because of DebuggerNonUserCode.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if disposing the container throws.
        Try
            ' When disposing is False (the finalizer path), managed objects are left alone, and a
            ' container that was never created is skipped.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
