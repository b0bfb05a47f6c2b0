' Partial form that declares shared fields (two SQL connections built from configured connection
' strings, year and month text, checkbox columns, an array and two tables), builds designer
' controls and releases designer components on disposal.
Imports System.Data.SqlClient
Imports System.ComponentModel

Partial Public Class PuntearETT
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms

    Dim ConexionSYDANIA As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
    Dim ConexionPrivavia As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
    Dim ANNO = ""
    Dim MES = ""
    Dim celda As New DataGridViewCheckBoxColumn
    Dim celdaff As New DataGridViewCheckBoxColumn
    ''' <summary>
    ''' VB array bounds are inclusive, so this holds 9001 rows by 51 columns.
    ''' </summary>
    Dim MatrizGUARDAR(9000, 50) ' declaración inicial de la matriz
    Dim dtLimpia As New DataTable
    Dim dtLimpia2 As New DataTable

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on explicit disposal, not during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so base cleanup happens even if component disposal throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
