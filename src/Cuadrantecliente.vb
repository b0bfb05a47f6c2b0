' Holds the state of a Windows Forms window, and releases the window's designer components when it
' closes. Its fields include two SQL connections, several data tables, string accumulators and
' object matrices, all created with each form instance. The constructor only builds the designer
' controls.
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports Microsoft.Reporting.WinForms
Imports System.Deployment.Application
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Net.Mail
Imports System.Data.Sql

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Cuadrantecliente
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is released only on an explicit Dispose, not during finalization. The
            ' Finally block still runs the base Dispose if releasing the components throws.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Dim FechaSalida2 As String
    Dim FechaSalida3 As String
    Dim FechaSalida2B As String
    Dim FechaSalida3B As String
    Dim Proyectover1 As String
    Dim Proyectover2 As String
    Dim nuevaIDP As Integer
    Dim nuevaID As Integer
    Dim SUMA As Integer
    Dim SUMA2 As Integer
    Dim sumatotal As Decimal
    Dim Guardia = ""
    Dim PrimerPed = "1"
    Dim nuevaIDX As Integer
    Dim dt2 As New DataTable()
    Dim dt8 As New DataTable()
    Dim dtX As New DataTable()
    Dim dt4R As New DataTable()
    Dim CadenaNoc
    Dim ANNO = ""
    Dim MES = ""
    Dim valorDoble = ""
    Dim TotalHoras As New DataGridViewTextBoxColumn()
    Dim LETRA = ""
    Dim HorasDiaCalculo
    Dim FECHASERVER As Date
    Dim VarHABITAOHORAS
    ''' <summary>
    ''' Each connection is built from a connection string read from AsignacionVariables when the
    ''' form instance is created. Building the connection does not open it.
    ''' </summary>
    Dim ConexionSYDANIA As New SqlClient.SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
    Dim ConexionPrivavia As New SqlClient.SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
    Dim nuevaIDXt
    Dim nuevaIDpt
    Dim cadenitaAVP = ""
    Dim cuantaspet = 0
    Dim dtLimpia As New DataTable
    Dim cadenacliysub
    Dim cadenacliysub2
    Dim ElCli
    Dim ElSUb
    Dim LaEmp
    Dim ElCent
    Dim cadenaVP
    Dim cadenitaAVP2
    Dim cadenatra2
    Dim cadena3
    Dim VarIdcli
    Dim cadenita = ""
    Dim cadenita3 = ""
    Dim cadenita4 = ""
    Dim cadenita2 = ""
    Dim cadenitaA = ""
    Dim cadenatra
    Dim lineas As Integer = 1
    ''' <summary>
    ''' Bounds are 0 to 31, giving 32 slots, so day numbers 1 to 31 can be used directly as indexes.
    ''' </summary>
    Dim DiasMes(31) As String
    Dim FiltroHoras = ""
    Dim totalParcial As Decimal = 0
    Dim total As Decimal = 0
    Dim CantiArray As Integer = 1
    ''' <summary>
    ''' CantiArray is declared earlier and is already 1 here, so the matrix is 76 by 2. Changing
    ''' CantiArray later does not resize it.
    ''' </summary>
    Private MatrizDias(75, CantiArray) As Object
    ''' <summary>
    ''' Bounds are inclusive, so the matrix has 101 rows of 5 columns.
    ''' </summary>
    Private MatrizGUARDAR(100, 4) As Object
    Dim dtLimpia3 As New DataTable
    Dim cuantoslineasexecl2
    Dim contacli3 = 0
    Dim seis = 6
    Dim siete = 7
    Dim cinco = 5
    Dim treintaysiete = 37
    Dim treintayseis = 36

    Dim CuadCentro = 1

    ''' <summary>
    ''' Field initializers, including the connections and tables, run before InitializeComponent
    ''' builds the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
