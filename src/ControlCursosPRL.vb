' Declares fields for a Windows Forms window: two date pickers with labels, a checkbox, two SQL
' Server connections built from connection strings held in AsignacionVariables, and a few counters
' and values typed as Object. Field initializers run before the constructor body, so both
' connections exist before InitializeComponent builds the controls.
Imports System.ComponentModel.Design
Imports System.Data.SqlClient
Imports Microsoft.SqlServer.Server
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ControlCursosPRL
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents DateTimeenviofin As DateTimePicker
    Friend WithEvents Label15 As Label
    Friend WithEvents DateTimeenvioini As DateTimePicker
    Friend WithEvents Label12 As Label
    Friend WithEvents CheckBIgnorafecha As CheckBox

    Dim valorEmpresacu As Object
    Dim valorcentrocu As Object
    ''' <summary>
    ''' Constructing a SqlConnection does not open it, so each connection stays closed until it is
    ''' opened explicitly.
    ''' </summary>
    Dim ConexionPrivavia As SqlConnection = New System.Data.SqlClient.SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
    Dim ConexionSYDANIA As SqlConnection = New System.Data.SqlClient.SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
    ''' <summary>
    ''' These two hold the string "1", while CentroCand1 holds the integer 1 boxed as Object.
    ''' </summary>
    Dim valorEmpresaacut As Object = "1"
    Dim valorCentroacut As Object = "1"
    Dim contaCOM2act As Integer = 0
    Dim CentroCand1 As Object = 1
    Dim contaCOM2ac2c2 As Integer = 0
    Dim celdapcu As DataGridViewCheckBoxColumn = New DataGridViewCheckBoxColumn

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if disposing the components throws; components
        ' can be Nothing, hence the check.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
