' Builds the form and releases its designer components, and declares the state shared across the
' partial class: working DataTables, text flags, counters and two SQL connections.
Imports System.Data.SqlClient
Imports BelteLio.ServicioWebPrivavia
Imports System.Net.Http
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json

Partial Public Class NuevaPeticion
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms

    Private Guardia = "", PrimerPed = "1", dt2 As New DataTable, dt8 As New DataTable, dtX As New DataTable, dt4R As New DataTable, dt4Rp As New DataTable, valorDoble = ""
    Private TotalHoras As New DataGridViewTextBoxColumn
    Private LETRA = ""
    ''' <summary>
    ''' Both connections are created with the form, from connection strings in AsignacionVariables,
    ''' and are shared by the whole class.
    ''' </summary>
    Dim ConexionSYDANIA As New System.Data.SqlClient.SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
    Dim ConexionPrivavia As New System.Data.SqlClient.SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
    Dim cadenitaA = ""
    Private dtLimpia As New DataTable, maxpet = 0, Validar = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form is disposed even if disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
