' Windows Forms class that owns designer-managed components, two SQL connections built from
' connection strings in AsignacionVariables, and loosely typed working fields; disposing the form
' releases the components before the base form.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports Newtonsoft.Json
Imports System.Security.AccessControl
Imports System.Deployment.Application
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PonTrabajadorMensual
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally keeps the base form's Dispose running even if releasing the components
        ' throws.
        Try
            ' Components are released only on an explicit dispose, not when disposing is False.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The connection is created when the form is constructed but is not opened here.
    ''' </summary>
    Dim ConexionSYDANIA As New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
    ''' <summary>
    ''' These dates are strings, so turning them into dates depends on the current culture's day and
    ''' month order.
    ''' </summary>
    Dim LaFechaInicio = "1/3/2022"
    Dim LaFechafin = "5/3/2022"
    Dim mismos2 As Object
    Dim mismos1 As Object
    Dim verfd As Object
    Dim vermens As Object
    Dim ConexionPrivavia As New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
    Dim ptidcli As Object
    Dim ptcli As Object
    Dim ptidsub As Object
    Dim ptsub As Object
    Dim ptidcat As Object
    Dim ptcat As Object
    Dim ptentrada As Object
    Dim ptsalida As Object
    Dim mensajeContrapt As Object
    Dim mensajeContratpt As Object
    Dim dtLimpia As New DataTable
    Dim cuhay = 0
    Dim paso4 = 0
    Dim EMPRESAPT As Object
    Dim puedehacercontrato = 1

    ''' <summary>
    ''' InitializeComponent is the only step, so the controls exist once construction ends.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
