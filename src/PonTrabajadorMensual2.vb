' Partial Windows Forms form that creates two SQL Server connection objects from the
' CadenaConexionSYDANIA and CadenaConexionPrivavia strings when an instance is built, and keeps
' date strings, untyped fields, a DataTable and a counter for other code.
Imports System.Data.SqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class PonTrabajadorMensual2
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The connection objects are created during field initialization, before InitializeComponent
    ''' runs, but they are not opened here.
    ''' </summary>
    Dim ConexionSYDANIA As New SqlConnection(CadenaConexionSYDANIA)
    Dim LaFechaInicio = "1/3/2022"
    Dim LaFechafin = "5/3/2022"
    Dim mismos2
    Dim mismos1
    Dim verfd
    Dim vermens
    Dim ConexionPrivavia As New SqlConnection(CadenaConexionPrivavia)
    Dim ptidcli
    Dim ptcli
    Dim ptidsub
    Dim ptsub
    Dim ptidcat
    Dim ptcat
    Dim ptentrada
    Dim ptsalida
    Dim mensajeContrapt
    Dim mensajeContratpt
    Dim dtLimpia As New DataTable
    Dim cuhay = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The components container can be Nothing, so the check avoids a null reference.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Because this sits in Finally, base disposal still runs even if components.Dispose
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
