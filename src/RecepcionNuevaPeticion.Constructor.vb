Imports System.Data.SqlClient

Partial Public Class RecepcionNuevaPeticion
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms

    Dim Guardia = ""
    Dim PrimerPed = "1"
    Private dt2 As New DataTable
    Private dt8 As New DataTable
    Private dtX As New DataTable
    Private dt4R As New DataTable
    Private dt4Rp As New DataTable
    Private dt4Rpw As New DataTable
    Private valorDoble As Object = ""
    Private TotalHoras As New DataGridViewTextBoxColumn
    Private LETRA As Object = ""
    ''' <summary>
    ''' Each form instance creates its own SqlConnection objects here, unopened, from connection
    ''' strings read during field initialization.
    ''' </summary>
    Dim ConexionSYDANIA As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
    Dim ConexionPrivavia As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)

    Dim cadenitaA = ""
    Private dtLimpia As New DataTable

    ''' <summary>
    ''' Field initializers, including both connections, run before InitializeComponent builds the
    ''' designer controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose call, not during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally makes the base form's cleanup run even if disposing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
