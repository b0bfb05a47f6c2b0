' Partial MDI parent form that holds shared form state: counters, paging values, two SQL Server
' connections and a serial port, all set up when the form is constructed. The constructor builds
' the designer controls, and Dispose releases the designer's components.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports System.Net.NetworkInformation
Imports System.Drawing.Printing.PrinterSettings
Partial Public Class MDIMenu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared with upper bound 31, so it holds 32 elements, indices 0 through 31.
    ''' </summary>
    Dim DiasMes(31) As String
    Dim Restaura = ""
    Dim Pis = ""
    Dim ClienteASacar As String = ""
    Dim cuenta As Integer = 0 ,  maspag As Integer = 1,  pag As Integer = 0,   posi1 As Integer = 0,  sELECpEDIDO As Integer = 0,  FechaTra As String = ""
    Dim ENVIADOS = 0,  cump = 0


    ''' <summary>
    ''' Created, not opened, during field initialization, before the constructor body runs.
    ''' </summary>
    Dim ConexionSYDANIA As Data.SqlClient.SqlConnection = New SqlConnection(CadenaConexionSYDANIA)
    Dim ConexionPrivavia As Data.SqlClient.SqlConnection = New SqlConnection(CadenaConexionPrivavia)
    Dim VarParte = "" , VarID = "" ,    VarFirmasT = 0 ,    dtLimpia As New DataTable

    Private WithEvents SerialPort1 As New System.IO.Ports.SerialPort

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose, not from the finalizer, and
            ' only if the designer created the container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form is disposed even if components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

End Class
