Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports Microsoft.Reporting.WinForms
Imports System.Deployment.Application

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class INFORMACION
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' MDIMenu asks before closing a screen that holds unsaved changes. This screen writes each
    ''' change as it is made, so it never holds any and there is nothing left to save.
    ''' </summary>
    Public tengo_cambios As Boolean = False

    Public Sub GUARDAR_DATOS(ByVal alCerrar As Boolean)
    End Sub

    Dim dt2 As New DataTable
    ''' <summary>
    ''' Both connections are built when the form is constructed, from the connection strings in
    ''' AsignacionVariables, and every query in this window shares the same object; constructing
    ''' them does not open them.
    ''' </summary>
    Private ConexionSYDANIA As New SqlClient.SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)

    Private ConexionPrivavia As New SqlClient.SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
    ''' <summary>
    ''' Public so the opener can replace it after New; code reading it before then sees "ETT".
    ''' </summary>
    Public nomFICHERO As String = "ETT" ' Inicializar por defecto
    Dim dtLimpia As New DataTable

    ''' <summary>
    ''' InitializeComponent must run first, because every WithEvents control below stays Nothing
    ''' until it does.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base Dispose run even when disposing a component throws, so the
        ' form's own resources are still released.
        Try
            ' When disposing is False the call comes from the finalizer, and managed components
            ' must not be touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms.
    Private components As System.ComponentModel.IContainer

End Class
