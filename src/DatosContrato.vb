' Part of a Windows Forms window: it releases designer components on disposal and holds the form's
' date, hour and percentage fields, a data table, and two SQL Server connections built from
' connection strings in AsignacionVariables.
Imports Newtonsoft.Json
Imports System.Data.SqlClient
Imports System.Net.Http
Imports System.util
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Security.Cryptography

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DatosContrato
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form is disposed even if releasing the components
        ' throws.
        Try
            ' Components are released only on explicit disposal, and components is Nothing when
            ' the designer added none.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Dim fechi As DateTime
    Dim fechs As DateTime
    Dim fechi2 As DateTime
    Dim fechs2 As DateTime
    Dim fechB As DateTime
    Dim fechBh As DateTime
    Dim todoaslashoras As Integer = 0
    Dim letra = ""
    Dim fechiC As DateTime
    Dim fechsC As DateTime
    Dim porcentaje1 As Decimal
    Dim Canthoras As Decimal
    Dim Varinicial
    Dim cadenitaA = ""
    ''' <summary>
    ''' Constructing these connections does not open them.
    ''' </summary>
    Dim ConexionSYDANIA As New System.Data.SqlClient.SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
    Dim ConexionPrivavia As New System.Data.SqlClient.SqlConnection(AsignacionVariables.CadenaConexionPrivavia)

    Dim ANNO = ""
    Dim MES = ""

    Dim dt5 As New DataTable
    ''' <summary>
    ''' Fields declared without a type and without an initializer are Object.
    ''' </summary>
    Dim varzona2
    Dim lApETICION
    Dim empresareal

    Public Sub New()
        InitializeComponent()
    End Sub
End Class
