' Backs a Windows Form with two SQL connection objects, grid checkbox columns and loosely typed
' fields for a year, a month and related values. The constructor builds the designer controls, and
' Dispose releases the component container before the base form.
Imports System.Math
Imports System.Deployment.Application
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Drawing.Image

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PuntearComidasETTPisos
    Inherits Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each form instance creates its own connection objects. Dispose below does not release them.
    ''' </summary>
    Dim ConexionSYDANIA As New SqlConnection(CadenaConexionSYDANIA)
    Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
    ''' <summary>
    ''' Typed Object and starting as empty strings, so later code may assign values of any type.
    ''' </summary>
    Dim ANNO As Object = ""
    Dim MES As Object = ""
    Dim celda As DataGridViewCheckBoxColumn = New DataGridViewCheckBoxColumn()
    Dim celdaf As DataGridViewCheckBoxColumn = New DataGridViewCheckBoxColumn()
    Dim CadenaSP As Object
    Dim CadenaSIN As Object
    Dim CadenaCliPTTI As Object
    Dim LosdiasDelMes As Object
    Dim valorEmpresptti As Object
    Dim redonfin As Decimal
    Dim valorCentrptt As Object
    Dim dtLimpia As New DataTable

    ''' <summary>
    ''' InitializeComponent builds the designer controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if disposing components throws.
        Try
            ' components stays Nothing when no container-owned components were added.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
