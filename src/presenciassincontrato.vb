' Declares the state of a Windows Forms form whose class is split across partial files: designer
' controls, untyped working fields, DataTables, grid image and checkbox columns, and two SQL
' connections built from connection strings held in AsignacionVariables. Field initializers run
' when the form is constructed, before the constructor body calls InitializeComponent, so the
' tables, columns and unopened connections exist before any control is built. Dispose releases the
' designer component container and then the base form.
Imports System.Web
Imports System.Security.Cryptography
Imports System.Data.SqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class presenciassincontrato
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers elsewhere in the partial class bind to these controls' events
    ''' through Handles clauses.
    ''' </summary>
    Friend WithEvents PictureBox1pzo As System.Windows.Forms.PictureBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TextBoxbproy As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents ListBox3VPETTSC As System.Windows.Forms.ListBox
    Friend WithEvents ListBoxempguvPS As System.Windows.Forms.ListBox
    Friend WithEvents CheckBoxguardia As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Fields declared without an As clause are typed Object, because type inference does not apply
    ''' to fields; those initialized with "" start as empty strings rather than Nothing.
    ''' </summary>
    Dim nuevaIDXtpc
    Dim nuevaIDptpc
    Dim nuevaIDpc
    Dim cliotro
    Dim subcliotro
    Dim delotro
    Dim LLAMADO2
    Dim mensajeContra
    Dim mensajeContrat
    Dim mensajeContrapt
    Dim mensajeContratptx
    Dim Activatra As Integer
    Dim llfechainicio, llfechafin, llcliente, llsubcliente, llhoraentrada, llhorafin, llcategoria
    Dim dt4 As New DataTable
    Dim dt As New DataTable
    Dim dt8 As New DataTable
    Dim dt8p As New DataTable
    Dim dtLimpia As New DataTable
    Dim dtLimpia2 As New DataTable
    Dim dtLimpia3 As New DataTable
    Dim dt8X As New DataTable
    Dim dt8X2 As New DataTable
    Dim cadenita = ""
    Dim cadenita3 = ""
    Dim cadenita4 = ""
    Dim cadenita2 = ""
    Dim cadenitaA = ""
    Dim supuesto = ""

    Dim VARCONTRASERV
    Dim VARLINEA
    Dim VARZONA
    Dim fechfin2x
    Dim fechini2x
    Dim horini2x
    Dim horfin2x
    Dim contaCOM3 As Integer = 0
    Dim BotConfirma As New DataGridViewImageColumn
    Dim BotASIGNAR As New DataGridViewImageColumn
    Dim BotMODIFICAR As New DataGridViewImageColumn
    Dim BotELIMINAR As New DataGridViewImageColumn
    Dim BotDIARIO As New DataGridViewImageColumn
    Dim BotLLAMADO As New DataGridViewImageColumn
    Dim SePuedeMod As String
    Dim VERD
    Dim SUMA As Integer
    Dim SUMA2 As Integer
    Dim VERD2
    Dim contaCOM2 As Integer = 0
    Dim contaCOM2B As Integer = 0
    Dim contaCOM2C As Integer = 0
    Dim cell As DataGridViewCheckBoxCell
    Dim FECHAPETI As String
    Dim FechaSalida2 As String
    Private TotalHoras As New DataGridViewTextBoxColumn
    Dim totalMarca As Double = 0
    Dim totalConf As Double = 0
    Dim totalMarca2 As Double = 0
    Dim totalConf2 As Double = 0
    Dim totalSin As Double = 0
    Dim totalLpz As Double = 0
    Dim CODI = ""
    ''' <summary>
    ''' Creating a SqlConnection does not open it, and each form instance gets its own pair of
    ''' connection objects.
    ''' </summary>
    Dim ConexionSYDANIA As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
    Dim ConexionPrivavia As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
    Dim VarIdcli
    Dim REVISA As Double
    Dim selecionados = 0
    Dim dt8p4PC As New DataTable
    Dim celdapc As New DataGridViewCheckBoxColumn

    Public varnomtra1
    Public varnomtra2
    Dim agrupar1
    Dim agrupar2

    Dim dt8p4B As New DataTable
    Dim dt8p4 As New DataTable
    Dim ElCodigoOrden
    Dim elidPS As listavvr
    Dim veridtra1xxB As String = ""

    ''' <summary>
    ''' The field initializers above have already run by the time InitializeComponent is called
    ''' here.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form is disposed even if disposing the components
        ' throws.
        Try
            ' The container is skipped when it is Nothing, and when disposing is False, as on a
            ' finalizer call, managed objects are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
