Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports Newtonsoft.Json

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class RestAdmin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' MDIMenu asks before closing a screen that holds unsaved changes. This screen writes each
    ''' change as it is made, so it never holds any and there is nothing left to save.
    ''' </summary>
    Public tengocambios As Boolean = False

    Public Sub GUARDAR_DATOS(ByVal alCerrar As Boolean)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents PictureBox5RESADM As PictureBox
    Friend WithEvents Label21 As Label
    Friend WithEvents Panel7 As Panel
    Friend WithEvents Label15 As Label
    Friend WithEvents CheckBox14RESADM As CheckBox
    Friend WithEvents CheckBox13RESADM As CheckBox
    Friend WithEvents Panel8 As Panel
    Friend WithEvents Label22 As Label
    Friend WithEvents Panel9 As Panel
    Friend WithEvents CheckBox19RESADM As CheckBox
    Friend WithEvents CheckBox20RESADM As CheckBox
    Friend WithEvents Label23 As Label
    Friend WithEvents DataGridView1RESADM As DataGridView
    Friend WithEvents ComboBox1RESADM As ComboBox
    Friend WithEvents Label24 As Label
    Friend WithEvents CheckBoxscRESADM As CheckBox
    Friend WithEvents CheckBox1cancel As CheckBox
    Friend WithEvents CheckBoxpracticas As CheckBox
    Friend WithEvents CheckBoxemphoreca As CheckBox

    Dim FechaSalida2 As String
    Dim FechaSalida3 As String
    Dim FechaSalida4 As String

    Dim FechaSalida2B As String
    Dim FechaSalida3B As String

    Dim dt8 As New DataTable
    Dim dt8X As New DataTable
    Dim CADENA2 As String = ""
    Dim SUMA As String
    ''' <summary>
    ''' This single column instance is created with the form, and a column can belong to only one
    ''' grid at a time.
    ''' </summary>
    Dim TotalHoras As New DataGridViewTextBoxColumn
    ''' <summary>
    ''' Class-level fields never get an inferred type, so this holds an Object whose starting value
    ''' is an empty string, not a String.
    ''' </summary>
    Dim CADENAdELEGACION = ""
    Dim HENT
    Dim HSAL

    Dim HORAS As Decimal
    Dim dtLimpia2 As New DataTable
    ''' <summary>
    ''' With no As clause, each of these names is an Object that starts as Nothing.
    ''' </summary>
    Dim CADENAPEDAL, CADENAMODI, CADENAERRORES, cadenatipocon, ELNexo

    ''' <summary>
    ''' Every control field stays Nothing until InitializeComponent runs, so nothing may touch them
    ''' before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is still disposed even if disposing the
        ' components throws.
        Try
            ' When disposing is False the call comes from the finalizer, and managed components
            ' must not be touched then.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
