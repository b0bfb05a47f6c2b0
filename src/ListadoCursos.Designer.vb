Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ListadoCursos
    Inherits System.Windows.Forms.Form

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
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel3 As Panel
    Friend WithEvents Label3 As Label
    Friend WithEvents TextBox1ncul As TextBox
    Friend WithEvents PictureBox1ncul As PictureBox
    Friend WithEvents Label6 As Label
    Friend WithEvents DateTimePicker1ncul As DateTimePicker
    Friend WithEvents Label1 As Label
    Friend WithEvents ComboBox1ncul As ComboBox
    Friend WithEvents Label10 As Label
    Friend WithEvents ComboBox2ncul As ComboBox
    Friend WithEvents Label17 As Label
    Friend WithEvents ComboBox4ncul As ComboBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label15 As Label
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents CheckBox3ncul As CheckBox
    Friend WithEvents CheckBox2ncul As CheckBox
    Friend WithEvents CheckBox1ncul As CheckBox
    Friend WithEvents DataGridView2ncul As DataGridView
    Friend WithEvents Label2 As Label
    Friend WithEvents CheckBox5ncul As CheckBox
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBox1VPETTl As TextBox
    Friend WithEvents TextBox2VPETTl As TextBox
    Friend WithEvents ListBox1VPETTl As ListBox
    Friend WithEvents Label5 As Label
    Friend WithEvents ComboBox4VPETTl As ComboBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents ProgressBarevcur As ProgressBar
    Friend WithEvents PictureBox4 As PictureBox
    Friend WithEvents Labelproces As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Labelpend As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents PictureBox2CUPIS As PictureBox

    Private ConexionSYDANIA As SqlConnection = New SqlConnection(AsignacionVariables.CadenaConexionSYDANIA)
    Private ConexionPrivavia As SqlConnection = New SqlConnection(AsignacionVariables.CadenaConexionPrivavia)
    Private celdadcl As New DataGridViewCheckBoxColumn
    Dim selpromol, seltipcurl, selprofl, valorEmpresal As Object
    Dim primerdcl As Object = 0
    Dim FechaSalida2l, codtra As Object
End Class
