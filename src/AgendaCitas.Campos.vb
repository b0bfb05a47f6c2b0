' Holds the appointment form's shared state fields, with the constructor and disposal that bracket
' the form's lifetime.
Imports Newtonsoft.Json.Linq
Imports System.Data.SqlClient
Imports System.Net.Http
Imports Newtonsoft.Json
Imports System.Net.Mail
Imports System.ComponentModel

Partial Public Class AgendaCitas
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms

    Private dialogo As New OpenFileDialog
    Private FechaSel As String = ""
    Private Pulsado As Boolean = False
    ''' <summary>
    ''' Year, month and day start at the current date when the form instance is created.
    ''' </summary>
    Private Año As Integer = Now.Year
    Private Mes As Integer = Now.Month
    Private Dia As Integer = Now.Day
    Private ultimoLb As String = ""
    Dim dtLimpia As New DataTable
    Dim CTCENTRO1 = "1"
    ''' <summary>
    ''' Built per form instance from the shared connection string, but not opened here.
    ''' </summary>
    Private ConexionSYDANIA As New SqlConnection(CadenaConexionSYDANIA)

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on explicit disposal, not during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is still disposed if releasing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
