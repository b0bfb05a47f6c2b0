' Declares a Windows Forms window that builds its controls in its constructor and releases its
' component container when it is disposed. The WithEvents fields hold the grid, combo boxes, date
' pickers, check boxes, buttons, text boxes, panels and labels, so handlers can attach to them
' with Handles clauses. The remaining fields keep state for the life of the form: two data tables,
' extra grid columns, text values and an hours total.
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Math

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class VerificarPeticiones
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base form's Dispose run even if disposing the container throws.
        Try
            ' The container is released only on explicit disposal (disposing is True) and only
            ' when it exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents DataGridView1VPADM As DataGridView
    Friend WithEvents Button2VPADM As Button
    Friend WithEvents ComboBox5VPADM As ComboBox
    Friend WithEvents Label18 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents ComboBox3VPADM As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents ComboBox4VPADM As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label4VPADM As Label
    Friend WithEvents DateTimePicker1VPADM As DateTimePicker
    Friend WithEvents DateTimePicker2VPADM As DateTimePicker
    Friend WithEvents Label5 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents CheckBox4VPADM As CheckBox
    Friend WithEvents Button1VPADM As Button
    Friend WithEvents Label6 As Label
    Friend WithEvents TextBox4VPADM As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents ComboBox1VPADM As ComboBox
    Friend WithEvents Button3VPADM As Button
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label9 As Label
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents TextBox1VPADM As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Button6VPADM As Button
    Friend WithEvents Panel4 As Panel
    Friend WithEvents CheckBox11VPADM As CheckBox
    Friend WithEvents CheckBox10VPADM As CheckBox
    Friend WithEvents CheckBox9VPADM As CheckBox
    Friend WithEvents CheckBox5VPADM As CheckBox
    Friend WithEvents CheckBox6VPADM As CheckBox
    Friend WithEvents CheckBox7VPADM As CheckBox
    Friend WithEvents CheckBox8VPADM As CheckBox
    Friend WithEvents Label11 As Label
    Friend WithEvents Label6totalesvp As Label

    ''' <summary>
    ''' These objects are created once per form instance, when its fields are initialized.
    ''' </summary>
    Dim dtLimpia3 As New DataTable
    Dim celda As New DataGridViewCheckBoxColumn
    Dim celda2 As New DataGridViewCheckBoxColumn
    Dim BotELIMINAR As New DataGridViewImageColumn
    Dim OBSERVAPARTE = ""
    ''' <summary>
    ''' HENT and HSAL have no declared type, so they are Object and start as Nothing.
    ''' </summary>
    Dim HENT
    Dim HSAL
    ''' <summary>
    ''' HORAS starts at zero.
    ''' </summary>
    Dim HORAS As Decimal

    Dim dtLimpia2 As New DataTable
    ''' <summary>
    ''' primer and posi1 both start at zero.
    ''' </summary>
    Dim primer As Integer = 0
    Dim posi1 As Integer = 0

    Dim cadenaDpto
    Dim parteOK2
    Dim CadenaVP1

End Class
