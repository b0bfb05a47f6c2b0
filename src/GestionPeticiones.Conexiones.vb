' Holds per-form state (data tables, a grid column, string values and two SQL connections) and the
' constructor and disposal for a Windows Forms partial class.
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Data.Common

Partial Public Class GestionPeticiones
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms

    Dim GuardiaTG1 = ""
    Dim PrimerPedTG1 = "1"
    Dim dt2TG1 As New DataTable
    Dim dt8TG1 As New DataTable
    Dim dtXTG1 As New DataTable
    Dim dt4RTG1 As New DataTable
    Dim dt4RpTG1 As New DataTable
    Dim valorDobleTG1 = ""
    Dim TotalHorasTG1 As New DataGridViewTextBoxColumn
    Dim LETRATG1 = ""
    ''' <summary>
    ''' Both connections are built from AsignacionVariables strings as the fields initialize, before
    ''' the constructor body runs; constructing them does not open them.
    ''' </summary>
    Dim ConexionTTITG1 As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
    Dim ConexionPrivaviaTG1 As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
    Dim cadenitaATG1 = ""
    Dim dtLimpiaTG1 As New DataTable

    ''' <summary>
    ''' InitializeComponent runs first so designer-created controls exist before other form code
    ''' touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form is disposed even if disposing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
