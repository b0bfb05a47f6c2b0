' Windows Forms form that holds its designer controls plus a set of private working fields: data
' tables, grid image columns, counters, running totals and two SQL Server connections. Field
' initializers build the tables, columns and connections when the form is created. The constructor
' then builds the controls through InitializeComponent. Dispose releases the component container
' before handing off to the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class VerPeticionesETT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' May stay Nothing when no designer component registers with a container, which is why Dispose
    ''' checks it first.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents Label22 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents Label23 As Label
    Friend WithEvents TextBoxbproyvp As TextBox
    Friend WithEvents Label24 As Label
    Friend WithEvents CheckBoxcancel As CheckBox
    Friend WithEvents Buttonexcluirt As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents Button1VPETT As Button

    Private cliotro As Object
    Private subcliotro As Object
    Private delotro As Object
    Private LLAMADO2 As Object
    ''' <summary>
    ''' Created empty at construction, so each table exists before any method fills it.
    ''' </summary>
    Private dt4 As New DataTable
    Private dt As New DataTable
    Private dt8 As New DataTable
    Private dt8p As New DataTable
    Private dtLimpia As New DataTable
    Private dtLimpia2 As New DataTable
    Private dtLimpia3 As New DataTable
    Private dt8X As New DataTable
    Private dt8X2 As New DataTable
    Private cadenita As Object = ""
    Private cadenita3 As Object = ""
    Private cadenita4 As Object = ""
    Private cadenita2 As Object = ""
    Private cadenitaA As Object = ""
    Private contaCOM3 As Integer = 0
    ''' <summary>
    ''' Only instantiated here, not attached to any grid.
    ''' </summary>
    Private BotConfirma As New DataGridViewImageColumn
    Private BotASIGNAR As New DataGridViewImageColumn
    Private BotMODIFICAR As New DataGridViewImageColumn
    Private BotELIMINAR As New DataGridViewImageColumn
    Private BotDIARIO As New DataGridViewImageColumn
    Private BotLLAMADO As New DataGridViewImageColumn
    Private SePuedeMod As String
    Private VERD As Object
    Private SUMA As Integer
    Private SUMA2 As Integer
    Private VERD2 As Object
    Private contaCOM2 As Integer = 0
    Private contaCOM2B As Integer = 0
    Private contaCOM2C As Integer = 0
    Private cell As DataGridViewCheckBoxCell
    Private FECHAPETI As String
    Private CATVPE As String
    Private CLIEVPE As String
    Private FechaSalida2 As String
    Private TotalHoras As New DataGridViewTextBoxColumn
    Private totalMarca As Double = 0
    Private totalConf As Double = 0
    Private totalMarca2 As Double = 0
    Private totalConf2 As Double = 0
    Private totalSin As Double = 0
    Private totalLpz As Double = 0
    Private CODI As Object = ""
    ''' <summary>
    ''' Built from the connection string read when the form is created; constructing a SqlConnection
    ''' does not open it, but a malformed string makes creating the form fail.
    ''' </summary>
    Private ConexionSYDANIA As New System.Data.SqlClient.SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
    Private ConexionPrivavia As New System.Data.SqlClient.SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
    Private VarIdcli As Object
    Private REVISA As Double
    Private selecionados As Object = 0
    Private dt8p4 As New DataTable

    ''' <summary>
    ''' VB runs all field initializers above before this body, so the tables and connections exist
    ''' before InitializeComponent.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block runs the base Dispose even if disposing the container throws.
        Try
            ' Managed components are released only on an explicit Dispose (disposing is True),
            ' never from finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
