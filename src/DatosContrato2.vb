' Declares part of a Windows Forms form that holds date, hour-count, percentage and text fields,
' plus two SQL connections created with each form instance. The constructor builds the designer
' controls, and Dispose releases the designer components before the base form.
Imports System.ComponentModel
Imports System.Net.Mail
Imports Plantillas.Herramientas
Imports System.Data.SqlClient
Imports BelteLio.AsignacionVariables
Imports System.Net.ServicePointManager
Imports System.Net.SecurityProtocolType


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DatosContrato2
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Dim fechi As Date
    Dim fechs As Date
    Dim fechi2 As Date
    Dim fechs2 As Date
    Dim fechB As Date
    Dim fechBh As Date
    Dim todoaslashoras As Integer = 0
    Dim letra = ""
    Dim fechiC As Date
    Dim fechsC As Date
    Dim porcentaje1 As Decimal
    Dim Canthoras As Decimal
    Dim Varinicial
    Dim cadenitaA = ""
    ''' <summary>
    ''' Both connections are only constructed here, from their connection strings, and are not
    ''' opened by the code shown.
    ''' </summary>
    Dim ConexionSYDANIA As New SqlClient.SqlConnection(CadenaConexionSYDANIA)
    Dim ConexionPrivavia As New SqlClient.SqlConnection(CadenaConexionPrivavia)
    Dim ANNO = ""
    Dim MES = ""
    Dim dt5 As New DataTable
    Dim varzona2

    Dim empresareal

    ''' <summary>
    ''' Field initializers, including both connections, run before InitializeComponent.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Dispose still runs even if disposing the
        ' components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
