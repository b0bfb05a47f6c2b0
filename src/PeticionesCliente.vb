' Declares part of a Windows Forms form, holding its per-instance state (date strings, counters,
' DataTables) and two SQL Server connections. Field initializers run when the form is constructed,
' then the constructor builds the designer controls. Dispose releases the designer's component
' container before the base form cleanup.
Imports System.Data.SqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PeticionesCliente
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Dim FechaSalida2 As String
    Dim FechaSalida3 As String
    Dim FechaSalida2B As String
    Dim FechaSalida3B As String
    Dim nuevaIDP As Integer
    Dim nuevaID As Integer
    Dim SUMA As Integer
    Dim SUMA2 As Integer
    Dim Guardia As Object = ""
    Dim PrimerPed As Object = "1"
    Dim nuevaIDX As Integer
    ''' <summary>
    ''' Each DataTable starts empty and is created once for each form instance.
    ''' </summary>
    Dim dt2 As New DataTable
    Dim dt8 As New DataTable
    Dim dtX As New DataTable
    Dim dt4R As New DataTable
    Dim valorDoble As Object = ""
    Dim TotalHoras As New DataGridViewTextBoxColumn
    Dim LETRA As Object = ""
    Dim HorasDiaCalculo As Object
    Dim FECHASERVER As Date
    Dim VarHABITAOHORAS As Object
    ''' <summary>
    ''' Both connection strings are read from AsignacionVariables when the form is constructed, so
    ''' later changes to them don't affect an existing form.
    ''' </summary>
    Dim ConexionSYDANIA As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
    Dim ConexionPrivavia As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
    Dim nuevaIDXt As Object
    Dim nuevaIDpt As Object
    Dim cadenitaA As Object = ""
    Dim cuantaspet As Object = 0
    Dim dtLimpia As New DataTable
    Dim cadenacliysub As Object
    Dim cadenacliysub2 As Object
    Dim ElCli As Object
    Dim ElSUb As Object
    Dim LaEmp As Object
    Dim ElCent As Object
    Dim tipocat As Object

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only when disposing is True and the container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Inside Finally, so the base form is disposed even if releasing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
